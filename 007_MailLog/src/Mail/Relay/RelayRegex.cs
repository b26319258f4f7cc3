/*
 * Finds relay= and every character after it up to the next space or the end of input, capturing it
 * all as group 1.
 */
namespace Mail.Relay
{
public class RelayRegex : System.Text.RegularExpressions.Regex
{
  
public RelayRegex() : base("(relay=[^ ]+)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout)
{

}
/// <summary>
/// Matching for longer than matchTimeout throws RegexMatchTimeoutException.
/// </summary>
public RelayRegex(System.TimeSpan matchTimeout) : base("(relay=[^ ]+)", System.Text.RegularExpressions.RegexOptions.None, matchTimeout)
{

}

}
}
