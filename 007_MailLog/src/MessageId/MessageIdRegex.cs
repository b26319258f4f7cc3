/*
 * Finds a space and then a space-free angle-bracketed token containing "@", except directly after
 * "Message-ID:". In "queued as <id@host>", group 1 is " <id@host>", leading space included, while
 * "Message-ID: <id@host>" gives no match at that spot.
 */
namespace MessageId
{
    using System;
    using System.Text.RegularExpressions;
    
    /// <summary>
    /// <see cref="T:System.Text.RegularExpressions.Regex"/> derived type
    /// for the pattern:<br />
    /// <code>((?&lt;!Message-ID:) &lt;[^ ]+@[^ ]+&gt;)</code><br />
    /// Options:<br />
    /// <code>None</code><br />
    /// </summary>
    public class MessageIdRegex : System.Text.RegularExpressions.Regex
    {
        
        public MessageIdRegex() : 
                base("((?<!Message-ID:) <[^ ]+@[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout)
        {
        }
        
        public MessageIdRegex(System.TimeSpan matchTimeout) : 
                this()
        {
            // Only a valid timeout overwrites the infinite default set by this(); an invalid one
            // throws here.
            System.Text.RegularExpressions.Regex.ValidateMatchTimeout(matchTimeout);
            this.internalMatchTimeout = matchTimeout;
        }
    }
}
