// Stands in for the GoogleMeasurementProtocol analytics client: the request factory, requests and
// the parameter types the program adds. Requests collect their parameters; posting sends nothing.
using System;
using System.Collections.Generic;
using System.Net;
using System.Threading.Tasks;
using GoogleMeasurementProtocol.Parameters;
using GoogleMeasurementProtocol.Requests;

namespace GoogleMeasurementProtocol
{
    public class GoogleAnalyticsRequestFactory
    {
        private readonly string _trackingId;

        /// <summary>
        /// The proxy argument is ignored and only the tracking id is kept, since this stub sends
        /// nothing over the network; the library's factory passes the proxy on to the web requests
        /// it makes.
        /// </summary>
        public GoogleAnalyticsRequestFactory(string trackingId, IWebProxy proxy = null) { _trackingId = trackingId; }

        public IGoogleAnalyticsRequest CreateRequest(string hitType, IEnumerable<Parameter> requestParameters = null)
        {
            var request = new GoogleAnalyticsRequest(hitType, _trackingId);
            if (requestParameters != null) request.Parameters.AddRange(requestParameters);
            return request;
        }
    }
}

namespace GoogleMeasurementProtocol.Requests
{
    public interface IGoogleAnalyticsRequest
    {
        string HitType { get; }
        List<Parameter> Parameters { get; }
        Task PostAsync(GoogleMeasurementProtocol.Parameters.User.ClientId clientId);
    }

    internal class GoogleAnalyticsRequest : IGoogleAnalyticsRequest
    {
        internal GoogleAnalyticsRequest(string hitType, string trackingId) { HitType = hitType; TrackingId = trackingId; }
        public string HitType { get; private set; }
        public string TrackingId { get; private set; }
        public List<Parameter> Parameters { get; } = new List<Parameter>();

        /// <summary>Nothing is sent; the parameters are dropped as if the hit had gone out.</summary>
        public Task PostAsync(GoogleMeasurementProtocol.Parameters.User.ClientId clientId)
        {
            Parameters.Clear();
            return Task.FromResult(0);
        }
    }
}

namespace GoogleMeasurementProtocol.Parameters
{
    public abstract class Parameter
    {
        protected Parameter(string name, object value) { Name = name; Value = value; }
        public string Name { get; private set; }
        public object Value { get; private set; }
    }
}

namespace GoogleMeasurementProtocol.Parameters.AppTracking
{
    public class ApplicationName : Parameter { public ApplicationName(string value) : base("an", value) { } }
    public class ApplicationVersion : Parameter { public ApplicationVersion(string value) : base("av", value) { } }
}

namespace GoogleMeasurementProtocol.Parameters.ContentInformation
{
    public class ScreenName : Parameter { public ScreenName(string value) : base("cd", value) { } }
}

namespace GoogleMeasurementProtocol.Parameters.EventTracking
{
    public class EventCategory : Parameter { public EventCategory(string value) : base("ec", value) { } }
    public class EventAction : Parameter { public EventAction(string value) : base("ea", value) { } }
    public class EventLabel : Parameter { public EventLabel(string value) : base("el", value) { } }
}

namespace GoogleMeasurementProtocol.Parameters.CustomDimensions
{
    public class CustomDimension : Parameter { public CustomDimension(string value, int index) : base("cd" + index, value) { } }
}

namespace GoogleMeasurementProtocol.Parameters.User
{
    public class ClientId : Parameter
    {
        public ClientId(Guid value) : base("cid", value.ToString()) { }
        public ClientId(string value) : base("cid", value) { }
    }
}
