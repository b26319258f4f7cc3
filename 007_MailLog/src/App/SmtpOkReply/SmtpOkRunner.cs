/*
 * Matches a line made of "250 ", five characters from ReplyCodeClass, " <", a run of non-space
 * characters and a closing '>'. FindFirstChar finds a candidate start by skipping through the
 * text, and Go then tries the match at runtextpos as a state machine over Step, recording groups 0
 * to 2 through Capture. Go shares the base runner's stack and track arrays: the stack holds open
 * group starts, and the track holds tagged undo frames that are read back newest first when a step
 * fails. SmtpOkRunnerFactory is how a Regex obtains instances of the runner.
 */
namespace App.SmtpOkReply
{
    using System.Text.RegularExpressions;

    /// <summary>
    /// Hand-stepped matcher for the SmtpReplyRegex pattern; tag 2 gives back a token character
    /// and tag 3 undoes a capture.
    /// </summary>
    internal class SmtpOkRunner : RegexRunner
    {
        /// <summary>
        /// Encoded class [.0-9] for the five characters of the reply code.
        /// </summary>
        private const string ReplyCodeClass = "\0\u0004\0./0:";

        /// <summary>
        /// States of Go's loop; Backtrack pops the newest track frame and picks the next state from
        /// its tag.
        /// </summary>
        private enum Step
        {
            Start,
            AfterToken,
            Done,
            Backtrack
        }

        /// <summary>
        /// Ordinal check that literal occurs at pos, returning false instead of reading past end
        /// when fewer than literal.Length characters remain.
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
        /// Skip distances for searching for "250 ": the distance from each digit's last position
        /// in "250" to the space at offset 3. Other characters jump all 4.
        /// </summary>
        private static int ShiftFor(char ch)
        {
            switch (ch)
            {
                case '2':
                    return 3;
                case '5':
                    return 2;
                case '0':
                    return 1;
                // Any character not in "250", including the space that FindFirstChar handles
                // before calling, lets the probe skip the whole 4-character pattern.
                default:
                    return 4;
            }
        }

        protected override void Go()
        {
            // Works on local copies of the runner fields; Backtrack writes them back before
            // EnsureStorage may reallocate the arrays, then reloads them.
            string text = runtext;
            int textEnd = runtextend;
            int pos = runtextpos;
            int[] track = runtrack;
            int trackPos = runtrackpos;
            int[] stack = runstack;
            int stackPos = runstackpos;
            int count;
            int available;
            Step step = Step.Start;

            while (true)
            {
                switch (step)
                {
                    case Step.Start:
                        CheckTimeout();
                        // Bottom frame: the start position under tag 0, which Backtrack's default
                        // case uses to end a failed attempt.
                        track[--trackPos] = pos;
                        track[--trackPos] = 0;
                        // Three pushes, for groups 0, 1 and 2, which all start at the match start.
                        for (int i = 0; i < 3; i++)
                        {
                            CheckTimeout();
                            stack[--stackPos] = pos;
                            // Each tag-1 frame lets Backtrack drop one of these group starts from
                            // the stack.
                            track[--trackPos] = 1;
                        }
                        CheckTimeout();
                        // A mismatch here unwinds through the three tag-1 frames straight to the
                        // bottom frame.
                        if (!MatchesAt(text, pos, textEnd, "250 "))
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 4;
                        CheckTimeout();
                        // Exactly five code characters; a fixed count leaves nothing to retry.
                        if (textEnd - pos < 5)
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        bool codeInClass = true;
                        for (int i = pos; i < pos + 5; i++)
                        {
                            if (!RegexRunner.CharInClass(text[i], ReplyCodeClass))
                            {
                                codeInClass = false;
                                break;
                            }
                        }
                        if (!codeInClass)
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 5;
                        CheckTimeout();
                        // Closes group 2, the reply code; the tag-3 frame undoes it.
                        count = stack[stackPos++];
                        Capture(2, count, pos);
                        track[--trackPos] = count;
                        track[--trackPos] = 3;
                        CheckTimeout();
                        if (!MatchesAt(text, pos, textEnd, " <"))
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        pos += 2;
                        CheckTimeout();
                        // The token needs at least one non-space character.
                        if (textEnd - pos < 1 || text[pos] == ' ')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        // The first token character is taken unconditionally; the loop below then
                        // takes the rest greedily, stopping before a space, and it swallows any
                        // '>' as well.
                        pos++;
                        CheckTimeout();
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
                        // A frame is pushed only if a character beyond the first was taken; it
                        // stores how many further give-backs remain and the position after giving
                        // one back. Example: with "id> x" after " <", 'i' is taken, available is
                        // 4, the loop takes 'd' and '>' and stops at the space with count 2, so
                        // the frame holds 1 and the index of '>'.
                        if (available > count)
                        {
                            track[--trackPos] = available - count - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 2;
                        }
                        step = Step.AfterToken;
                        break;

                    case Step.AfterToken:
                        CheckTimeout();
                        // In that example the space fails this check; the tag-2 frame moves pos
                        // back onto '>', and the retry matches and consumes it.
                        if (pos >= textEnd || text[pos++] != '>')
                        {
                            step = Step.Backtrack;
                            break;
                        }
                        CheckTimeout();
                        // Closes groups 1 and 0; the tag-3 frames undo them.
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
                        // On success pos sits just after '>'; after a failed attempt the default
                        // case has restored the start position and every capture has been undone.
                        runtextpos = pos;
                        return;

                    case Step.Backtrack:
                        // Locals go back to the fields so EnsureStorage sees current positions; it
                        // may replace runtrack and runstack, hence the reload.
                        runtrackpos = trackPos;
                        runstackpos = stackPos;
                        EnsureStorage();
                        trackPos = runtrackpos;
                        stackPos = runstackpos;
                        track = runtrack;
                        stack = runstack;
                        switch (track[trackPos++])
                        {
                            case 1:
                                CheckTimeout();
                                // Drops a group start pushed in Start without touching captures.
                                stackPos++;
                                break;
                            case 2:
                                CheckTimeout();
                                pos = track[trackPos++];
                                count = track[trackPos++];
                                // At count 0 no frame is re-pushed, so the token never shrinks
                                // below its first character and the next failure falls through to
                                // older frames.
                                if (count > 0)
                                {
                                    track[--trackPos] = count - 1;
                                    track[--trackPos] = pos - 1;
                                    track[--trackPos] = 2;
                                }
                                step = Step.AfterToken;
                                break;
                            case 3:
                                CheckTimeout();
                                // Restores the group's start on the stack so an earlier retry sees
                                // the state it had before the capture.
                                stack[--stackPos] = track[trackPos++];
                                Uncapture();
                                break;
                            default:
                                CheckTimeout();
                                // Reached only through the tag-0 frame from Start: the attempt
                                // fails at its start position.
                                pos = track[trackPos++];
                                step = Step.Done;
                                break;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Probes the character three places ahead, where the space of "250 " would sit, and
        /// jumps by ShiftFor. Example: '5' at the probe jumps 2, lining it up with the '5' in "250".
        /// </summary>
        protected override bool FindFirstChar()
        {
            string text = runtext;
            int textEnd = runtextend;
            // The probe starts 3 past runtextpos; if fewer than 4 characters remain, the loop
            // never runs and false is returned.
            int pos = runtextpos + 3;
            while (pos < textEnd)
            {
                char ch = text[pos];
                if (ch != ' ')
                {
                    pos += ShiftFor(ch);
                    continue;
                }
                int start = pos - 3;
                // A space at the probe counts only if the three characters before it are exactly
                // "250".
                if (string.CompareOrdinal(text, start, "250", 0, 3) == 0)
                {
                    runtextpos = start;
                    return true;
                }
                // A space is not in "250", so no start before the next 4 places can match.
                pos += 4;
            }
            // With no candidate the position moves to the end so the caller stops scanning.
            runtextpos = runtextend;
            return false;
        }

        protected override void InitTrackCount()
        {
            // Sets the track-size hint the base runner uses when allocating runtrack.
            runtrackcount = 8;
        }
    }
    /// <summary>
    /// Factory through which a Regex creates runners of this type; each call returns a new
    /// SmtpOkRunner with its own storage fields.
    /// </summary>
    internal class SmtpOkRunnerFactory : RegexRunnerFactory
    {
        protected override RegexRunner CreateInstance() => new SmtpOkRunner();
    }
}
