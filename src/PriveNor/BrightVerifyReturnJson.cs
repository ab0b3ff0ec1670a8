/*
 * Carries one verification result as read from the service's JSON reply, plus a request time
 * measured locally. Property names match the JSON field names, so Newtonsoft can fill them by
 * name. restTime is the one value the service does not send; BrightVerifyConnector sets it after
 * parsing. IsValid reduces the status text to a yes or no answer.
 */
using PriveNor;
using System;

namespace PriveNor
{
    public class BrightVerifyReturnJson
    {
        private string _address;
        private string _account;
        private string _domain;
        private string _status;
        private string _error_code;
        private string _error;
        private bool _disposable;
        private bool _role_address;
        /// <summary>
        /// Duration as reported in the reply, unlike restTime, which is measured locally.
        /// </summary>
        private float _duration;
        /// <summary>
        /// Milliseconds from the start of getBrightVerifyResults to the end of parsing.
        /// </summary>
        private double _restTime;
        public BrightVerifyReturnJson()
        {
            // The error fields start as empty strings rather than null, so readers see "" when a
            // reply omits them. restTime stays 0 until the connector sets it.
            this.error_code = string.Empty;
            this.error = string.Empty;
            this.restTime = 0;
        }

        public string address
        {
            get
            {
                return _address;
            }
            set
            {
                _address = value;
            }
        }

        public string account
        {
            get
            {
                return _account;
            }
            set
            {
                _account = value;
            }
        }

        public string domain
        {
            get
            {
                return _domain;
            }
            set
            {
                _domain = value;
            }
        }

        public string status
        {
            get
            {
                return _status;
            }
            set
            {
                _status = value;
            }
        }

        public string error_code
        {
            get
            {
                return _error_code;
            }
            set
            {
                _error_code = value;
            }
        }

        public string error
        {
            get
            {
                return _error;
            }
            set
            {
                _error = value;
            }
        }

        public bool disposable
        {
            get
            {
                return _disposable;
            }
            set
            {
                _disposable = value;
            }
        }

        public bool role_address
        {
            get
            {
                return _role_address;
            }
            set
            {
                _role_address = value;
            }
        }

        public float duration
        {
            get
            {
                return _duration;
            }
            set
            {
                _duration = value;
            }
        }

        public double restTime
        {
            get
            {
                return _restTime;
            }
            set
            {
                _restTime = value;
            }
        }

        public bool IsValid
        {
            get
            {
                // The comparison ignores case, so "VALID" and "Valid" both give true, while any
                // other status such as "invalid" gives false. status must be set before this is
                // read, since ToLower is called on it.
                if (status.ToLower().Equals("valid"))
                    return true;
                else
                    return false;
            }
        }
    }
}
