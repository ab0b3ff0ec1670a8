/*
 * Builds JSON bodies for the Web API's create, update and merge operations, and sends merge calls
 * over HTTP. Typed Add methods on EntityObject turn each field value into a JSON primitive or an
 * "@odata.bind" URL string and store it in the Attributes dictionary. SerializeToJson then writes
 * that dictionary out. MergeRequests.ExecuteMerge validates its groups and posts one Merge call
 * per subordinate id, recording a MergeResponse for each call. It raises a group's
 * OnMergeCompleted when that group is done, and OnProcessComplete once at the end. Every URL reads
 * the static Constants at the moment it is built, so they must be set before any reference Add
 * method or ExecuteMerge runs.
 */
namespace WebApi.Helpers
{
    using System;
    using System.Collections.Generic;
    using System.Net;
    using System.Net.Http;

    #region Classes

    /// <summary>
    /// Timing data and per-request outcome lists for a finished batch. The setters are internal, so
    /// only this assembly can fill them.
    /// </summary>
    public class BatchCompletedEventArgs : System.EventArgs
    {

        public System.DateTime BatchStartTime { get; internal set; }

        public System.DateTime BatchEndTime { get; internal set; }

        public int TotalBatchProcessingTime { get; internal set; }

        public System.Collections.Generic.List<WebApi.Helpers.WebApiRequest> SucceededRequests { get; internal set; }

        public System.Collections.Generic.List<WebApi.Helpers.WebApiRequest> FaultedRequests { get; internal set; }

        public BatchCompletedEventArgs()
        {
        }
    }

    /// <summary>
    /// Groups the requests and responses of one batch with its position and any fault. Setters are
    /// internal, as in the other result types here.
    /// </summary>
    public class BatchResult
    {

        public System.Collections.Generic.List<WebApi.Helpers.WebApiRequest> Requests { get; internal set; }

        public System.Collections.Generic.List<WebApi.Helpers.WebApiResponse> Responses { get; internal set; }

        public int BatchIndex { get; internal set; }

        public WebApi.Helpers.WebApiFault Fault { get; internal set; }

        public BatchResult()
        {
        }
    }

    /// <summary>
    /// CancelProcess fills this with the moment of cancellation and the number of whole groups
    /// finished by then.
    /// </summary>
    public class CancelMergeEventArgs : System.EventArgs
    {

        public System.DateTime ProcessCancelledOn { get; internal set; }

        /// <summary>
        /// CancelProcess copies lastRequestProcessedIndex here. ExecuteMerge raises that counter by
        /// one after each group finishes, so this counts groups, not single subordinate merges.
        /// </summary>
        public int NumberOfGroupsProcessed { get; internal set; }

        public CancelMergeEventArgs()
        {
        }
    }

    /// <summary>
    /// ExecuteMerge raises this once when its loop ends, whether the loop ran to the end or broke
    /// on cancellation.
    /// </summary>
    public class MergeProcessCompletedEventArgs : System.EventArgs
    {

        public System.DateTime ProcessStartTime { get; internal set; }

        public System.DateTime ProcessEndTime { get; internal set; }

        public int TotalProcessingTime { get; internal set; }

        /// <summary>
        /// ExecuteMerge counts every MergeResponse whose Fault is non-null. A non-204 reply whose
        /// body lacks an "error" object gets a null Fault, so it is not counted here.
        /// </summary>
        public int NumberOfMergeFailed { get; internal set; }

        public MergeProcessCompletedEventArgs()
        {
        }
    }

    /// <summary>
    /// Runs a list of merge groups in sequence. Each group has one target and several subordinate
    /// ids, and each subordinate gets its own HTTP Merge call. The class also tracks progress,
    /// cancellation and completion for callers that poll it or subscribe to its events.
    /// </summary>
    public class MergeRequests
    {

        #region Public Properties
        public System.DateTime BatchStartTime { get; private set; }

        public System.DateTime BatchEndTime { get; private set; }

        internal bool isCancelled { get; set; }

        /// <summary>
        /// Rough estimate in seconds: elapsed seconds divided by merges done, times merges left.
        /// Total work is the sum of SubordinateIds.Count over all groups. Example: 30 s elapsed, 10
        /// merges done and 25 in total gives 30 / 10 * 15 = 45. When nothing has run yet the
        /// divisor becomes 1, so the result is the elapsed time times every pending merge.
        /// </summary>
        public int EstimatedTimeLeft
        {
            get
            {
                lock (WebApi.Helpers.MergeRequests.LockObject)
                {
                    int totalRequestsToProcess = 0;
                    // Reads SubordinateIds.Count for every group, including finished ones, so each
                    // group needs a non-null SubordinateIds list.
                    Requests.ForEach((x) =>
                    {
                        totalRequestsToProcess += x.SubordinateIds.Count;
                    });

                    // The arithmetic is done in decimal. Convert.ToInt32 rounds the result to the
                    // nearest whole number, with halves going to the even number.
                    return Convert.ToInt32(((decimal)(System.DateTime.Now - BatchStartTime).TotalSeconds) / (decimal)(NumberOfMergeProcessed == 0 ? 1 : NumberOfMergeProcessed) * (decimal)(totalRequestsToProcess - NumberOfMergeProcessed));
                }
            }
        }


        /// <summary>
        /// Set to true at the end of ExecuteMerge and also at once by CancelProcess.
        /// </summary>
        public bool IsCompleted { get; internal set; }


        /// <summary>
        /// Despite its name, this holds the count of groups completed so far. It starts at 0 and
        /// becomes 1 after the first group. Both accessors take the static lock shared by every
        /// instance.
        /// </summary>
        public int LastRequestProcessedIndex
        {
            get
            {
                lock (WebApi.Helpers.MergeRequests.LockObject)
                {
                    return lastRequestProcessedIndex;
                }
            }
            internal set
            {
                lock (WebApi.Helpers.MergeRequests.LockObject)
                {
                    lastRequestProcessedIndex = value;
                }
            }
        }


        #endregion


        #region Private Properties

        /// <summary>
        /// Each MergeRequest is one group: one target and its subordinates. ExecuteMerge refuses to
        /// start when this list is empty.
        /// </summary>
        public System.Collections.Generic.List<WebApi.Helpers.MergeRequest> Requests { get; set; }


        internal System.Collections.Generic.List<WebApi.Helpers.MergeRequest> ProcessedRequests { get; set; }

        public delegate void delOnProcessComplete(object sender, WebApi.Helpers.MergeProcessCompletedEventArgs e);

        public delegate void delOnProcessCancel(object sender, WebApi.Helpers.CancelMergeEventArgs e);

        /// <summary>
        /// Raised at the end of ExecuteMerge, after IsCompleted is already true. This happens even
        /// when the run was cancelled.
        /// </summary>
        public event WebApi.Helpers.MergeRequests.delOnProcessComplete OnProcessComplete;

        /// <summary>
        /// Raised synchronously inside CancelProcess, on the thread that calls it.
        /// </summary>
        public event WebApi.Helpers.MergeRequests.delOnProcessCancel OnProcessCancel;

        /// <summary>
        /// Backing field for LastRequestProcessedIndex. ExecuteMerge increments it directly under
        /// LockObject rather than through the property.
        /// </summary>
        internal int lastRequestProcessedIndex;

        /// <summary>
        /// Counts single subordinate merge calls across all groups, whether they succeeded or
        /// failed. It is the divisor of EstimatedTimeLeft.
        /// </summary>
        internal int NumberOfMergeProcessed { get; set; }

        /// <summary>
        /// Static, so every MergeRequests instance in the process locks on this same object.
        /// </summary>
        internal static object LockObject = new object();

        #endregion

        #region Constructor

        /// <summary>
        /// Both lists start empty so that Requests.Count is safe to read in ValidateMergeRequests.
        /// </summary>
        public MergeRequests()
        {
            this.Requests = new System.Collections.Generic.List<WebApi.Helpers.MergeRequest>();
            this.ProcessedRequests = new System.Collections.Generic.List<WebApi.Helpers.MergeRequest>();
        }


        #endregion


        #region Public Methods

        /// <summary>
        /// For each group that is not cancelled: clear its results, then serialize and POST one
        /// Merge body per subordinate. A 204 reply is recorded as success; anything else is
        /// recorded as a fault parsed from the reply body. The group's event is raised and the
        /// completed-group counter is advanced. Network exceptions from SendAsync are not caught,
        /// so they leave the method before OnProcessComplete fires.
        /// </summary>
        public async System.Threading.Tasks.Task ExecuteMerge(string accessToken)
        {
            // Runs before BatchStartTime is set. An empty list or missing Constants therefore
            // throws WebApiFault before any call or timing happens.
            this.ValidateMergeRequests();

            this.BatchStartTime = DateTime.Now;

            #region Looping Batch Requests
            
            // isCancelled is checked only at the start of each group. A cancel during a group lets
            // that group's remaining subordinate calls finish first.
            for (int i = 0; i < this.Requests.Count; i++)
            {
                if (isCancelled)
                {
                    break;
                }

                var request = this.Requests[i];
                // Each group that is reached gets fresh results. The final fault count skips
                // groups whose mergeArgs is null, which are the groups a fresh run never reached.
                request.mergeArgs = new MergeCompletedEventArgs();
                request.mergeArgs.OperationIndex = i;
                request.mergeArgs.Responses = new List<MergeResponse>();

                foreach (var subordinateId in request.SubordinateIds)
                {
                    // SerializeToJson reads the single SubordinateId property. It must therefore
                    // be set to the current id before serializing, or the body would name the
                    // previous subordinate.
                    request.SubordinateId = subordinateId;
                    var mergeJsonRequest = request.SerializeToJson();

                    // A new client is created and disposed for each subordinate call, carrying a
                    // Bearer token and the OData version headers.
                    HttpClient client = new HttpClient();

                    client.DefaultRequestHeaders.Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", accessToken);
                    client.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));
                    client.DefaultRequestHeaders.Add("OData-MaxVersion", "4.0");
                    client.DefaultRequestHeaders.Add("OData-MinVersion", "4.0");

                    // The URL is OrganizationUrl + "/api/data/" + WebApiVersion + "/Merge".
                    // OrganizationUrl already drops one trailing slash, so the join does not
                    // produce "//".
                    HttpRequestMessage outgoingRequest = new HttpRequestMessage(HttpMethod.Post, Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/Merge");
                    outgoingRequest.Content = new StringContent(mergeJsonRequest, System.Text.Encoding.UTF8);

                    // StringContent with an encoding sets a text/plain content type. It is
                    // replaced here with application/json so the server reads the body as JSON.
                    outgoingRequest.Content.Headers.Remove("Content-Type");
                    outgoingRequest.Content.Headers.TryAddWithoutValidation("Content-Type", "application/json; charset=utf-8");

                    // Send the request
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;



                    // SecurityProtocol, set just above, is a process-wide static, so each pass
                    // forces TLS 1.2 for every connection in the process.
                    var response = await client.SendAsync(outgoingRequest);

                    var responseBody = await response.Content.ReadAsStringAsync();

                    // The body is already read into a string, and StatusCode stays readable after
                    // disposal, so the check below still works.
                    response.Dispose();
                    outgoingRequest.Dispose();
                    client.Dispose();

                    // Only 204 No Content counts as success. Any other status, including 200, is
                    // recorded as faulted.
                    if (response.StatusCode == System.Net.HttpStatusCode.NoContent)
                    {
                        request.mergeArgs.Responses.Add(new MergeResponse { OperationStatus = OperationStaus.Success, SubordinateId = subordinateId });
                    }
                    else
                    {
                        // ProcessError returns null when the body has no "error" key text. Such a
                        // response is Faulted but has a null Fault.
                        MergeResponse res = new MergeResponse { OperationStatus = OperationStaus.Faulted, Fault = ProcessError(responseBody), SubordinateId = subordinateId };
                        request.mergeArgs.Responses.Add(res);
                    }

                    // Counts every attempted merge regardless of outcome, which keeps
                    // EstimatedTimeLeft moving even through failures.
                    NumberOfMergeProcessed++;
                }

                // Fired once per group after all its subordinates. Responses are listed in the
                // same order as SubordinateIds.
                request.RaiseEvent(request.mergeArgs);

                // Updated under the shared lock so that LastRequestProcessedIndex readers on other
                // threads see a consistent count.
                lock (MergeRequests.LockObject)
                {
                    lastRequestProcessedIndex++;
                }

            }
            #endregion


            // Reached both after the last group and after a cancellation break.
            this.BatchEndTime = DateTime.Now;

            MergeProcessCompletedEventArgs eventArgs = new MergeProcessCompletedEventArgs();

            eventArgs.ProcessStartTime = this.BatchStartTime;
            eventArgs.ProcessEndTime = this.BatchEndTime;
            // Tallies faults across all groups that ran in this pass.
            Requests.ForEach(r =>
            {
                // Groups the loop never reached have no mergeArgs and are skipped.
                if (r.mergeArgs == null)
                {
                    return;
                }
                List<MergeResponse> responses = r.mergeArgs.Responses;

                responses.ForEach(rp =>
                {
                    if (rp.Fault != null)
                    {
                        eventArgs.NumberOfMergeFailed++;
                    }
                });


            });

            // Set before the event so that handlers already see the run as completed.
            IsCompleted = true;
            if (OnProcessComplete != null)
            {
                this.OnProcessComplete(this, eventArgs);
            }


        }


        /// <summary>
        /// Only raises a flag. It does not abort an HTTP call in flight, and ExecuteMerge stops at
        /// its next group check. Because ExecuteMerge still falls through to its end,
        /// OnProcessComplete follows later as well.
        /// </summary>
        public void CancelProcess()
        {
            isCancelled = true;
            IsCompleted = true;

            CancelMergeEventArgs eventArgs = new CancelMergeEventArgs();

            eventArgs.ProcessCancelledOn = DateTime.Now;
            eventArgs.NumberOfGroupsProcessed = this.lastRequestProcessedIndex;


            if (OnProcessCancel != null)
            {
                OnProcessCancel(this, eventArgs);
            }
        }


        #endregion


        #region Private Methods

        /// <summary>
        /// Turns an error reply body into a WebApiFault, or returns null when the text contains no
        /// quoted "error". The top-level "error" object's message becomes the exception message.
        /// When "innererror" is present, its message becomes the inner exception and its stacktrace
        /// is copied into StackTrace. Example:
        /// {"error":{"message":"A","innererror":{"message":"B","stacktrace":"C"}}} gives message A,
        /// inner B and StackTrace C. A body that contains the text but has no top-level "error"
        /// key, or lacks "message", throws while parsing.
        /// </summary>
        internal static WebApiFault ProcessError(string response)
        {
            WebApiFault faultException = null;

            if (response.IndexOf("\"error\"") != -1)
            {
                var serializedResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<Dictionary<string, object>>(response);

                var errorResponse = Newtonsoft.Json.Linq.JObject.Parse(serializedResponse["error"].ToString());

                if (errorResponse["innererror"] == null)
                {
                    faultException = new WebApiFault(errorResponse["message"].ToString());
                }
                else
                {
                    var innerError = Newtonsoft.Json.Linq.JObject.Parse(errorResponse["innererror"].ToString());

                    faultException = new WebApiFault(errorResponse["message"].ToString(), innerError["message"].ToString());
                    faultException.StackTrace = innerError["stacktrace"].ToString();
                }
            }


            return faultException;
        }


        /// <summary>
        /// Checks only the group count and the two Constants values. It does not check
        /// SubordinateIds or TargetId.
        /// </summary>
        internal void ValidateMergeRequests()
        {
            if (this.Requests.Count == 0)
            {
                throw new WebApiFault("Request collection is empty.");
            }

            if (String.IsNullOrEmpty(Constants.OrganizationUrl) || String.IsNullOrEmpty(Constants.WebApiVersion))
            {
                throw new WebApiFault("Organization Url and Web API version is mandatory.");
            }


        }


        #endregion
    }

    #endregion

    /// <summary>
    /// Process-wide settings read whenever a URL is built. The reference Add methods bake the URL
    /// into the attribute value when called, so changing these later does not alter values already
    /// stored.
    /// </summary>
    public static class Constants
    {
        #region Constants

        private static string orgUrl;
        public static string OrganizationUrl
        {
            get
            {
                // Removes exactly one trailing slash: a value ending in "/" loses that slash,
                // while a value ending in "//" keeps one.
                if (orgUrl != null && orgUrl.EndsWith("/"))
                {
                    return orgUrl.Remove(orgUrl.Length - 1, 1);
                }
                else
                {
                    return orgUrl;
                }
            }
            set
            {
                orgUrl = value;
            }
        }
        /// <summary>
        /// Inserted verbatim between "/api/data/" and the rest of every URL.
        /// </summary>
        public static string WebApiVersion { get; set; }

        #endregion

    }

    #region Class CreateObject

    /// <summary>
    /// An entity payload for creating a record. Its JSON is simply the attribute dictionary.
    /// </summary>
    public class CreateObject : WebApi.Helpers.EntityObject
    {
        #region Constructors

        public CreateObject(string entitySetName)
            : base(entitySetName)
        {
            this.entObjectType = RequestType.Create;
        }

        #endregion

        /// <summary>
        /// Writes each attribute as a flat JSON property, choosing the JToken conversion from the
        /// value's runtime type. Every Add method here stores only null, string, int, float,
        /// decimal, DateTime or bool. Any other type reaches the final string cast and throws
        /// InvalidCastException.
        /// </summary>
        public override string SerializeToJson()
        {
            Newtonsoft.Json.Linq.JObject entity = new Newtonsoft.Json.Linq.JObject();


            foreach (var att in this.Attributes)
            {
                if (att.Value == null)
                {
                    // A null value is written as an explicit JSON null, so the key is still
                    // present in the output.
                    entity[att.Key] = null;
                    continue;
                }
                if (att.Value.GetType() == typeof(String))
                {
                    entity[att.Key] = (string)(att.Value);
                }
                else if (att.Value.GetType() == typeof(decimal))
                {
                    entity[att.Key] = (decimal)(att.Value);
                }
                else if (att.Value.GetType() == typeof(float))
                {
                    entity[att.Key] = (float)(att.Value);
                }
                else if (att.Value.GetType() == typeof(int))
                {
                    entity[att.Key] = (int)(att.Value);
                }
                else if (att.Value.GetType() == typeof(DateTime))
                {
                    entity[att.Key] = (DateTime)(att.Value);
                }
                else if (att.Value.GetType() == typeof(bool))
                {
                    entity[att.Key] = (bool)(att.Value);
                }
                else
                {
                    entity[att.Key] = (string)(att.Value);
                }

            }

            // Json.NET writes DateTime values in its default ISO 8601 form.
            return Newtonsoft.Json.JsonConvert.SerializeObject(entity);


        }


    }

    #endregion


    #region Class Lookup Reference

    /// <summary>
    /// Points at a related record either by Guid or by an alternate key. AddEntityReference chooses
    /// the alternate-key form whenever AlternateKeyProperty is non-null.
    /// </summary>
    public class LookupReference
    {
        #region ctor
        public LookupReference()
        {

        }

        /// <summary>
        /// Rejects Guid.Empty and a blank set name. IsNullOrWhiteSpace already covers the null and
        /// empty cases.
        /// </summary>
        public LookupReference(System.Guid id, string entitySetName)
        {
            if (id == System.Guid.Empty)
            {
                throw new System.ArgumentException("Invalid EntityReference Id", "id");
            }

            if (String.IsNullOrEmpty(entitySetName) || String.IsNullOrWhiteSpace(entitySetName))
            {
                throw new System.ArgumentException("EntitySetName cannot be null", "entitySetName");
            }

            this.Id = id;
            this.EntitySetName = entitySetName;
        }

        /// <summary>
        /// Enum.IsDefined rejects numbers cast to XrmDataType that match no named member. Defined
        /// types other than Text, WholeNumber, Float and Currency still pass here, but the
        /// alternate-key AddEntityReference throws for them later.
        /// </summary>
        public LookupReference(string alternateKeyProperty, object alternateKeyValue, XrmDataType alternateKeyDataType, string entitySetName)
        {
            if (String.IsNullOrEmpty(alternateKeyProperty) || String.IsNullOrWhiteSpace(alternateKeyProperty))
            {
                throw new System.ArgumentException("AlternateKeyProperty cannot be null", "alternateKeyProperty");
            }

            if (String.IsNullOrEmpty(entitySetName) || String.IsNullOrWhiteSpace(entitySetName))
            {
                throw new System.ArgumentException("EntitySetName cannot be null", "entitySetName");
            }

            if (!Enum.IsDefined(typeof(XrmDataType), alternateKeyDataType))
            {
                throw new System.ArgumentException("Invalid value for XrmDataType", "alternateKeyDataType");
            }

            if (alternateKeyValue == null)
            {
                throw new System.ArgumentException("Alternate Key Value cannot be null", "alternateKeyValue");
            }


            this.AlternateKeyProperty = alternateKeyProperty;
            this.AlternateKeyDataType = alternateKeyDataType;
            this.AlternateKeyValue = alternateKeyValue;
            this.EntitySetName = entitySetName;
        }

        #endregion Contructors


        #region Public Properties

        public string Name { get; set; }
        public Guid Id { get; set; }
        public string EntitySetName { get; set; }
        public string AlternateKeyProperty { get; set; }
        public object AlternateKeyValue { get; set; }
        public XrmDataType AlternateKeyDataType { get; set; }
        #endregion Public Properties

    }

    #endregion

    /// <summary>
    /// Adds a CustomerType, whose name becomes the "_&lt;type&gt;" suffix on the field key, so one
    /// customer field can bind either kind of record.
    /// </summary>
    public class CustomerReference : LookupReference
    {

        #region ctor
        public CustomerType CustomerType { get; internal set; }
        /// <summary>
        /// Reachable only through NullValue. It leaves EntitySetName null, which
        /// AddCustomerReference treats as clearing that customer type.
        /// </summary>
        private CustomerReference(CustomerType customerType)
        {
            this.CustomerType = customerType;
        }

        public CustomerReference(Guid id, string entitySetName, CustomerType customerType)
            : base(id, entitySetName)
        {
            this.CustomerType = customerType;
        }

        public CustomerReference(string alternateKeyProperty, object alternateKeyValue, XrmDataType alternateKeyDataType, string entitySetName, CustomerType customerType)
            : base(alternateKeyProperty, alternateKeyValue, alternateKeyDataType, entitySetName)
        {
            this.CustomerType = customerType;
        }

        /// <summary>
        /// Gives a reference that clears only the given type's key, for example
        /// "&lt;field&gt;_account", when passed to AddCustomerReference.
        /// </summary>
        public static CustomerReference NullValue(CustomerType customerType)
        {
            return new CustomerReference(customerType);
        }


        #endregion Contructors


    }

    #region Class Picklist

    /// <summary>
    /// Carries a nullable option value. AddPicklist and AddFields read the internal value, and null
    /// clears the field.
    /// </summary>
    public class Picklist
    {
        #region Properties

        internal int? value { get; set; }
        #endregion


        #region ctor

        public Picklist(int? val)
        {
            this.value = val;
        }

        #endregion


    }

    #endregion Class Picklist


    #region Class MultiSelectPicklist

    /// <summary>
    /// Stores the options joined by commas, so (5, 4, 2) gives "5,4,2". With no arguments the value
    /// is null, which clears the field.
    /// </summary>
    public class MultiSelectPicklist
    {
        #region Properties
        internal string value { get; set; }

        #endregion Properties


        #region ctor

        public MultiSelectPicklist(params int[] options)
        {
            if (options.Length == 0)
            {
                this.value = null;
            }
            else
            {
                this.value = string.Join(",", options);
            }
        }

        #endregion ctor
    }

    #endregion Class MultiSelectPicklist


    #region Class Whole Number

    /// <summary>
    /// Wrapper that AddFields expects when a field's type is WholeNumber. A null wrapper there
    /// throws when .value is read.
    /// </summary>
    public class WholeNumber
    {

        internal int? value;

        public WholeNumber(int? val)
        {
            this.value = val;
        }
    }
    #endregion Class Whole Number

    #region Class FloatValue

    /// <summary>
    /// Wrapper that AddFields expects for the Float type.
    /// </summary>
    public class FloatValue
    {
        internal float? value;

        public FloatValue(float? val)
        {
            this.value = val;
        }
    }
    #endregion Class FloatValue

    /// <summary>
    /// Wrapper that AddFields expects for the Decimal type.
    /// </summary>
    public class DecimalValue
    {

        internal decimal? value;

        public DecimalValue(decimal? val)
        {
            this.value = val;
        }
    }

    #region Class CurrencyValue

    /// <summary>
    /// Wrapper that AddFields expects for Currency. AddCurrency accepts a null wrapper and clears
    /// the field.
    /// </summary>
    public class CurrencyValue
    {
        internal decimal? value;

        public CurrencyValue(decimal? val)
        {
            this.value = val;
        }

    }
    #endregion Class CurrencyValue


    #region Class Boolean

    /// <summary>
    /// Wrapper that AddFields expects for the Boolean type.
    /// </summary>
    public class BooleanValue
    {
        internal bool? value;

        public BooleanValue(bool? val)
        {
            this.value = val;
        }
    }
    #endregion Class Boolean


    #region Class DateTimeValue

    /// <summary>
    /// Wrapper that AddFields expects for the DateTime type.
    /// </summary>
    public class CrmDateTime
    {
        internal DateTime? value;

        public CrmDateTime(DateTime? val)
        {
            this.value = val;
        }
    }
    #endregion Class DateTimeValue
}

namespace WebApi.Helpers
{
    using System;
    using System.Collections.Generic;


    #region Class MergeTarget

    /// <summary>
    /// Pairs a record id with its MergeEntityType.
    /// </summary>
    public class MergeTarget
    {
        #region Public Properties

        public Guid TargetId { get; set; }

        public MergeEntityType TargetType { get; set; }

        #endregion

        public MergeTarget()
        {

        }

    }
    #endregion

    #region class MergeSubordinate

    /// <summary>
    /// Pairs a subordinate record id with its MergeEntityType.
    /// </summary>
    public class MergeSubordinate
    {

        #region Public Properties

        public Guid SubordinateId { get; set; }


        public MergeEntityType SubordinateType { get; set; }
        #endregion

        public MergeSubordinate()
        {

        }
    }
    #endregion

    #region class MergeCompletedEventArgs

    /// <summary>
    /// OperationIndex is the group's position in MergeRequests.Requests. Responses holds one entry
    /// per subordinate id.
    /// </summary>
    public class MergeCompletedEventArgs : EventArgs
    {
        public int OperationIndex { get; set; }
        public System.Collections.Generic.List<MergeResponse> Responses { get; set; }
    }

    #endregion

    #region Class MergeRequest

    /// <summary>
    /// One merge group: a target, a list of subordinates merged into it one call at a time, and
    /// optional update content sent with every call.
    /// </summary>
    public class MergeRequest : EntityObject
    {
        #region Constructor

        public MergeRequest(MergeEntityType entType)
        {
            this._entType = entType;
        }

        #endregion

        #region Events

        public delegate void delOnMergeCompleted(object sender, MergeCompletedEventArgs e);
        public event delOnMergeCompleted OnMergeCompleted;

        #endregion

        #region Public Properties

        public Guid TargetId { get; set; }


        /// <summary>
        /// ExecuteMerge overwrites this before each serialization. It holds the last subordinate
        /// processed.
        /// </summary>
        internal Guid SubordinateId { get; set; }


        /// <summary>
        /// Not initialized here. It must be assigned before ExecuteMerge, which reads its Count.
        /// </summary>
        public System.Collections.Generic.List<Guid> SubordinateIds { get; set; }


        public bool PerformParentingChecks { get; set; }

        #endregion

        #region Internal Properties

        internal MergeEntityType _entType;


        /// <summary>
        /// Replaced by ExecuteMerge at the start of each group. It stays null for a group that a
        /// fresh run never reaches.
        /// </summary>
        internal MergeCompletedEventArgs mergeArgs;

        /// <summary>
        /// Tells SerializeToJson whether caller-supplied update content exists or a default must be
        /// added.
        /// </summary>
        internal bool isUpdateComponentCalled = false;

        #endregion


        public void AddUpdateComponents(System.Collections.Generic.List<string> fieldNames, System.Collections.Generic.List<object> fieldValues, System.Collections.Generic.List<XrmDataType> fieldTypes)
        {
            isUpdateComponentCalled = true;

            fieldNames.Add("@odata.type");
            fieldValues.Add("Microsoft.Dynamics.CRM." + _entType.ToString());
            fieldTypes.Add(XrmDataType.Text);
            this.AddFields(fieldNames, fieldValues, fieldTypes);
        }

        public override string SerializeToJson()
        {
            Newtonsoft.Json.Linq.JObject obj = new Newtonsoft.Json.Linq.JObject();

            // Adding Target.
            obj["@odata.type"] = "Microsoft.Dynamics.CRM." + _entType.ToString();
            obj[(_entType.ToString() + "id")] = this.TargetId.ToString().Trim(new char[] { '{', '}' });

            // Adding Subordinate.
            Newtonsoft.Json.Linq.JObject objSubordinate = new Newtonsoft.Json.Linq.JObject();
            objSubordinate["@odata.type"] = "Microsoft.Dynamics.CRM." + _entType.ToString();
            objSubordinate[(_entType.ToString() + "id")] = this.SubordinateId.ToString().Trim(new char[] { '{', '}' });

            Dictionary<string, object> jSerializedRequest = new Dictionary<string, object>();

            jSerializedRequest["Target"] = obj;
            jSerializedRequest["Subordinate"] = objSubordinate;

            jSerializedRequest["PerformParentingChecks"] = this.PerformParentingChecks;

            // Without update components, the "@odata.type" and an empty-Guid "<type>id" are
            // written into Attributes itself. Because they are written with the indexer, repeated
            // serialization overwrites the same keys instead of adding new ones.
            if (isUpdateComponentCalled)
            {
                // UpdateContent is the whole Attributes dictionary, which Json.NET writes as a
                // JSON object.
                jSerializedRequest["UpdateContent"] = Attributes;
            }
            else
            {
                List<string> fieldNames = new List<string>() { "@odata.type", _entType.ToString() + "id" };
                List<object> fieldValues = new List<object>() { "Microsoft.Dynamics.CRM." + _entType.ToString(), Guid.Empty.ToString().Trim(new char[] { '{', '}' }) };
                List<XrmDataType> fieldTypes = new List<XrmDataType>() { XrmDataType.Text, XrmDataType.Text };
                this.AddFields(fieldNames, fieldValues, fieldTypes);

                jSerializedRequest["UpdateContent"] = Attributes;
            }


            return Newtonsoft.Json.JsonConvert.SerializeObject(jSerializedRequest);
        }

        /// <summary>
        /// Safe to call with no subscribers, because the handler is invoked only when one exists.
        /// </summary>
        internal void RaiseEvent(MergeCompletedEventArgs e)
        {
            if (OnMergeCompleted != null)
            {
                this.OnMergeCompleted(this, e);
            }
        }

    }

    #endregion

    #region class MergeResponse

    /// <summary>
    /// Outcome of one subordinate merge call. Fault is null on success, and can also be null on
    /// failure when the reply had no error object.
    /// </summary>
    public class MergeResponse
    {
        public WebApiFault Fault { get; internal set; }

        public OperationStaus OperationStatus { get; internal set; }

        public Guid SubordinateId { get; internal set; }

    }

    #endregion
}

namespace WebApi.Helpers
{
    using System;
    using System.Collections.Generic;


    #region Class EntityObject

    /// <summary>
    /// Base for the create, update and merge payloads. Each Add method normalizes a value into
    /// Attributes under its field key, and a later Add with the same key replaces the earlier
    /// value. The constructors are internal, so subclasses can only be written inside this
    /// assembly.
    /// </summary>
    public abstract class EntityObject
    {
        internal EntityObject()
        {
            this.Attributes = new Dictionary<string, object>();
        }
        internal EntityObject(string setName)
        {
            this.EntitySetName = setName;
            this.Attributes = new Dictionary<string, object>();
        }

        internal EntityObject(string setName, System.Guid entId)
        {
            this.EntitySetName = setName;
            this.Id = entId;
            this.Attributes = new Dictionary<string, object>();
        }

        public string EntitySetName
        {
            get { return this.entitySetName; }
            set { this.entitySetName = value; }
        }

        public abstract string SerializeToJson();




        public Guid Id
        {
            get { return this.id; }
            set { this.id = value; }
        }

        internal RequestType RequestType
        {
            get { return this.entObjectType; }
            set { this.entObjectType = value; }
        }

        internal Dictionary<string, object> Attributes
        {
            get { return this.attributes; }
            set { this.attributes = value; }
        }

        #region protected Fields
        protected string entitySetName;
        protected Guid id;
        protected Dictionary<string, object> attributes;
        protected RequestType entObjectType;
        #endregion


        #region Add Attribute Methods

        /// <summary>
        /// A null number stores an explicit null, which the serializers write as JSON null.
        /// </summary>
        public void AddWholeNumber(string fieldName, int? number)
        {
            if (number.HasValue)
            {
                this.Attributes[fieldName] = number.Value;
            }
            else
            {
                this.Attributes[fieldName] = null;
            }
        }


        /// <summary>
        /// Add the decimal value and the fieldname
        /// </summary>
        /// <example>
        /// createObj.AddDecimal("new_sampleDecimalfieldname",null);
        /// createObj.AddDecimal("new_sampleDecimalfieldname",100.22);
        /// </example>
        /// <param name="fieldName">fieldname of the dataype to the decmimal data</param>
        /// <param name="number">to be set as value</param>
        public void AddDecimal(string fieldName, decimal? number)
        {
            if (number != null)
            {
                this.Attributes[fieldName] = number.Value;
            }
            else
            {
                this.Attributes[fieldName] = null;
            }
        }


        public void AddFloat(string fieldName, float? number)
        {
            if (number.HasValue)
            {
                this.Attributes[fieldName] = number.Value;
            }
            else
            {
                this.Attributes[fieldName] = null;
            }
        }

        /// <summary>
        /// Stores text as given, null included, with no conversion.
        /// </summary>
        public void AddText(string fieldName, string text)
        {
            this.Attributes[fieldName] = text;
        }

        /// <summary>
        /// Adding an DateTime field to the object
        /// </summary>
        /// <example>
        /// createObj.AddDateTime("new_sampledate",null);
        /// createObj.AddDateTime("new_sampledate",DateTime.Now);
        /// </example>
        /// <param name="fieldName">fieldname of datetime to be set</param>
        /// <param name="dateTime">datetime value to set</param>
        public void AddDateTime(string fieldName, DateTime? dateTime)
        {
            if (dateTime != null)
            {
                this.Attributes[fieldName] = dateTime.Value;
            }
            else
            {
                this.Attributes[fieldName] = null;
            }
        }

        public void AddBoolean(string fieldName, Boolean? value)
        {
            if (value != null)
            {
                this.Attributes[fieldName] = value.Value;
            }
            else
            {
                this.Attributes[fieldName] = null;
            }
        }

        public void AddEntityReference(string fieldName, LookupReference lookup)
        {
            if (lookup == null)
            {
                this.Attributes[(fieldName ?? "")] = null;
            }
            else
            {
                // An ID lookup binds through "<field>@odata.bind" to the entity URL. An alternate
                // key lookup binds through the alternate key expression instead.
                if (lookup.AlternateKeyProperty != null)
                {
                    this.AddEntityReference(fieldName, lookup.EntitySetName, lookup.AlternateKeyProperty, lookup.AlternateKeyValue, lookup.AlternateKeyDataType);
                    return;
                }
                // Stores the key "<field>@odata.bind" with the value OrganizationUrl +
                // "/api/data/" + version + "/" + set + "(" + guid + ")". A lookup built with the
                // parameterless constructor and no alternate key comes here with Guid.Empty.
                this.Attributes[(fieldName + "@odata.bind")] = Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + lookup.EntitySetName + "(" + lookup.Id.ToString().Trim(new char[] { '{', '}' }) + ")";
            }

        }

        /// <summary>
        /// Keys carry a "_account" or "_contact" suffix taken from CustomerType, so only the
        /// matching navigation property is bound or cleared.
        /// </summary>
        public void AddCustomerReference(string fieldName, CustomerReference lookup)
        {
            if (lookup == null)
            {
                // With no reference there is no customer type, so the field is cleared for both types.
                this.AddCustomerNullReference(fieldName, CustomerType.account);
                this.AddCustomerNullReference(fieldName, CustomerType.contact);
            }
            else if (lookup.EntitySetName == null)
            {
                // The clearing key is "<field>_<type>" without "@odata.bind", unlike the bind key.
                this.Attributes[fieldName + "_" + lookup.CustomerType.ToString()] = null;
            }
            else
            {
                if (lookup.AlternateKeyProperty != null)
                {
                    this.AddCustomerReference(fieldName, lookup.EntitySetName, lookup.AlternateKeyProperty, lookup.AlternateKeyValue, lookup.AlternateKeyDataType, lookup.CustomerType);
                    return;
                }
                this.Attributes[(fieldName + "_" + lookup.CustomerType.ToString() + "@odata.bind")] = Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + lookup.EntitySetName + "(" + lookup.Id.ToString().Trim(new char[] { '{', '}' }) + ")";
            }
        }

        /// <summary>
        /// Stores null under "&lt;field&gt;_&lt;type&gt;", for example "&lt;field&gt;_contact".
        /// </summary>
        public void AddCustomerNullReference(string fieldName, CustomerType customerType)
        {
            this.Attributes[fieldName + "_" + customerType.ToString()] = null;
        }

        /// <summary>
        /// Add the reference for the lookups of type customer ie account and contact in 
        /// </summary>
        /// <remarks>
        /// Entity references or lookups, are denoted by adding "@odata.bind" byte addition 
        /// to the navigation property for the relationship and setting the value of the property 
        /// to the target resource endpointpassing in the Guid or a entity alternate key value 
        /// enclosed in parentheses.
        /// </remarks>
        /// <param name="fieldName">attributName FieldName</param>
        /// <param name="entitySetName">EntitySetName of the lookup entity ie: account, contact etc</param>
        /// <param name="entId">Guid  of Entity</param>
        public void AddCustomerReference(string fieldName, string entitySetName, Guid entId, CustomerType customerType)
        {
            this.Attributes[(fieldName + "_" + customerType.ToString() + "@odata.bind")] = Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + entitySetName + "(" + entId.ToString().Trim(new char[] { '}', '{' }) + ")";
        }

        /// <summary>
        /// Entity references or lookups, for reference by guid
        /// </summary>
        /// <remarks>
        /// "entity_path@odata.bind":"entity_path(guid)"
        /// </remarks>
        public void AddEntityReference(string fieldName, string entitySetName, Guid entId)
        {
            this.Attributes[(fieldName + "@odata.bind")] = Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + entitySetName + "(" + entId.ToString().Trim(new char[] { '}', '{' }) + ")";
        }

        /// <summary>
        /// Builds an alternate-key bind: Text is quoted as name='value', while the number types are
        /// parsed and written unquoted. Example: Text key accountnumber with "A1" gives
        /// "(accountnumber='A1')". WholeNumber "42" gives "(key=42)". Parsing and formatting both
        /// use the current culture. A value that does not parse throws FormatException, and any
        /// other data type throws ArgumentException.
        /// </summary>
        public void AddEntityReference(string fieldName, string entitySetName, string alternateKeyFieldName, object alternateKeyValue, XrmDataType dataType)
        {
            string altKeyValue = null;

            switch (dataType)
            {
                case XrmDataType.Text:
                    altKeyValue = alternateKeyFieldName + "='" + alternateKeyValue.ToString() + "'";
                    break;

                case XrmDataType.WholeNumber:
                    // WholeNumber is parsed as a decimal, so "42.0" is also accepted here.
                    altKeyValue = string.Format("{0}={1}", alternateKeyFieldName, decimal.Parse(alternateKeyValue.ToString()));
                    break;
                case XrmDataType.Float:
                    altKeyValue = string.Format("{0}={1}", alternateKeyFieldName, float.Parse(alternateKeyValue.ToString()));
                    break;
                case XrmDataType.Currency:
                    altKeyValue = string.Format("{0}={1}", alternateKeyFieldName, decimal.Parse(alternateKeyValue.ToString()));
                    break;
                default:
                    throw new ArgumentException("Invalid Enumertion Type", "dataType");
            }

            this.Attributes[(fieldName + "@odata.bind")] = Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + entitySetName + "(" + altKeyValue + ")";
        }



        public void AddCustomerReference(string fieldName, string entitySetName, string alternateKeyFieldName, object alternateKeyValue, XrmDataType dataType, CustomerType customerType)
        {

            string altKeyValue = null;

            switch (dataType)
            {
                case XrmDataType.Text:
                    altKeyValue = alternateKeyFieldName + "='" + alternateKeyValue.ToString() + "'";
                    break;

                case XrmDataType.WholeNumber:
                    altKeyValue = string.Format("{0}={1}", alternateKeyFieldName, decimal.Parse(alternateKeyValue.ToString()));
                    break;
                case XrmDataType.Float:
                    altKeyValue = string.Format("{0}={1}", alternateKeyFieldName, float.Parse(alternateKeyValue.ToString()));
                    break;
                case XrmDataType.Currency:
                    altKeyValue = string.Format("{0}={1}", alternateKeyFieldName, decimal.Parse(alternateKeyValue.ToString()));
                    break;
                default:
                    throw new ArgumentException("Invalid Enumertion Type", "dataType");
            }

            this.Attributes[(fieldName + "_" + customerType.ToString() + "@odata.bind")] = Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + entitySetName + "(" + altKeyValue + ")";

        }

        #region Picklist Add

        /// <summary>
        /// Adding the Optionset value to remove the dependency from OptionSetValue class
        /// So sandbox can use
        /// </summary>
        /// <example>
        /// createObj.AddPicklist("new_sampleoptioSetField",6);
        /// </example>
        /// <param name="fieldName">schemaName of the optionsetField</param>
        /// <param name="picklistValue">value to set as Optionset</param>
        public void AddPicklist(string fieldName, int? picklistValue)
        {

            // Stores the int or an explicit null, like the other nullable Add methods.
            if (picklistValue != null)
            {
                Attributes[fieldName] = picklistValue.Value;
            }
            else
            {
                Attributes[fieldName] = null;
            }
        }

        /// <summary>
        /// Adding OptionSet Picklist Value to the Request
        /// </summary>
        /// <example>
        /// createObj.AddPicklist("new_optionset",new Picklist(6));
        /// </example>
        /// <param name="fieldName">Opetionset fieldName to be set </param>
        /// <param name="picklist">Picklist value to be set as the optionset</param>
        public void AddPicklist(string fieldName, Picklist picklist)
        {
            if (picklist == null)
            {
                // Clears the Picklist
                this.Attributes[fieldName] = null;
            }
            else
            {
                // Picklist(null) stores null here, so a null wrapper and a wrapped null both clear
                // the field.
                this.Attributes[fieldName] = picklist.value;
            }
        }

        #endregion Picklists

        #region Multi Select Picklist


        /// <summary>
        /// Adds the MultiSelect Picklist Value to the Object
        /// </summary>
        /// <example>
        /// createObj.AddMultiselectPicklist("msselect",5,4,2);
        /// </example>
        /// <param name="fieldName">schemaName of the MultiSelectField</param>
        /// <param name="picklistItems">list of values to set as the multiselectefield</param>
        public void AddMultiselectPicklist(string fieldName, params int[] picklistItems)
        {
            // No items clears the field. A null array instead of an empty one throws on Length.
            if (picklistItems.Length == 0)
            {
                this.Attributes[fieldName] = null;
                return;
            }


            // Multiselect picklist values are just comma separated values
            string val = string.Join(",", picklistItems);
            // Items are stored in the order given and are not sorted or de-duplicated, so (5, 4,
            // 2) is stored as "5,4,2".
            this.Attributes[fieldName] = val;
        }

        /// <summary>
        /// Add List of Picklist item to an Multiselect option
        /// </summary>
        /// <example>
        /// createObj.AddMultiselectPicklist("msselect",new MultiSelectPicklist(5,4,2));
        /// or
        /// createObj.AddMultiselectPicklist("msselect",new MultiSelectPicklist());
        /// </example>
        /// <param name="fieldName">Multiselect field to set the values</param>
        /// <param name="picklist">list of values to set</param>
        public void AddMultiselectPicklist(string fieldName, MultiSelectPicklist picklist)
        {
            if (picklist != null)
            {
                this.Attributes[fieldName] = picklist.value;
            }
            else
            {
                this.Attributes[fieldName] = null;
            }
        }

        #endregion



        /// <summary>
        /// Add Money field to Object
        /// </summary>
        /// <example>
        /// createObj.AddCurrency("new_currency",null);
        /// createObj.AddCurrency("new_currency",1002);
        /// </example>
        /// <param name="fieldName">fieldname of the new_currency field</param>
        /// <param name="moneyValue">Value to be set</param>
        public void AddCurrency(string fieldName, decimal? moneyValue)
        {
            if (moneyValue.HasValue)
            {
                // A nullable with a value boxes to a plain decimal, which the serializers handle.
                Attributes[fieldName] = moneyValue;
            }
            else
            {
                Attributes[fieldName] = null;
            }
        }

        /// <summary>
        /// Adding Money field to the Object.
        /// </summary>
        /// <example>
        /// createObj.AddCurrency("new_currency",null)
        /// createObj.AddCurrency("new_currency",new CurrencyValue(1002))
        /// </example>
        /// <param name="fieldName">fieldname of the Money Field</param>
        /// <param name="currency">Value to be set</param>
        public void AddCurrency(string fieldName, CurrencyValue currency)
        {
            if (currency == null)
            {
                this.Attributes[fieldName] = null;
            }
            else
            {
                this.Attributes[fieldName] = currency.value;
            }
        }

        #endregion

        /// <summary>
        /// Reads three parallel lists, where entry i of each describes one field. The loop runs
        /// over fieldNames.Count, so shorter value or type lists throw ArgumentOutOfRangeException.
        /// Each value must be the wrapper type matching its XrmDataType, or the cast throws
        /// InvalidCastException. A type with no case here is skipped without storing anything.
        /// </summary>
        public void AddFields(List<string> fieldNames, List<object> fieldValues, List<XrmDataType> fieldTypes)
        {
            if (fieldNames.Count == 0) return;

            for (int i = 0; i < fieldNames.Count; i++)
            {
                string fieldName = fieldNames[i];
                object fieldValue = fieldValues[i];

                switch (fieldTypes[i])
                {
                    case XrmDataType.Text:
                        //fieldValue is typeof(string)
                        this.AddText(fieldName, (string)fieldValue);
                        break;
                    case XrmDataType.WholeNumber:
                        //fieldValue is typeof(WholeNumber)
                        this.AddWholeNumber(fieldName, ((WholeNumber)fieldValue).value);
                        break;
                    case XrmDataType.Float:
                        //fieldValue is typeof(FloatValue)
                        this.AddFloat(fieldName, ((FloatValue)fieldValue).value);
                        break;
                    case XrmDataType.Decimal:
                        //fieldValue is typeof(DecimalValue)
                        this.AddDecimal(fieldName, ((DecimalValue)fieldValue).value);
                        break;
                    case XrmDataType.Currency:
                        //fieldValue is typeof(CurrencyValue)
                        this.AddCurrency(fieldName, ((CurrencyValue)fieldValue));
                        break;
                    case XrmDataType.Optionset:
                        //fieldValue is typeof(Picklist)
                        this.AddPicklist(fieldName, (Picklist)fieldValue);
                        break;
                    case XrmDataType.MultiselectOptionset:
                        //fieldValue is typeof(MultiSelectPicklist)
                        this.AddMultiselectPicklist(fieldName, (MultiSelectPicklist)fieldValue);
                        break;
                    case XrmDataType.EntityReference:
                        //fieldValue is typeof(LookupReference)
                        this.AddEntityReference(fieldName, (LookupReference)fieldValue);
                        break;
                    case XrmDataType.DateTime:
                        //fieldValue is typeof(CrmDateTime)
                        this.AddDateTime(fieldName, ((CrmDateTime)fieldValue).value);
                        break;
                    case XrmDataType.Boolean:
                        //fieldValue is typeof(BooleanValue)
                        this.AddBoolean(fieldName, ((BooleanValue)fieldValue).value);
                        break;
                    case XrmDataType.Customer:
                        // fieldValue is typeof(CustomerReference)
                        this.AddCustomerReference(fieldName, (CustomerReference)fieldValue);
                        break;
                }

            }

        }
    }

    #endregion

    /// <summary>
    /// An entity payload for updating a record. The Id passed to the constructor is kept on the
    /// object but is not written into the JSON.
    /// </summary>
    public class UpdateObject : EntityObject
    {
        public UpdateObject(string entitySetName, Guid entId)
            : base(entitySetName, entId)
        {
            this.entObjectType = RequestType.Update;
        }

        /// <summary>
        /// Same type-to-JToken mapping as CreateObject: nulls become JSON null, and any unlisted
        /// runtime type throws at the string cast.
        /// </summary>
        public override string SerializeToJson()
        {
            Newtonsoft.Json.Linq.JObject entity = new Newtonsoft.Json.Linq.JObject();

            foreach (var att in this.Attributes)
            {
                if (att.Value == null)
                {
                    entity[att.Key] = null;
                    continue;
                }
                if (att.Value.GetType() == typeof(String))
                {
                    entity[att.Key] = (string)(att.Value);
                }
                else if (att.Value.GetType() == typeof(decimal))
                {
                    entity[att.Key] = (decimal)(att.Value);
                }
                else if (att.Value.GetType() == typeof(float))
                {
                    entity[att.Key] = (float)(att.Value);
                }
                else if (att.Value.GetType() == typeof(int))
                {
                    entity[att.Key] = (int)(att.Value);
                }
                else if (att.Value.GetType() == typeof(DateTime))
                {
                    entity[att.Key] = (DateTime)(att.Value);
                }
                else if (att.Value.GetType() == typeof(bool))
                {
                    entity[att.Key] = (bool)(att.Value);
                }
                else
                {
                    entity[att.Key] = (string)(att.Value);
                }

            }

            return Newtonsoft.Json.JsonConvert.SerializeObject(entity);

        }
    }
}

namespace WebApi.Helpers
{
    using System;
    #region Class WebApiFault

    /// <summary>
    /// Its StackTrace hides Exception.StackTrace rather than overriding it. Read through a
    /// WebApiFault reference it gives the server's trace; read through an Exception reference it
    /// gives the local one.
    /// </summary>
    public class WebApiFault : Exception
    {
        public string StackTrace { get; internal set; }

        public int FaultBatchIndex { get; internal set; }

        public WebApiFault(string message) : base(message)
        {

        }

        /// <summary>
        /// The inner error text becomes the message of a plain InnerException.
        /// </summary>
        public WebApiFault(string message, string innerError) : base(message, new Exception(innerError))
        {

        }
    }
    #endregion
}

namespace WebApi.Helpers
{
    using System;

    #region class WebApiRequest

    /// <summary>
    /// Holds one entity payload to send. Its Target can be any EntityObject subclass.
    /// </summary>
    public class WebApiRequest
    {
        #region Public Properties

        public EntityObject Target { get; set; }

     

        #endregion
    }
    #endregion
}
