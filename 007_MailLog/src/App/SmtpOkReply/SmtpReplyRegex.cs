/*
 * Sets up a Regex whose pattern matches 250, a space, five dots or digits, a space and an
 * angle-bracketed run without spaces. Matching is handed to the runner factory, with three capture
 * slots.
 */
using System;
using System.Text.RegularExpressions;

namespace App.SmtpOkReply
{
    public class SmtpReplyRegex : Regex
    {
        public SmtpReplyRegex()
        {
            pattern = "((250 [.0-9]{5}) <[^ ]+>)";
            roptions = RegexOptions.None;
            internalMatchTimeout = TimeSpan.FromTicks(-10000);
            factory = new SmtpOkRunnerFactory();
            capsize = 3;
            InitializeReferences();
        }
        public SmtpReplyRegex(TimeSpan matchTimeout) : this()
        {
            Regex.ValidateMatchTimeout(matchTimeout);
            internalMatchTimeout = matchTimeout;
        }
    }
}
