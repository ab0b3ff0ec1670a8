/*
 * Holds one token result: the token text, its expiry in local and UTC time, a success flag and the
 * failure text.
 */
namespace OAuth.Token
{
    using System;

    public class AccessToken
    {
        public string Token { get; internal set; }
        public DateTime ExpiresLocalTime { get; internal set; }
        public DateTime ExpiresUtc { get; internal set; }
        public bool IsSuccess { get; internal set; }
        public string Fault { get; internal set; }
    }
}
