/*
 * Holds the parsed reply; VesAuth also builds one itself, with FAILURE and failureReason, when the
 * call throws.
 */
namespace VesLibrary
{
    public enum VesResponseStatus { SUCCESS, FAILURE, NEW };
    public class VesResponse
    {
        public VesResponseStatus status { get; set; }
        public string failureReason { get; set; }
        public string customerMessage { get; set; }
        public string validFrom { get; set; }
        public string validUntil { get; set; }
        /// <summary>
        /// Nullable, so a missing or null JSON value stays null instead of becoming 0.
        /// </summary>
        public int? maxUsers { get; set; }
        public string todayPageUrl { get; set; }
        public string currentVersion { get; set; }
        public int? validityAccountId { get; set; }
        public bool isTrial { get; set; }
        public bool allowNonAdmin { get; set; }
        public bool isSuspended { get; set; }
    }
}
