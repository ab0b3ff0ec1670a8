/*
 * Sends a VesRequest as JSON to the address in SendUrl and parses the JSON reply into a
 * VesResponse. The body is signed with HMAC-SHA512 under a caller-supplied key, and the signature
 * goes in the HMAC-Hash header as lowercase hex. SendUrl must be set before GetAuthorizationData
 * is called. Any exception along the way becomes a FAILURE response instead of propagating.
 */
using Newtonsoft.Json;
using System;
using System.Net;
using System.Security.Cryptography;
using System.Text;

namespace VesLibrary
{
    public class VesAuth
    {
        /// <summary>
        /// An empty or malformed value makes the Uri constructor throw, which is returned as a
        /// FAILURE response.
        /// </summary>
        public string SendUrl = "";
        JsonSerializerSettings _mJsonSettings;

        public JsonSerializerSettings JsonSettings
        {
            get
            {
                // The settings are built on first access and reused afterwards; they read ISO
                // dates as UTC when the reply is parsed.
                if (_mJsonSettings == null)
                {
                    _mJsonSettings = new JsonSerializerSettings()
                    {
                        DateFormatHandling = DateFormatHandling.IsoDateFormat,
                        DateTimeZoneHandling = DateTimeZoneHandling.Utc
                    };
                }
                return _mJsonSettings;
            }
        }

        private string SerializeToJson(VesRequest vesRequest)
        {
            // Default serializer settings are used here, not JsonSettings, so the hashed and sent
            // body follows Newtonsoft defaults.
            return JsonConvert.SerializeObject(vesRequest);
        }

        /// <summary>
        /// Established a connection with VES and returns the response
        /// </summary>
        public VesResponse GetAuthorizationData(VesRequest vesRequest, string HMACKey)
        {
            VesResponse result;

            try
            {
                string JsonData = SerializeToJson(vesRequest);

                // The 64 hash bytes become 128 hex characters; ByteToString yields uppercase, so
                // ToLower turns "0A" into "0a".
                string HmacHash = HashMessage(JsonData, HMACKey).ToLower();

                using (WebClient client = new WebClient())
                {
                    Uri postUrl = new Uri(SendUrl);
                    client.Headers.Add("HMAC-Hash", HmacHash);
                    // UploadString posts the same string that was hashed, so the header matches
                    // the body; the reply text is parsed with JsonSettings.
                    return JsonConvert.DeserializeObject<VesResponse>(client.UploadString(postUrl, JsonData), JsonSettings);
                }
            }
            catch (Exception exception)
            {
                // A bad URL, a network failure, an HTTP error status or a JSON parse error all
                // land here.
                result = new VesResponse { status = VesResponseStatus.FAILURE, failureReason = exception.Message };
            }

            return result;
        }

        private string HashMessage(string message, string key)
        {
            // The key and the message are both turned into bytes with ASCII encoding before
            // hashing.
            ASCIIEncoding encoding = new ASCIIEncoding();
            byte[] keyByte = encoding.GetBytes(key);
            byte[] messageBytes = encoding.GetBytes(message);
            HMACSHA512 hmacsha512 = new HMACSHA512(keyByte);
            byte[] hashMessage = hmacsha512.ComputeHash(messageBytes);
            return ByteToString(hashMessage);
        }

        private string ByteToString(byte[] buff)
        {
            string sbinary = "";

            // Each byte becomes two uppercase hex digits, so 255 gives "FF".
            for (int i = 0; i < buff.Length; i++)
                sbinary += buff[i].ToString("X2"); /* hex format */

            return sbinary;
        }
    }
}
