/*
 * Regex preset to the to=<...> pattern, where group 1 captures the whole token and the text inside
 * holds no spaces.
 */
using System;
using System.Text.RegularExpressions;

namespace MailLog.Recipient
{
	/// <summary>
	/// Matches to=&lt;mailbox@hostname&gt;
	/// </summary>
	public class RecipientRegex: System.Text.RegularExpressions.Regex 
	{
		public  RecipientRegex(): base(@"(to=<[^ ]+>)")
		{
			
		}
		
		/// <summary>
		/// Same pattern; a match running past matchTimeout throws RegexMatchTimeoutException.
		/// </summary>
		public  RecipientRegex(System.TimeSpan matchTimeout): base(@"(to=<[^ ]+>)", RegexOptions.None, matchTimeout)
		{
			
		}
	}
}
