/*
 * Checks one e-mail address with the verification web service over HTTP GET and turns the JSON
 * reply into a BrightVerifyReturnJson. Callers set the address, the API key and optionally the
 * URL, then call getBrightVerifyResults. That method validates its inputs, builds the query
 * string, fetches the reply through GetWebData with retries, and deserialises it. On success it
 * returns the connector itself, so a task can hand back both the address and its result. On any
 * failure it returns null and leaves a message in ErrorString.
 */
using Newtonsoft.Json;
using System;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;

namespace PriveNor
{
    public class BrightVerifyConnector
    {
        private string _mApiKey;
        private string _mSendURL;
        private string _mEmail;
        /// <summary>
        /// Number of request attempts GetWebData makes before giving up.
        /// </summary>
        private int _mMaxGetAttempts;
        private BrightVerifyReturnJson _mRetBvr;
        private bool _mUsePreCheckRegEx;
        /// <summary>
        /// Raw reply text, kept only when the service returned a non-empty reply.
        /// </summary>
        private string _mReceivedJson;
        private BrightVerifyReturnJson _mBvrResults;
        public string ErrorString;

        public BrightVerifyReturnJson BvrResults
        {
            get
            {
                return _mBvrResults;
            }
        }

        public string ReceivedJson
        {
            get
            {
                return _mReceivedJson;
            }
        }

        public bool UsePreCheckRegEx
        {
            set
            {
                _mUsePreCheckRegEx = value;
            }
        }

        public string ApiKey
        {
            set
            {
                _mApiKey = value;
            }
        }

        public string SendUrl
        {
            set
            {
                _mSendURL = value;
            }
        }

        public string Email
        {
            get
            {
                return _mEmail;
            }
            set
            {
                _mEmail = value;
            }
        }

        public BrightVerifyConnector()
        {
            _mApiKey = string.Empty;
            _mSendURL = "https://bpi.briteverify.com/emails.json";
            _mMaxGetAttempts = 3;
            _mRetBvr = null;
            _mUsePreCheckRegEx = false;
            _mReceivedJson = string.Empty;
            _mBvrResults = null;
            ErrorString = string.Empty;
        }

        /// <summary>
        /// Starts from the same defaults as the parameterless constructor, then applies the given
        /// key and address.
        /// </summary>
        public BrightVerifyConnector(string ApiKey, string Email)
        {
            _mApiKey = string.Empty;
            _mSendURL = "https://bpi.briteverify.com/emails.json";
            _mMaxGetAttempts = 3;
            _mRetBvr = null;
            _mUsePreCheckRegEx = false;
            _mReceivedJson = string.Empty;
            _mBvrResults = null;
            ErrorString = string.Empty;
            _mApiKey = ApiKey;
            _mEmail = Email;
        }

        public BrightVerifyConnector getBrightVerifyResults()
        {
            string returnString = string.Empty;
            DateTime timeIn;

            // Timing starts before validation and covers every retry, so restTime is the full
            // round trip in milliseconds.
            timeIn = DateTime.Now;
            // Checks run in this order: address, API key, then the optional pattern check. The
            // first check that fails sets ErrorString and ends the call.
            if (_mEmail.Length.Equals(0))
            {
                ErrorString = "Missing Email";
                return null;
            }
            if (_mApiKey.Length.Equals(0))
            {
                ErrorString = "Missing API Key";
                return null;
            }
            if (_mUsePreCheckRegEx)
            {
                if (!preCheckRegEx(ref _mEmail))
                {
                    ErrorString = "Email failed precheck";
                    return null;
                }
            }
            // The address is percent-escaped, so a plus sign becomes %2B; the API key is appended
            // unchanged.
            string sendURL = _mSendURL + "?address=" + Uri.EscapeDataString(_mEmail) + "&apikey=" + _mApiKey;

            returnString = GetWebData(sendURL);
            if (returnString.Length.Equals(0))
            {
                ErrorString = "Error accessing web service";
                return null;
            }
            _mReceivedJson = returnString;
            try
            {
                // If the reply is the JSON literal null, deserialising yields null and the next
                // line throws. The catch then reports this as a parse error.
                _mBvrResults = JsonConvert.DeserializeObject<BrightVerifyReturnJson>(returnString);
                _mBvrResults.restTime = (DateTime.Now - timeIn).TotalMilliseconds;
            }
            catch (Exception ex)
            {
                ErrorString = "Error parsing Json";
                _mBvrResults = null;
                return null;
            }
            return this;
        }

        private bool preCheckRegEx(ref string Email)
        {
            // Only lowercase letters match, so an address with capitals fails the precheck unless
            // it is lowered first.
            Regex preCheck = new Regex(@"^[_a-z0-9-]+(.[a-z0-9-]+)@[a-z0-9-]+(.[a-z0-9-]+)*(.[a-z]{2,4})$");
            return preCheck.IsMatch(Email);
        }

        private string GetWebData(string urlString)
        {
            string bvrs = string.Empty;
            HttpWebResponse webResponse = null;
            int i = 0;
            StreamReader respReader = null;
            Stream respStream = null;

            // Retries while no text has been read, up to _mMaxGetAttempts tries. With the default
            // of 3, a service that keeps failing costs three attempts with 100 ms pauses, and an
            // empty string is returned.
            while (bvrs.Length.Equals(0) & i < _mMaxGetAttempts)
            {
                try
                {
                    HttpWebRequest httpRequest = (HttpWebRequest)WebRequest.Create(urlString);
                    // Five-minute timeout for each attempt.
                    httpRequest.Timeout = 300000;
                    httpRequest.Method = "GET";
                    webResponse = (HttpWebResponse)httpRequest.GetResponse();
                    respStream = webResponse.GetResponseStream();
                    respReader = new StreamReader(respStream);
                    bvrs = respReader.ReadToEnd();
                }
                catch (Exception ex)
                {
                    bvrs = string.Empty;
                    // A WebException may carry an error response, which is closed to free its
                    // connection.
                    if (ex is WebException webException && webException.Response != null)
                        webException.Response.Close();
                    System.Threading.Thread.Sleep(100);
                }
                // The reader, stream and response are closed after each attempt, whether it
                // succeeded or not.
                if (!(respReader == null))
                    respReader.Close();
                if (!(respStream == null))
                    respStream.Close();
                if (!(webResponse == null))
                    webResponse.Close();
                i = i + 1;
            }
            return bvrs;
        }
    }
}
