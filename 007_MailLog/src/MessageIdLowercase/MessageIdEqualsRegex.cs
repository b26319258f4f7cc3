/*
 * Matches a space-free message-id=<...@...> token, with the whole token in group 1 and its text
 * through the '@' in group 2.
 */
namespace MessageIdLowercase {
    public class MessageIdEqualsRegex : System.Text.RegularExpressions.Regex {
        public MessageIdEqualsRegex()
            : base("((message-id=<[^ ]+@)[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout) {
        }
        /// <summary>
        /// The given timeout bounds each match attempt.
        /// </summary>
        public MessageIdEqualsRegex(System.TimeSpan matchTimeout)
            : base("((message-id=<[^ ]+@)[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, matchTimeout) {
        }
    }
}
