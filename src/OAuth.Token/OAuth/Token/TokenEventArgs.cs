/*
 * Carries the seconds left until the token expires, negative once it has expired.
 */
namespace OAuth.Token
{
    using System;

    public class TokenEventArgs : EventArgs
    {
        public double TimeToExpire { get; internal set; }
    }
}
