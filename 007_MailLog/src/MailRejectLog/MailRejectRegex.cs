/*
 * Wraps a fixed pattern for Postfix-style "NOQUEUE: reject" log lines in a Regex subclass, so
 * callers only choose the match timeout.
 */
using System;
using System.Text.RegularExpressions;

namespace MailRejectLog
{
    public class MailRejectRegex : Regex
    {
        /// <summary>
        /// Group 1 spans the whole reject text, group 2 the bracketed address, port, 4xx/5xx code
        /// and status, and group 3 the trailing reason.
        /// </summary>
        private const string RejectPattern = "(NOQUEUE: reject: RCPT from [^ ]+(\\[[^ ]+\\]:[0-9]+: [45][0-9]{2} [0-9.]{5}) <[^ ]+>: (.+))";

        /// <summary>
        /// Matching here never times out.
        /// </summary>
        public MailRejectRegex()
            : base(RejectPattern, RegexOptions.None, Regex.InfiniteMatchTimeout) {
        }

        /// <summary>
        /// Uses the caller's timeout; Regex rejects values that are not positive, unless infinite.
        /// </summary>
        public MailRejectRegex(TimeSpan matchTimeout)
            : base(RejectPattern, RegexOptions.None, matchTimeout) {
        }
    }
}
