/*
 * Declares a Regex subclass for a drive-and-folder path pattern; its matching runs in
 * PATH_NAMERunner11, which the factory creates.
 */
using System;
using System.Text.RegularExpressions;

namespace PATH_NAME {
    internal class PATH_NAMEFactory11 : RegexRunnerFactory {
        /// <summary>Creates an instance of a runner derived from RegexRunner.</summary>
        protected override RegexRunner CreateInstance() {
            return new PATH_NAMERunner11();
        }
    }

    public class PATH_NAME : Regex {
        public PATH_NAME() {
            // Two alternatives, the first anchored with ^, give groups 1–2 and 3–4; capsize 5 adds
            // group 0.
            pattern = "(^[\\w]:\\\\)([\\w].+\\w\\\\)|([\\w]:\\\\)([\\w].+\\w\\\\)";
            roptions = RegexOptions.None;
            // -1 ms, the value of Regex.InfiniteMatchTimeout, unless the other constructor
            // replaces it.
            internalMatchTimeout = TimeSpan.FromTicks(-10000L);
            factory = new PATH_NAMEFactory11();
            capsize = 5;
            InitializeReferences();
        }

        public PATH_NAME(TimeSpan matchTimeout) : this() {
            ValidateMatchTimeout(matchTimeout);
            internalMatchTimeout = matchTimeout;
        }
    }
}
