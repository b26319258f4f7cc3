/*
 * Matches an opendmarc entry running to the end of the string. For "opendmarc[42]: 7A3F: pass
 * rest", group 3 is "[42]: 7A3F", group 2 adds "opendmarc" and ": pass", and group 1 runs on
 * through "rest".
 */
namespace OpenDmarc
{
    using System;
    using System.Text.RegularExpressions;
    
    /// <summary>
    /// <see cref="T:System.Text.RegularExpressions.Regex"/> derived type
    /// for the pattern:<br />
    /// <code>((opendmarc([[0-9]+]: [a-zA-Z0-9]+): [^ ]+) .*$)</code><br />
    /// Options:<br />
    /// <code>None</code><br />
    /// </summary>
    public class OpenDmarcRegex : System.Text.RegularExpressions.Regex
    {
        
        public OpenDmarcRegex() : 
                base("((opendmarc([[0-9]+]: [a-zA-Z0-9]+): [^ ]+) .*$)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout)
        {
        }
        
        public OpenDmarcRegex(System.TimeSpan matchTimeout) : 
                this()
        {
            // The check comes after the pattern is built with an infinite timeout, so an invalid
            // value throws before that timeout is replaced.
            System.Text.RegularExpressions.Regex.ValidateMatchTimeout(matchTimeout);
            this.internalMatchTimeout = matchTimeout;
        }
    }
}
