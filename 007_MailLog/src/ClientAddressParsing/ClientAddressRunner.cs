/*
 * Matches client= followed by a non-empty run of non-space characters and a bracketed address of 3
 * to 39 class characters, recording groups 0, 1 and 2. FindFirstChar first jumps to a candidate
 * client= using a skip table, then Go runs a backtracking state machine from there. Go keeps group
 * start positions on runstack and undo records on runtrack, each record topped by a code that the
 * Backtrack step pops to restore positions, retry shorter greedy runs or undo captures. The
 * factory at the end creates these runners for ClientAddressRegex.
 */
namespace ClientAddressParsing
{
    using System;
    using System.Text.RegularExpressions;

    internal class ClientAddressRunner : RegexRunner
    {
        /// <summary>
        /// Encoded character set that every address character is tested against with CharInClass,
        /// both for the three required characters and for the optional tail.
        /// </summary>
        private const string AddressClass = "\0\b\0./0;AGag";

        /// <summary>
        /// States of the loop in Go; any failed check jumps to Backtrack, which pops the newest
        /// track code and picks the state to resume.
        /// </summary>
        private enum Step
        {
            Start,
            AfterHostName,
            AfterAddress,
            Done,
            Backtrack
        }

        /// <summary>
        /// Ordinal comparison of literal against text at pos; it returns false first when fewer
        /// than literal.Length characters remain before end, so no index passes end. For example,
        /// end - pos = 5 with client= (length 7) fails at once.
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
        /// Skip distance for FindFirstChar, which tests the character where the = of client= would
        /// fall. A letter of client at index k moves the window 6 - k so that letter lines up with
        /// its place in the word (c gives 6, t gives 1). Any other character gives 7, moving the
        /// whole seven-character window past it.
        /// </summary>
        private static int ShiftFor(char ch)
        {
            switch (ch)
            {
                case 'c':
                    return 6;
                case 'l':
                    return 5;
                case 'i':
                    return 4;
                case 'e':
                    return 3;
                case 'n':
                    return 2;
                case 't':
                    return 1;
                default:
                    return 7;
            }
        }

        /// <summary>
        /// Runs one match attempt from runtextpos. Every undo record on track ends with a code: 0
        /// marks the bottom, 1 discards a stack slot, 2 and 3 give back one character from the host
        /// or address loop, and 4 undoes a capture. A successful pass leaves groups 2, 1 and 0
        /// captured and runtextpos after the closing bracket. Reaching code 0 restores the start
        /// position and returns with no capture made.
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
                        // Bottom record: the position plus code 0, reached only after every later
                        // record is undone.
                        track[--trackPos] = pos;
                        track[--trackPos] = 0;
                        CheckTimeout();
                        // Start positions for groups 0 and 1, both the current position;
                        // AfterAddress pops them after group 2's start.
                        stack[--stackPos] = pos;
                        track[--trackPos] = 1;
                        CheckTimeout();
                        stack[--stackPos] = pos;
                        track[--trackPos] = 1;
                        CheckTimeout();
                        // A failed literal goes to Backtrack, which unwinds the two code 1 records
                        // and then reaches code 0.
                        if (!MatchesAt(text, pos, textEnd, "client="))
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 7;
                        CheckTimeout();
                        // The first character of [^ ]+ is required and lies outside the giveback
                        // loop, so the host part always keeps at least one character.
                        if (textEnd - pos < 1 || text[pos] == ' ')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos++;
                        CheckTimeout();
                        // Greedy loop over the rest: count starts at available + 1 and drops once
                        // per step, so when the loop stops, available - count characters have been
                        // taken. Hitting a space steps pos back onto it.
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
                        // Records a giveback only when at least one character was taken. The
                        // stored count is one less than the characters taken, and the stored
                        // position is one before pos. Example: with "ab c" left, available is 4
                        // and the loop ends at count 2 after taking 2, so (1, pos - 1) is stored
                        // and two shorter retries follow.
                        if (available > count)
                        {
                            track[--trackPos] = available - count - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 2;
                        }
                        step = Step.AfterHostName;
                        break;

                    case Step.AfterHostName:
                        CheckTimeout();
                        // Group 2's start is pushed before the [ check, so the bracket itself
                        // falls inside group 2.
                        stack[--stackPos] = pos;
                        track[--trackPos] = 1;
                        CheckTimeout();
                        if (pos >= textEnd || text[pos++] != '[')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        CheckTimeout();
                        // The three characters required by {3,39} are checked in place before the
                        // optional part.
                        if (textEnd - pos < 3)
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 3;
                        bool leadingInClass = true;
                        for (int i = pos - 3; i < pos; i++)
                        {
                            charsChecked++;
                            // CheckTimeout runs only on every 2000th class test instead of once
                            // per character.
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
                        // The optional part takes at most 36 more characters, so the address
                        // inside the brackets is 3 to 39 long; backtracking never retreats into
                        // the first three.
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
                        // Same giveback record as the host loop, under code 3, so retries resume
                        // at AfterAddress.
                        if (available > count)
                        {
                            track[--trackPos] = available - count - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 3;
                        }
                        step = Step.AfterAddress;
                        break;

                    case Step.AfterAddress:
                        CheckTimeout();
                        // A ] is required right after the address. If it is missing, Backtrack
                        // first shortens the address, then the host, one character per retry.
                        if (pos >= textEnd || text[pos++] != ']')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        CheckTimeout();
                        // Pops starts in reverse push order: group 2 from the [ position, then
                        // groups 1 and 0 from the client= position, all ending after the ]. Each
                        // capture gets a code 4 record holding its start so Backtrack can restore
                        // it.
                        count = stack[stackPos++];
                        Capture(2, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 4;
                        CheckTimeout();
                        count = stack[stackPos++];
                        Capture(1, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 4;
                        CheckTimeout();
                        count = stack[stackPos++];
                        Capture(0, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 4;
                        step = Step.Done;
                        break;

                    case Step.Done:
                        CheckTimeout();
                        // On success pos is just past the closing bracket; on the code 0 path it
                        // is the attempt's starting position.
                        runtextpos = pos;
                        return;

                    case Step.Backtrack:
                        // Local positions are written back before EnsureStorage, which works from
                        // the fields and may replace the arrays, so all four locals are reloaded
                        // after it.
                        runtrackpos = trackPos;
                        runstackpos = stackPos;
                        EnsureStorage();
                        trackPos = runtrackpos;
                        stackPos = runstackpos;
                        track = runtrack;
                        stack = runstack;
                        // Pops the newest code; its extra values sit just beneath it.
                        switch (track[trackPos++])
                        {
                            case 1:
                                CheckTimeout();
                                // Discards a start position pushed on the stack without moving
                                // pos, so unwinding carries on.
                                stackPos++;
                                break;
                            case 2:
                                CheckTimeout();
                                // Resumes after a host that is one character shorter, and pushes a
                                // record for the next shorter length while count is still above 0.
                                pos = track[trackPos++];
                                count = track[trackPos++];
                                if (count > 0)
                                {
                                    track[--trackPos] = count - 1;
                                    track[--trackPos] = pos - 1;
                                    track[--trackPos] = 2;
                                }
                                step = Step.AfterHostName;
                                break;
                            case 3:
                                CheckTimeout();
                                pos = track[trackPos++];
                                count = track[trackPos++];
                                if (count > 0)
                                {
                                    track[--trackPos] = count - 1;
                                    track[--trackPos] = pos - 1;
                                    track[--trackPos] = 3;
                                }
                                step = Step.AfterAddress;
                                break;
                            case 4:
                                CheckTimeout();
                                // Puts the group start back on the stack and removes the latest
                                // capture, reversing one Capture call from AfterAddress.
                                stack[--stackPos] = track[trackPos++];
                                Uncapture();
                                break;
                            default:
                                // Code 0 bottom record: restore the starting position and finish
                                // with nothing captured.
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
        /// Finds the next place a match can begin. It sets runtextpos to the c of a client= and
        /// returns true, or to the end of the text and returns false. Example: scanning "x client="
        /// from 0 starts at index 6, the n, shifts 2 to the = at 8, and finds client at 2.
        /// </summary>
        protected override bool FindFirstChar()
        {
            string text = runtext;
            int textEnd = runtextend;
            // pos is where the = would be for a match starting at runtextpos; because pos only
            // grows, start never falls before runtextpos.
            int pos = runtextpos + 6;
            while (pos < textEnd)
            {
                char ch = text[pos];
                if (ch != '=')
                {
                    pos += ShiftFor(ch);
                    continue;
                }
                int start = pos - 6;
                // Only the six letters before the = are compared, since the = itself was already
                // seen.
                if (string.CompareOrdinal(text, start, "client", 0, 6) == 0)
                {
                    runtextpos = start;
                    return true;
                }
                pos += 1;
            }
            // No candidate remains, so the reported position is the end of the text.
            runtextpos = runtextend;
            return false;
        }

        protected override void InitTrackCount()
        {
            // Sets runtrackcount, which the base class uses to size runtrack and runstack.
            runtrackcount = 9;
        }
    }
    /// <summary>
    /// Creates the runners that ClientAddressRegex matches with, as wired in that class's
    /// constructor.
    /// </summary>
    internal class ClientAddressRunnerFactory : RegexRunnerFactory
    {
        protected override RegexRunner CreateInstance() => new ClientAddressRunner();
    }
}
