/*
 * Holds one parsed reply part: its zero-based position and its result values.
 */
using System.Collections.Generic;

namespace WebApi.Helpers
{
    public class WebApiResponse
    {
        public int ReponseIndex { get; internal set; }

        public Dictionary<string, object> Results { get; internal set; }
    }
}
