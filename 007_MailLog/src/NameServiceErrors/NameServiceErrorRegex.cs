/*
 * Regex subclass fixed to one pattern that picks name service errors out of log lines; the
 * constructor choice sets the match timeout, infinite by default.
 */
using System;
using System.Text.RegularExpressions;

namespace NameServiceErrors
{
    public class NameServiceErrorRegex : Regex
    {
        /// <summary>
        /// Group 1 spans the literal prefix and the name, which ends before the first space; an
        /// empty name gives no match.
        /// </summary>
        private const string NameServiceErrorPattern = "(Name service error for name=[^ ]+)";

        public NameServiceErrorRegex()
            : base(NameServiceErrorPattern, RegexOptions.None, Regex.InfiniteMatchTimeout)
        {
        }

        public NameServiceErrorRegex(TimeSpan matchTimeout)
            : base(NameServiceErrorPattern, RegexOptions.None, matchTimeout)
        {
        }
    }
}
