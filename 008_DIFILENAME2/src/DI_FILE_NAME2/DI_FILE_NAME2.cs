/*
 * Defines a prebuilt regex matching names of letters, digits, dots, underscores, brackets or
 * hyphens, then one or more asterisks, then ".log" or ".LOG"; its factory supplies the matching
 * runner.
 */
using System;
using System.Text.RegularExpressions;

namespace DI_FILE_NAME2 {
    internal class DI_FILE_NAME2Factory10 : RegexRunnerFactory {
        /// <summary>Creates an instance of a runner derived from RegexRunner.</summary>
        protected override RegexRunner CreateInstance() {
            return new DI_FILE_NAME2Runner10();
        }
    }

    public class DI_FILE_NAME2 : Regex {
        public DI_FILE_NAME2() {
            pattern = "([A-Za-z0-9\\._\\[\\]-]+\\*+\\.(?:log|LOG))";
            roptions = RegexOptions.None;
            // Minus one millisecond, meaning matches never time out.
            internalMatchTimeout = TimeSpan.FromTicks(-10000L);
            factory = new DI_FILE_NAME2Factory10();
            // Two slots: the whole match plus the single capture group.
            capsize = 2;
            InitializeReferences();
        }

        public DI_FILE_NAME2(TimeSpan matchTimeout) : this() {
            ValidateMatchTimeout(matchTimeout);
            internalMatchTimeout = matchTimeout;
        }
    }
}
