/*
 * Collects e-mail addresses into a pending list and checks them against the verification web
 * service once the list reaches the batch size. Each address gets its own BrightVerifyConnector,
 * and each connector runs as a parallel task. After every task finishes, the returned records are
 * stored by address in a shared BrightVerifyReturnDictionary and the list is emptied. Results and
 * elapsed time build up across batches, so callers add addresses, call ForceProcessEmails once
 * more to flush any remainder, then read ResutlsBVR.
 */
using PriveNor;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace PriveNor
{
    public class BrightVerifyBatch
    {
        private string[] _mInputEmailArray;
        private BrightVerifyReturnDictionary _mResultsBVR_hash;
        private int _mBatchSize;
        private string _mSendURL;
        private string _mApiKey;
        /// <summary>
        /// Addresses waiting for the next flush; the list is emptied only after a batch's results
        /// have been stored.
        /// </summary>
        private List<string> sendList;
        /// <summary>
        /// Sum of the wall-clock time spent in every flushed batch, including the time spent
        /// waiting for all of its tasks.
        /// </summary>
        public TimeSpan totalTime;
        public BrightVerifyBatch()
        {
            _mInputEmailArray = null;
            _mResultsBVR_hash = new BrightVerifyReturnDictionary();
            _mBatchSize = 100;
            _mSendURL = "https://bpi.briteverify.com/emails.json";
            _mApiKey = string.Empty;
            sendList = new List<string>();
        }

        public BrightVerifyReturnDictionary ResutlsBVR
        {
            get
            {
                return _mResultsBVR_hash;
            }
        }

        public int BatchSize
        {
            set
            {
                _mBatchSize = value;
            }
        }

        public string ApiKey
        {
            set
            {
                _mApiKey = value;
            }
        }

        public string SendURL
        {
            set
            {
                _mSendURL = value;
            }
        }

        /// <summary>
        /// Empty strings are dropped, but the size check still runs. With a batch size of 100,
        /// adding 250 addresses flushes at the 100th and the 200th, leaving 50 pending until
        /// ForceProcessEmails is called.
        /// </summary>
        public void AddEmail(string email)
        {
            if (!email.Length.Equals(0))
                sendList.Add(email);
            if (sendList.Count >= _mBatchSize)
                ForceProcessEmails();
        }

        public void ForceProcessEmails()
        {
            var workerTasks = new List<Task<BrightVerifyConnector>>();
            BrightVerifyConnector bvc = null;

            // Sized before the empty check, so an empty list makes a zero-length array and nothing
            // else happens.
            BrightVerifyConnector[] BVC_List = new BrightVerifyConnector[sendList.Count];

            DateTime currentTime = DateTime.Now;

            if (!sendList.Count.Equals(0))
            {
                for (int i = 0; i <= this.sendList.Count - 1; i++)
                {
                    BVC_List[i] = new BrightVerifyConnector();
                    BVC_List[i].Email = sendList[i];
                    BVC_List[i].ApiKey = _mApiKey;
                    BVC_List[i].SendUrl = _mSendURL;
                }
                for (int i = 0; i <= this.sendList.Count - 1; i++)
                {
                    bvc = BVC_List[i];
                    // Each connector's request runs on its own task, so a batch of 100 can send up
                    // to 100 requests at once.
                    workerTasks.Add(Task<BrightVerifyConnector>.Factory.StartNew(bvc.getBrightVerifyResults));
                }
                // Results must not be read until every task is done, because the connectors fill
                // BvrResults as they run.
                Task.WaitAll(workerTasks.ToArray());
                for (int i = 0; i <= this.sendList.Count - 1; i++)
                    _mResultsBVR_hash.add(BVC_List[i].Email, BVC_List[i].BvrResults);

                this.sendList.Clear();
                this.totalTime = this.totalTime + (DateTime.Now - currentTime);
            }
        }

        /// <summary>
        /// Returns the non-empty addresses lower-cased and de-duplicated, in hashtable order, or
        /// null when none remain.
        /// </summary>
        private string[] CleanEmailArray(string[] inArray)
        {
            System.Collections.Hashtable emailHt = new System.Collections.Hashtable();
            string[] retArray = null;
            int i = 0;

            foreach (string s in inArray)
            {
                if (s.Length > 0)
                {
                    if (!emailHt.ContainsKey(s.ToLower()))
                        emailHt.Add(s.ToLower(), s.ToLower());
                }
            }

            if (emailHt.Count > 0)
            {
                retArray = new string[emailHt.Count];
                foreach (string s in emailHt.Keys)
                {
                    retArray[i] = s;
                    i = i + 1;
                }
            }
            return retArray;
        }
    }
}
