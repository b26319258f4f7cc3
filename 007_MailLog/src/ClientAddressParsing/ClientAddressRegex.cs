/*
 * Sets up a Regex for client= followed by a space-free host and a bracketed address, with
 * ClientAddressRunner doing the matching through its factory.
 */
using System;
using System.Text.RegularExpressions;

namespace ClientAddressParsing
{
    public class ClientAddressRegex : Regex
    {
        public ClientAddressRegex()
        {
            // Group 2 is the bracketed address; {3,39} counts its characters without the brackets.
            pattern = "(client=[^ ]+(\\[[a-fA-F0-9.:]{3,39}]))";
            roptions = RegexOptions.None;
            // Minus 10000 ticks is minus one millisecond, the infinite timeout, which the second
            // constructor replaces.
            internalMatchTimeout = TimeSpan.FromTicks(-10000);
            factory = new ClientAddressRunnerFactory();
            // Three capture slots for groups 0 to 2, matching the Capture calls in
            // ClientAddressRunner.
            capsize = 3;
            InitializeReferences();
        }
        public ClientAddressRegex(TimeSpan matchTimeout) : this()
        {
            Regex.ValidateMatchTimeout(matchTimeout);
            internalMatchTimeout = matchTimeout;
        }
    }
}
