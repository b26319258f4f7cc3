/*
 * Regex with one fixed pattern: three or more digits, spaces, hyphens or slashes, then a letter,
 * hyphen or space and three or more non-space characters.
 */
namespace App.Matching
{
	public class RecordPatternRegex: System.Text.RegularExpressions.Regex
	{
		private const string Pattern = "\\d{3,}[ \\-\\/]+[a-zA-Z\\-\\ ]([^\\s]+){3,}";

		public RecordPatternRegex(): base(Pattern, System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout)
		{
		}

		/// <summary>
		/// Bounds matching time; the parameterless constructor never times out.
		/// </summary>
		public RecordPatternRegex(System.TimeSpan matchTimeout): base(Pattern, System.Text.RegularExpressions.RegexOptions.None, matchTimeout)
		{
		}
	}
}
