/*
 * Regex subclass fixed to one pattern that finds bounce entries in mail log lines, with either no
 * match timeout or a caller-given one.
 */
using System;
using System.Text.RegularExpressions;

namespace MailBounces
{
    public class BouncedHostRegex : Regex
    {
        /// <summary>
        /// Group 1 runs from the literal prefix through the host token, stopping before the next
        /// space.
        /// </summary>
        private const string BouncedHostPattern = "(status=bounced \\(host [^ ]+)";

        public BouncedHostRegex()
            : base(BouncedHostPattern, RegexOptions.None, Regex.InfiniteMatchTimeout)
        {
        }

        public BouncedHostRegex(TimeSpan matchTimeout)
            : base(BouncedHostPattern, RegexOptions.None, matchTimeout)
        {
        }
    }
}
