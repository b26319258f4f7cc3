/*
 * Regex preset to the user=<...> pattern, where group 1 captures the whole space-free token.
 */
using System;
using System.Text.RegularExpressions;

namespace MailLog.User
{
	/// <summary>
	/// Matches user=&lt;mailbox@hostname&gt;
	/// </summary>
	public class UserRegex: System.Text.RegularExpressions.Regex 
	{
		public  UserRegex(): base(@"(user=<[^ ]+>)")
		{
			
		}
		
		/// <summary>
		/// Adds a match timeout, with RegexOptions left at None.
		/// </summary>
		public  UserRegex(System.TimeSpan matchTimeout): base(@"(user=<[^ ]+>)", RegexOptions.None, matchTimeout)
		{
			
		}
	}
}
