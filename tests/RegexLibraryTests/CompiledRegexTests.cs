/*
 * Checks the regex classes against the .NET engine. SameAsOwnPattern builds a plain Regex from
 * each class's own pattern and options, then requires identical listings of matches and groups for
 * every input. OrdinaryLineGroup checks one group's text on realistic log lines and paths. Both
 * tests create the classes through Activator, so each listed type needs a public parameterless
 * constructor.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using Xunit;

namespace RegexLibraryTests
{
    // Each rule class must give the same matches and groups as the engine given its own pattern.
    public class CompiledRegexTests
    {
        /// <summary>
        /// Writes each match as its groups joined by commas, each as index:length:value or '-' when
        /// the group did not take part, with matches separated by " | ". No match gives an empty
        /// string, so any difference in position, span or unused groups makes the strings unequal.
        /// </summary>
        static string Dump(Regex r, string s) => string.Join(" | ", r.Matches(s).Cast<Match>().Select(m =>
            string.Join(",", m.Groups.Cast<Group>().Select(g => g.Success ? $"{g.Index}:{g.Length}:{g.Value}" : "-"))));

        /// <summary>
        /// Each row is a type followed by inputs. Several rows add near misses such as newlines,
        /// empty text or text before a path; PATH_NAME gets paths at the start, after a space and
        /// after a newline, so both alternatives are compared.
        /// </summary>
        [Theory]
        [InlineData(typeof(IPINTERN_1.IPINTERN_1), "at 10.10.10.10, 10a10b10c10 ", "10.10.10.1", "110.10.10.101", "10\n10.10.10")]
        [InlineData(typeof(IPINTERN_2.IPINTERN_2), "10.10.10.11 10.10.10.110.10.10.11", "10.10.10.1", "10.10.10.12")]
        [InlineData(typeof(IPINTERN_3.IPINTERN_3), "10.10.10.12 10x10x10x12", "10.10.10.1", "10.10.10.11")]
        [InlineData(typeof(IPEXTERN.IPEXTERN), "ip=100.100.100.100100.100.100.100", "100.100.100.10", "1100.100.100.1000", "100\n100.100.100")]
        [InlineData(typeof(CUSTOMER_NAME.CUSTOMER_NAME), "Google googled GOOGLE", "xgoogle google_ (gOOgle)", "googl")]
        [InlineData(typeof(CUSTOMER_SHORT.CUSTOMER_SHORT), " google google ", "\tGoogle\n", "google ", " googlex ", " google")]
        [InlineData(typeof(CATEGORY_LIST.CATEGORY_LIST), "list/category/123", "list/category/123\n", "list/category/\u0663", "list/category/12a", " list/category/1", "list/category/")]
        [InlineData(typeof(USER_NAME_REAL.USER_NAME_REAL), "[pp123456] [[ppp123456123456]", "pp123456]", "\"\"pp123456\"", "x[pp12345]", "\"pp123456", "[pp123456123")]
        [InlineData(typeof(CLASS_NAME.CLASS_NAME), "com.amazonaws.http. org/apache/ee/", "java.util.concurrent.x", "com.lang.services", "java.util.concurrent")]
        [InlineData(typeof(DI_FILE_NAME2.DI_FILE_NAME2), "a*.log b[1]**.LOG", "file*.Log", "x*.lo", "*.log", "a.b_c-d*.logx")]
        [InlineData(typeof(PATH_NAME.PATH_NAME), @"C:\dir\ ", "x", "", @" C:\dir\", "\n C:\\dir\\", @"copy C:\a\b\ to D:\c\", @"C:\Users\me\")]
        [InlineData(typeof(App.SmtpOkReply.SmtpReplyRegex), "postfix/smtp[9]: 250 2.1.5 <user@example.com> ok", "250 2.0.0 <a>b> c>", "250 2.0 <a>", "2250 250 1.2.3 <x> 250 1.2.34 <y> 250 0.0.0 <z>", "250 2.0.0 <>", "250 2.0.0 < a>", "250 2.0.0 <a", "25")]
        [InlineData(typeof(ClientAddressParsing.ClientAddressRegex), "client=mail.example.com[192.168.10.20] client=x[::1]", "client=unknown[1.2.3.4", "client= [1.2.3]")]
        [InlineData(typeof(ConnectFromParsing.ConnectFromRegex), "established from h[::1] connect from mx[10.0.0.1]", "connect from x[1.2", "connect  from x[1.2.3]")]
        [InlineData(typeof(NameServiceErrors.NameServiceErrorRegex), "Name service error for name=mx.example.com type=A")]
        [InlineData(typeof(MailBounces.BouncedHostRegex), @"status=bounced (host mx said) status=bounced \host x\")]
        [InlineData(typeof(MessageId.MessageIdRegex), "Message-ID: <a@b> x <c@d>")]
        [InlineData(typeof(OpenDmarc.OpenDmarcRegex), "opendmarc[12]: ABC123: example.com pass")]
        [InlineData(typeof(ArrowAddress.ArrowAddressRegex), "<a@b> -> <c@d>")]
        [InlineData(typeof(MailRejectLog.MailRejectRegex), @"NOQUEUE: reject: RCPT from x[[\]:25: 554 5.7.1 <x@y.z>: Relay denied")]
        [InlineData(typeof(MessageIdUppercase.MessageIdColonRegex), "Message-ID: <a@b.c>")]
        [InlineData(typeof(MessageIdLowercase.MessageIdEqualsRegex), "message-id=<a@b.c>")]
        [InlineData(typeof(App.Matching.RecordPatternRegex), "2023 - Mail abc def")]
        [InlineData(typeof(MailLog.Recipient.RecipientRegex), "to=<a@b>")]
        [InlineData(typeof(MailLog.Sender.SenderRegex), "from=<a@b>")]
        [InlineData(typeof(MailLog.User.UserRegex), "user=<a>")]
        [InlineData(typeof(Mail.Relay.RelayRegex), "relay=mx[1.2.3.4]:25")]
        [InlineData(typeof(Mail.Helo.HeloRegex), "helo=<mx>")]
        public void SameAsOwnPattern(Type type, params string[] inputs)
        {
            // The parameterless constructor is used, so the class's default timeout and options
            // are what get compared.
            var cls = (Regex)Activator.CreateInstance(type);
            // ToString returns the pattern the class set, so here the engine builds its own
            // matcher from the same pattern and options.
            var plain = new Regex(cls.ToString(), cls.Options);
            // At least one input must match, so a row cannot pass on nothing but empty dumps.
            Assert.Contains(inputs, s => plain.IsMatch(s));
            // The plain engine's dump is the expected value.
            foreach (var s in inputs)
                Assert.Equal(Dump(plain, s), Dump(cls, s));
        }

        // Ordinary log lines and paths give the expected group.
        [Theory]
        [InlineData(typeof(ClientAddressParsing.ClientAddressRegex), "postfix/smtpd[123]: 4F1A2B3C: client=mail.example.com[192.168.10.20]", 2, "[192.168.10.20]")]
        [InlineData(typeof(ClientAddressParsing.ClientAddressRegex), "postfix/smtpd[123]: 4F1A2B3C: client=localhost[::1]", 2, "[::1]")]
        [InlineData(typeof(ConnectFromParsing.ConnectFromRegex), "postfix/smtpd[123]: connect from mail.example.com[192.168.10.20]", 4, "[192.168.10.20]")]
        [InlineData(typeof(MailBounces.BouncedHostRegex), "postfix/smtp[456]: 4F1A2B3C: to=<user@example.org>, relay=mx.example.org[203.0.113.5]:25, dsn=5.1.1, status=bounced (host mx.example.org[203.0.113.5] said: 550 5.1.1 User unknown (in reply to RCPT TO command))", 0, "status=bounced (host mx.example.org[203.0.113.5]")]
        [InlineData(typeof(MailRejectLog.MailRejectRegex), "postfix/smtpd[123]: NOQUEUE: reject: RCPT from unknown[192.0.2.10]:51234: 554 5.7.1 <x@example.org>: Relay access denied; from=<a@example.com> to=<x@example.org> proto=ESMTP", 2, "[192.0.2.10]:51234: 554 5.7.1")]
        [InlineData(typeof(PATH_NAME.PATH_NAME), @"C:\Users\me\", 0, @"C:\Users\me\")]
        [InlineData(typeof(PATH_NAME.PATH_NAME), @"folder=D:\Logs\2023\", 0, @"D:\Logs\2023\")]
        public void OrdinaryLineGroup(Type type, string input, int group, string expected)
        {
            // Built through the parameterless constructor, as in SameAsOwnPattern.
            var cls = (Regex)Activator.CreateInstance(type);
            // With no match, Match returns an empty match whose groups have an empty Value, so a
            // failed match shows as an empty actual string.
            Assert.Equal(expected, cls.Match(input).Groups[group].Value);
        }
    }
}
