/*
 * Sends the queued requests to the Web API $batch endpoint in chunks of at most 100, each chunk
 * wrapped as one changeset inside a multipart body. Execute checks its preconditions, splits
 * Requests with GetSubBatches, builds each body with GetRequestBody, posts it, and hands the reply
 * to ProcessResponse. Each sub-batch then becomes one BatchResult, and all of its requests land in
 * either SucceededRequests or FaultedRequests. OnProcessComplete is raised once, after the last
 * sub-batch. Execute only appends to these lists and never clears them, so calling it twice on one
 * instance accumulates results.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Text;
using System.Net.Http;
using System.IO;

namespace WebApi.Helpers
{
    public class WebApiRequestCollection
    {
        public delegate void delOnProcessComplete(object sender, BatchCompletedEventArgs e);

        /// <summary>
        /// Raised at the end of Execute. It is not raised if Execute throws before or during
        /// sending.
        /// </summary>
        public event delOnProcessComplete OnProcessComplete;


        /// <summary>
        /// Requests are sent in list order, and a request's position inside its 100-item chunk
        /// becomes its Content-ID.
        /// </summary>
        public List<WebApiRequest> Requests { get; set; }

        /// <summary>
        /// One entry per sub-batch, added in processing order and tagged with its BatchIndex.
        /// </summary>
        public List<BatchResult> BatchResults { get; set; }

        /// <summary>
        /// Whole sub-batches are added here or to FaultedRequests; a single request is never
        /// recorded on its own.
        /// </summary>
        internal List<WebApiRequest> SucceededRequests { get; set; }

        internal List<WebApiRequest> FaultedRequests { get; set; }

        internal DateTime batchStartTime;
        
        internal DateTime batchEndtime;

        public WebApiRequestCollection()
        {
            Requests = new List<WebApiRequest>();
            BatchResults = new List<BatchResult>();
            SucceededRequests = new List<WebApiRequest>();
            FaultedRequests = new List<WebApiRequest>();
        }

        /// <summary>
        /// Throws WebApiFault before anything is sent if Requests is empty,
        /// Constants.OrganizationUrl is unset, or any request has a null Target. The same batch and
        /// changeset names serve as boundaries for every sub-batch.
        /// </summary>
        public async Task Execute(string bearerToken)
        {
            if (Requests.Count == 0)
            {
                throw new WebApiFault("Request Collection is empty");
            }
            if (string.IsNullOrEmpty(Constants.OrganizationUrl))
            {
                throw new WebApiFault("Organization Url has not been set. Please set using Constants.OrganizationUrl");
            }

            ValidateRequest();

            string batchName = string.Format("batch_{0}", Guid.NewGuid().ToString());
            string changesetName = string.Format("changeset_{0}", Guid.NewGuid().ToString());

            List<List<WebApiRequest>> subBatches = GetSubBatches();

            batchStartTime = DateTime.Now;

            for (int i = 0; i < subBatches.Count; i++)
            {
                List<WebApiRequest> subBatch = subBatches[i];

                string requestBody = GetRequestBody(batchName, changesetName, subBatch);

                // A fresh client carrying the bearer token and the OData 4.0 headers is built for
                // each sub-batch.
                HttpClient client = new HttpClient();

                client.DefaultRequestHeaders.Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", bearerToken);
                client.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));
                client.DefaultRequestHeaders.Add("OData-MaxVersion", "4.0");
                client.DefaultRequestHeaders.Add("OData-MinVersion", "4.0");

                HttpRequestMessage request = new HttpRequestMessage(HttpMethod.Post, Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + "$batch");

                request.Content = new StringContent(requestBody, Encoding.UTF8);
                // The default text/plain Content-Type from StringContent is replaced, and
                // TryAddWithoutValidation lets the boundary parameter through as written; the
                // boundary must match the batchName used inside the body.
                request.Content.Headers.Remove("Content-Type");
                request.Content.Headers.TryAddWithoutValidation("Content-Type", "multipart/mixed;boundary=" + batchName);

                // Sets TLS 1.2 process-wide before each send, which affects every other
                // ServicePointManager connection in the process.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
                HttpResponseMessage response = await client.SendAsync(request);

                // Blocking on Result inside an async method can deadlock under a synchronization
                // context. A non-success status whose body has no error text faults the whole
                // sub-batch; otherwise the body text decides success.
                string responseBody = response.Content.ReadAsStringAsync().Result;
                if (!response.IsSuccessStatusCode && responseBody.IndexOf("\"error\"") == -1)
                {
                    FaultedRequests.AddRange(subBatch);
                    BatchResults.Add(new BatchResult()
                    {
                        BatchIndex = i,
                        Requests = subBatch,
                        Responses = new List<WebApiResponse>(),
                        Fault = new WebApiFault(string.Format("Batch request failed with status code: {0}", (int)response.StatusCode))
                    });
                    continue;
                }
                // An error status whose body does contain "error" also goes here, where the error
                // text is parsed into the fault.
                ProcessResponse(responseBody, subBatch, i);
            }

            batchEndtime = DateTime.Now;

            // Convert.ToInt32 rounds the elapsed seconds to the nearest whole number, so 2.4 s
            // gives 2 and 2.6 s gives 3.
            BatchCompletedEventArgs args = new BatchCompletedEventArgs()
            {
                BatchEndTime = batchEndtime,
                BatchStartTime = batchStartTime,
                SucceededRequests = SucceededRequests,
                FaultedRequests = FaultedRequests,
                TotalBatchProcessingTime = Convert.ToInt32((batchEndtime - batchStartTime).TotalSeconds)
            };

            if (OnProcessComplete != null)
            {
                OnProcessComplete(this, args);
            }
        }

        /// <summary>
        /// Splits Requests into consecutive chunks of at most 100 while keeping their order.
        /// </summary>
        private List<List<WebApiRequest>> GetSubBatches()
        {
            List<List<WebApiRequest>> subBatches = new List<List<WebApiRequest>>();

            // Ceiling division: 250 requests gives 250/100 + 1 = 3 batches, and 200 gives exactly
            // 2.
            int batchCount = Requests.Count % 100 == 0 ? Requests.Count / 100 : (Requests.Count / 100) + 1;

            for (int i = 0; i < batchCount; i++)
            {
                subBatches.Add((from x in Requests.Skip(100 * i).Take(100) select x).ToList<WebApiRequest>());
            }

            return subBatches;
        }

        /// <summary>
        /// The whole sub-batch is judged by whether "error" appears anywhere in the reply, so one
        /// failing part marks every request in it as faulted.
        /// </summary>
        private void ProcessResponse(string response, List<WebApiRequest> subBatch, int batchIndex)
        {
            List<string> members = new List<string>();

            BatchResult batchResult = new BatchResult()
            {
                BatchIndex = batchIndex,
                Requests = subBatch,
                Responses = new List<WebApiResponse>()
            };

            if (response.IndexOf("\"error\"") != -1)
            {
                //Response is an error

                int errorIndex = response.IndexOf("\"error\"");

                // The end of the slice is the last changeset marker, which follows the error JSON
                // in the reply.
                int lastIndex = response.LastIndexOf("--changeset");

                // Starts one character before "error" to take in the opening brace and stops
                // before the last changeset marker, so the slice parses as a JSON object. It
                // throws if the error JSON has no message key, or an innererror without message
                // or stacktrace.
                string result = response.Substring(errorIndex - 1, lastIndex - errorIndex);

                batchResult.Fault = MergeRequests.ProcessError(result);

                FaultedRequests.AddRange(subBatch);

                BatchResults.Add(batchResult);
            }
            else
            {

                //Response is fine
                StringReader reader = new StringReader(response);
                string str = null;

                // Each line containing Content-ID starts a response part; lines outside such parts
                // are skipped.
                while ((str = reader.ReadLine()) != null)
                {
                    if (str.IndexOf("Content-ID") != -1)
                    {
                        //Means response is from create operation. So we'll have to process response accordingly
                        WebApiResponse webApiResponse = new WebApiResponse();
                        webApiResponse.Results = new Dictionary<string, object>();

                        // From "Content-ID: 3" the text after the colon is " 3". GetRequestBody
                        // numbers parts from 1, so subtracting one gives index 2 in subBatch.
                        string index = str.Split(':')[1];

                        str = reader.ReadLine();

                        webApiResponse.ReponseIndex = int.Parse(index.Trim()) - 1;

                        // Reads the part until the next changeset boundary line or the end of the
                        // reply.
                        while (str != null)
                        {
                            if (str.IndexOf("--changesetresponse") != -1)
                            {
                                break;
                            }
                            else if (str.IndexOf("OData-EntityId") != -1)
                            {
                                //Means the response is about created record so we will process the id of the created record

                                int ind = str.IndexOf(":");

                                // The slice starts at the header's own colon, which comes before
                                // the URL's "https:". From there, 36 characters after the first
                                // "(" are taken, the length of a hyphenated GUID.
                                string createdId = str.Substring(ind, str.Length - ind);

                                webApiResponse.Results["id"] = createdId.Substring(createdId.IndexOf("(") + 1, 36);

                                // A WebApiResponse is only added when an OData-EntityId header is
                                // found, so parts without that header add nothing to Responses.
                                batchResult.Responses.Add(webApiResponse);
                            }

                            str = reader.ReadLine();
                        }
                    }
                }

                SucceededRequests.AddRange(subBatch);

                BatchResults.Add(batchResult);
            }
        }

        /// <summary>
        /// Builds one batch part holding one changeset, with each request as an application/http
        /// part ended by the closing changeset and batch boundaries.
        /// </summary>
        private string GetRequestBody(string batchName, string changesetName, List<WebApiRequest> subBatch)
        {
            StringBuilder sb = new StringBuilder();

            sb.Append("--" + batchName);
            sb.Append(System.Environment.NewLine);
            sb.Append("Content-Type: multipart/mixed;boundary=" + changesetName);

            for (int i = 0; i < subBatch.Count; i++)
            {
                WebApiRequest request = subBatch[i];

                sb.Append(System.Environment.NewLine);
                sb.Append(System.Environment.NewLine);
                sb.Append("--" + changesetName);
                sb.Append(System.Environment.NewLine);
                sb.Append("Content-Type:application/http");
                sb.Append(System.Environment.NewLine);
                sb.Append("Content-Transfer-Encoding:binary");
                sb.Append(System.Environment.NewLine);
                // Content-ID restarts at 1 in every sub-batch, which ProcessResponse relies on to
                // map replies back to positions.
                sb.Append(string.Format("Content-ID:{0}", i + 1));
                sb.Append(System.Environment.NewLine);
                sb.Append(System.Environment.NewLine);

                // Delete is sent as DELETE; every other type than Create is sent as a PATCH update.
                if (request.Target.RequestType == RequestType.Create)
                {
                    sb.Append("POST " + Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + request.Target.EntitySetName + " HTTP/1.1");
                }
                else
                {
                    // Braces are trimmed from Id's string form so the key fits the entityset(id)
                    // URL form.
                    sb.Append((request.Target.RequestType == RequestType.Delete ? "DELETE " : "PATCH ") + Constants.OrganizationUrl + "/api/data/" + Constants.WebApiVersion + "/" + request.Target.EntitySetName + "(" + request.Target.Id.ToString().Trim(new char[] { '{', '}' }) + ") HTTP/1.1");
                }

                sb.Append(System.Environment.NewLine);
                sb.Append("Content-Type: application/json;type=entry");
                sb.Append(System.Environment.NewLine);
                sb.Append(System.Environment.NewLine);

                // The request body is whatever Target.SerializeToJson produces, placed after the
                // blank line that ends the part headers.
                sb.Append(request.Target.SerializeToJson());
            }

            sb.Append(System.Environment.NewLine);
            sb.Append("--" + changesetName + "--");
            sb.Append(System.Environment.NewLine);
            sb.Append("--" + batchName + "--");

            return sb.ToString();
        }

        /// <summary>
        /// Reports the index of the first request whose Target is null.
        /// </summary>
        private void ValidateRequest()
        {
            for (int i = 0; i < Requests.Count; i++)
            {
                WebApiRequest request = Requests[i];
                if (request.Target == null)
                {
                    throw new WebApiFault(string.Format("Target not specified for Request at index: {0}", i));
                }
            }
        }
    }
}
