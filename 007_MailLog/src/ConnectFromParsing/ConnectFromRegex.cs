/*
 * Matches connect or established, then " from ", a non-empty run of non-space characters and a
 * bracketed address of 3 to 39 class characters, filling groups 0 to 4. ConnectFromRegex wires in
 * the factory, and the factory creates ConnectFromRunner. For each attempt, FindFirstChar moves to
 * a character that can open a match before Go runs a backtracking state machine. Go keeps group
 * start positions on runstack and undo records on runtrack, each topped by a code that its
 * Backtrack step uses to retry the other keyword, give back characters or undo captures.
 */
namespace ConnectFromParsing
{
    using System;
    using System.Text.RegularExpressions;

    internal class ConnectFromRunner : RegexRunner
    {
        /// <summary>
        /// Encoded set that every address character is tested against, for both the three required
        /// characters and the optional tail.
        /// </summary>
        private const string AddressClass = "\0\b\0./0;AGag";
        /// <summary>
        /// Encoded set of characters a match may start with, used only by FindFirstChar.
        /// </summary>
        private const string FirstCharClass = "\0\u0004\0cdef";

        /// <summary>
        /// States of Go's loop; Established is entered only from Backtrack, as the second choice of
        /// the keyword alternation.
        /// </summary>
        private enum Step
        {
            Start,
            Established,
            AfterKeyword,
            AfterHostName,
            AfterAddress,
            Done,
            Backtrack
        }

        /// <summary>
        /// Ordinal literal test at pos that fails at once when fewer than literal.Length characters
        /// remain before end, so no index goes past end.
        /// </summary>
        private static bool MatchesAt(string text, int pos, int end, string literal)
        {
            if (end - pos < literal.Length)
            {
                return false;
            }
            for (int i = 0; i < literal.Length; i++)
            {
                if (text[pos + i] != literal[i])
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Runs one attempt from runtextpos. Track codes: 0 marks the bottom, 1 discards a stack
        /// slot, 2 retries with established, 3 undoes a capture, and 4 and 5 give back one
        /// character of the host or address. On success, groups 3, 2, 4, 1 and 0 are captured in
        /// that order and runtextpos ends after the ]. Reaching code 0 restores the start and
        /// returns with nothing captured.
        /// </summary>
        protected override void Go()
        {
            string text = runtext;
            int textEnd = runtextend;
            int pos = runtextpos;
            int[] track = runtrack;
            int trackPos = runtrackpos;
            int[] stack = runstack;
            int stackPos = runstackpos;
            int charsChecked = 0;
            int count;
            int available;
            Step step = Step.Start;

            while (true)
            {
                switch (step)
                {
                    case Step.Start:
                        CheckTimeout();
                        // Bottom record: code 0 with the start position.
                        track[--trackPos] = pos;
                        track[--trackPos] = 0;
                        // Start positions for groups 0, 1, 2 and 3, all at the current position,
                        // popped later in reverse order.
                        for (int i = 0; i < 4; i++)
                        {
                            CheckTimeout();
                            stack[--stackPos] = pos;
                            track[--trackPos] = 1;
                        }
                        CheckTimeout();
                        // Alternation record: if anything after connect fails and the undo reaches
                        // this record, pos returns here and established is tried.
                        track[--trackPos] = pos;
                        track[--trackPos] = 2;
                        CheckTimeout();
                        if (!MatchesAt(text, pos, textEnd, "connect"))
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 7;
                        CheckTimeout();
                        step = Step.AfterKeyword;
                        break;

                    // Second alternative, reached after every record above the code 2 entry has
                    // been undone, so the starts for groups 3 and 2 are back on the stack.
                    case Step.Established:
                        CheckTimeout();
                        if (!MatchesAt(text, pos, textEnd, "established"))
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 11;
                        step = Step.AfterKeyword;
                        break;

                    case Step.AfterKeyword:
                        CheckTimeout();
                        // Both keyword groups end here: group 3 from its popped start, then group
                        // 2 from the next start, which is the same position. Code 3 records let
                        // Backtrack restore each start and remove the capture.
                        count = stack[stackPos++];
                        Capture(3, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 3;
                        CheckTimeout();
                        count = stack[stackPos++];
                        Capture(2, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 3;
                        CheckTimeout();
                        // Literal space, from, space. A failure unwinds these captures and then
                        // switches to established, or fails the attempt if established was already
                        // tried.
                        if (!MatchesAt(text, pos, textEnd, " from "))
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 6;
                        CheckTimeout();
                        // The first host character is required and lies outside the giveback loop,
                        // so the host keeps at least one character.
                        if (textEnd - pos < 1 || text[pos] == ' ')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos++;
                        CheckTimeout();
                        // Greedy loop: count starts at available + 1 and falls once per step, so
                        // available - count characters are taken; a space ends the run with pos
                        // left on it.
                        available = textEnd - pos;
                        count = available + 1;
                        while (--count > 0)
                        {
                            if (text[pos++] == ' ')
                            {
                                pos--;
                                break;
                            }
                        }
                        // Giveback record for code 4: the stored count is one less than the
                        // characters taken, and the stored position is one before pos. Example:
                        // taking 5 characters stores count 4, and Backtrack then offers hosts
                        // shortened by 1 through 5, re-pushing with count - 1 each time.
                        if (available > count)
                        {
                            track[--trackPos] = available - count - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 4;
                        }
                        step = Step.AfterHostName;
                        break;

                    case Step.AfterHostName:
                        CheckTimeout();
                        // Group 4's start is pushed before the [ test, so the brackets fall inside
                        // group 4; on failure the code 1 record drops it again.
                        stack[--stackPos] = pos;
                        track[--trackPos] = 1;
                        CheckTimeout();
                        if (pos >= textEnd || text[pos++] != '[')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        CheckTimeout();
                        // The three characters required by {3,39} are checked before the optional
                        // tail.
                        if (textEnd - pos < 3)
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 3;
                        bool leadingInClass = true;
                        for (int i = pos - 3; i < pos; i++)
                        {
                            // charsChecked runs across both address loops and every retry, and
                            // CheckTimeout runs only on every 2000th class test.
                            charsChecked++;
                            if (charsChecked % 2000 == 0)
                            {
                                CheckTimeout();
                            }
                            if (!RegexRunner.CharInClass(text[i], AddressClass))
                            {
                                leadingInClass = false;
                                break;
                            }
                        }
                        if (!leadingInClass)
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        CheckTimeout();
                        // At most 36 optional characters are taken, so the bracketed address holds
                        // 3 to 39; giveback never reaches the required three.
                        available = Math.Min(textEnd - pos, 36);
                        count = available + 1;
                        while (--count > 0)
                        {
                            char ch = text[pos++];
                            charsChecked++;
                            if (charsChecked % 2000 == 0)
                            {
                                CheckTimeout();
                            }
                            if (!RegexRunner.CharInClass(ch, AddressClass))
                            {
                                pos--;
                                break;
                            }
                        }
                        // Giveback record for the address under code 5, so retries resume at
                        // AfterAddress.
                        if (available > count)
                        {
                            track[--trackPos] = available - count - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 5;
                        }
                        step = Step.AfterAddress;
                        break;

                    case Step.AfterAddress:
                        CheckTimeout();
                        // A missing ] makes Backtrack shorten the address first, then the host,
                        // then undo the keyword captures and try established.
                        if (pos >= textEnd || text[pos++] != ']')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        CheckTimeout();
                        // Pops in reverse push order: group 4 from the [, then groups 1 and 0 from
                        // the keyword start, all ending after the ], each with a code 3 undo
                        // record.
                        count = stack[stackPos++];
                        Capture(4, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 3;
                        CheckTimeout();
                        count = stack[stackPos++];
                        Capture(1, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 3;
                        CheckTimeout();
                        count = stack[stackPos++];
                        Capture(0, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 3;
                        step = Step.Done;
                        break;

                    case Step.Done:
                        CheckTimeout();
                        // pos is after the ] on success, or the attempt's start on the code 0
                        // path.
                        runtextpos = pos;
                        return;

                    case Step.Backtrack:
                        // Positions go back to the fields before EnsureStorage, which works from
                        // them and may replace the arrays; all four locals are reloaded after it.
                        runtrackpos = trackPos;
                        runstackpos = stackPos;
                        EnsureStorage();
                        trackPos = runtrackpos;
                        stackPos = runstackpos;
                        track = runtrack;
                        stack = runstack;
                        // Pops the newest code; any extra values lie just beneath it.
                        switch (track[trackPos++])
                        {
                            case 1:
                                CheckTimeout();
                                // Drops one stack slot and keeps unwinding.
                                stackPos++;
                                break;
                            case 2:
                                CheckTimeout();
                                // Restores the position before connect. Nothing is pushed again,
                                // so a later failure past established goes on down to code 0.
                                pos = track[trackPos++];
                                step = Step.Established;
                                break;
                            case 3:
                                CheckTimeout();
                                // Restores a group start to the stack and removes the latest
                                // capture.
                                stack[--stackPos] = track[trackPos++];
                                Uncapture();
                                break;
                            case 4:
                                CheckTimeout();
                                // Retries after a host shorter by one, pushing the next shorter
                                // choice while count is above 0.
                                pos = track[trackPos++];
                                count = track[trackPos++];
                                if (count > 0)
                                {
                                    track[--trackPos] = count - 1;
                                    track[--trackPos] = pos - 1;
                                    track[--trackPos] = 4;
                                }
                                step = Step.AfterHostName;
                                break;
                            case 5:
                                CheckTimeout();
                                // Retries with an address shorter by one; once count reaches 0
                                // this is the shortest address left to try.
                                pos = track[trackPos++];
                                count = track[trackPos++];
                                if (count > 0)
                                {
                                    track[--trackPos] = count - 1;
                                    track[--trackPos] = pos - 1;
                                    track[--trackPos] = 5;
                                }
                                step = Step.AfterAddress;
                                break;
                            default:
                                // Code 0: restore the starting position and return with nothing
                                // captured.
                                CheckTimeout();
                                pos = track[trackPos++];
                                step = Step.Done;
                                break;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Moves runtextpos to the first character at or after it that is in FirstCharClass and
        /// returns true, or to the end of the text and returns false. With no text left, it returns
        /// false and leaves runtextpos unchanged. Unlike the client= search, it tests every
        /// character in turn.
        /// </summary>
        protected override bool FindFirstChar()
        {
            int pos = runtextpos;
            string text = runtext;
            int remaining = runtextend - pos;
            if (remaining > 0)
            {
                bool found = false;
                while (remaining > 0)
                {
                    remaining--;
                    if (RegexRunner.CharInClass(text[pos++], FirstCharClass))
                    {
                        // pos was advanced past the found character, so it steps back onto it.
                        pos--;
                        found = true;
                        break;
                    }
                }
                runtextpos = pos;
                return found;
            }
            return false;
        }

        protected override void InitTrackCount()
        {
            // Sets runtrackcount, which the base class uses to size runtrack and runstack.
            runtrackcount = 15;
        }
    }
    /// <summary>
    /// Creates the runners that ConnectFromRegex, which builds this factory, matches with.
    /// </summary>
    internal class ConnectFromRunnerFactory : RegexRunnerFactory
    {
        protected override RegexRunner CreateInstance() => new ConnectFromRunner();
    }
    /// <summary>
    /// Regex front end for the connect/established pattern, with matching done by
    /// ConnectFromRunner.
    /// </summary>
    public class ConnectFromRegex : Regex
    {
        public ConnectFromRegex()
        {
            // Group numbers: 0 is the whole match, 1 the outer parentheses, 2 and 3 the keyword,
            // and 4 the bracketed address.
            pattern = "(((connect|established)) from [^ ]+(\\[[a-fA-F0-9.:]{3,39}]))";
            roptions = RegexOptions.None;
            // Minus 10000 ticks is minus one millisecond, the infinite timeout, which the second
            // constructor replaces.
            internalMatchTimeout = TimeSpan.FromTicks(-10000);
            factory = new ConnectFromRunnerFactory();
            // Five capture slots for groups 0 to 4, matching the Capture calls in
            // ConnectFromRunner.
            capsize = 5;
            InitializeReferences();
        }
        public ConnectFromRegex(TimeSpan matchTimeout) : this()
        {
            // Out-of-range timeouts raise an exception here, before the default is overwritten.
            Regex.ValidateMatchTimeout(matchTimeout);
            internalMatchTimeout = matchTimeout;
        }
    }
}
