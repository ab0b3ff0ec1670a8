/*
 * Plain data carrier for the authorization call. VesAuth serializes an instance to JSON with the
 * property names as written, so their lowercase spelling is what the server receives.
 */
namespace VesLibrary
{
    public class VesRequest
    {
        public string featureName { get; set; }
        public string accountName { get; set; }
        public string userPhone { get; set; }
        public string userFullName { get; set; }
        public string version { get; set; }
        public string usageTypeName { get; set; }
        public string productName { get; set; }
        /// <summary>
        /// Current environment identifier
        /// </summary>
        public string environmentId { get; set; }
        /// <summary>
        /// Parent environment identifier
        /// </summary>
        public string parentEnvironmentId { get; set; }
        /// <summary>
        /// Value-type fields such as this count and the flags below are always written, as 0 or
        /// false when unset.
        /// </summary>
        public int activeUserCount { get; set; }
        public string externalUserId { get; set; }
        public string userEmail { get; set; }
        public bool isSandbox { get; set; }
        public int validityAccountId { get; set; }
        public bool isNonProfit { get; set; }
        public bool createTrial { get; set; }
    }
}
