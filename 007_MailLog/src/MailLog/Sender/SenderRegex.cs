/*
 * Regex preset to the from=<...> pattern, where group 1 captures the whole token, stopping before
 * any space.
 */
using System;
using System.Text.RegularExpressions;

namespace MailLog.Sender
{
	/// <summary>
	/// Matches from=&lt;mailbox@hostname&gt;
	/// </summary>
	public class SenderRegex: System.Text.RegularExpressions.Regex 
	{
		public  SenderRegex(): base(@"(from=<[^ ]+>)")
		{
			
		}
		
		/// <summary>
		/// Same pattern; a match running past matchTimeout throws instead of continuing.
		/// </summary>
		public  SenderRegex(System.TimeSpan matchTimeout): base(@"(from=<[^ ]+>)", RegexOptions.None, matchTimeout)
		{
			
		}
	}
}
