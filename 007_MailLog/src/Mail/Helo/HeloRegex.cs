/*
 * Finds a helo=<...> token with no spaces inside and captures all of it, brackets included, as
 * group 1.
 */
namespace Mail.Helo
{
public class HeloRegex : System.Text.RegularExpressions.Regex
{
  
public HeloRegex() : base("(helo=<[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.Regex.InfiniteMatchTimeout)
{

}
/// <summary>
/// Matching for longer than matchTimeout throws RegexMatchTimeoutException.
/// </summary>
public HeloRegex(System.TimeSpan matchTimeout) : base("(helo=<[^ ]+>)", System.Text.RegularExpressions.RegexOptions.None, matchTimeout)
{

}

}
}
