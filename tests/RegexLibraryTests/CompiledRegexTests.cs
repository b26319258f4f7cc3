using System;
using System.Linq;
using System.Text.RegularExpressions;
using Xunit;

namespace RegexLibraryTests
{
    // Each rule class must give the same matches and groups as the engine given its own pattern.
    public class CompiledRegexTests
    {
        static string Dump(Regex r, string s) => string.Join(" | ", r.Matches(s).Cast<Match>().Select(m =>
            string.Join(",", m.Groups.Cast<Group>().Select(g => g.Success ? $"{g.Index}:{g.Length}:{g.Value}" : "-"))));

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
        public void SameAsOwnPattern(Type type, params string[] inputs)
        {
            var cls = (Regex)Activator.CreateInstance(type);
            var plain = new Regex(cls.ToString(), cls.Options);
            Assert.Contains(inputs, s => plain.IsMatch(s));
            foreach (var s in inputs)
                Assert.Equal(Dump(plain, s), Dump(cls, s));
        }
    }
}
