/*
 * Matches a case-sensitive "Message-ID: <...@...>" token, with the whole token in group 1 and its
 * text through the '@' in group 2.
 */
namespace MessageIdUppercase {
    public class MessageIdColonRegex : System.Text.RegularExpressions.Regex {
        /// <summary>
        /// Without an argument, matching never times out.
        /// </summary>
        public MessageIdColonRegex()
            : base("((Message-ID: <[^ ]+@)[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout) {
        }
        public MessageIdColonRegex(System.TimeSpan matchTimeout)
            : base("((Message-ID: <[^ ]+@)[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, matchTimeout) {
        }
    }
}
