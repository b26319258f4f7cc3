/*
 * Finds two space-free tokens in angle brackets joined by " -> "; for "from <a@x> -> <b@y> ok",
 * group 1 is "<a@x> -> <b@y>".
 */
namespace ArrowAddress
{
    using System;
    using System.Text.RegularExpressions;
    
    /// <summary>
    /// <see cref="T:System.Text.RegularExpressions.Regex"/> derived type
    /// for the pattern:<br />
    /// <code>(&lt;[^ ]+&gt; -&gt; &lt;[^ ]+&gt;)</code><br />
    /// Options:<br />
    /// <code>None</code><br />
    /// </summary>
    public class ArrowAddressRegex : System.Text.RegularExpressions.Regex
    {
        
        public ArrowAddressRegex() : 
                base("(<[^ ]+> -> <[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout)
        {
        }
        
        public ArrowAddressRegex(System.TimeSpan matchTimeout) : 
                this()
        {
            // this() has already built the pattern with an infinite timeout, so only a valid value
            // replaces it. A non-positive value other than InfiniteMatchTimeout, or one that is
            // too large, throws here.
            System.Text.RegularExpressions.Regex.ValidateMatchTimeout(matchTimeout);
            this.internalMatchTimeout = matchTimeout;
        }
    }
}
