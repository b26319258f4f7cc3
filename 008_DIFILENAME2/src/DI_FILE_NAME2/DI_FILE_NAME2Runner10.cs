/*
 * Runs a backtracking match for a file-name shape: one or more NameClass characters, one or more
 * '*', a '.', then either "log" or "LOG", with group 1 covering the same text as group 0.
 * FindFirstChar moves the start to a NameClass character. Go then walks a Step state machine: it
 * pushes capture starts onto the stack array and undo codes onto the track array, and jumps to
 * Backtrack whenever a test fails. Backtrack pops codes to give characters back, switch to the
 * uppercase extension or undo captures, until the code-0 entry ends the attempt.
 */
using System.Text.RegularExpressions;

namespace DI_FILE_NAME2 {
    internal class DI_FILE_NAME2Runner10 : RegexRunner {

        /// <summary>
        /// Class string passed to CharInClass for the first name character, for the greedy run
        /// after it, and in FindFirstChar.
        /// </summary>
        private const string NameClass = "\0\f\0-/0:A\\]^_`a{";

        /// <summary>
        /// Each case sets step and breaks back to the switch, so control moves by jumps; Backtrack
        /// is the shared failure target.
        /// </summary>
        private enum Step {
            Start,
            Stars,
            Dot,
            UpperExtension,
            Captures,
            Done,
            Backtrack
        }

        /// <summary>
        /// Works on local copies of the runner fields. The index fields are written back before
        /// EnsureStorage, and runtextpos is written back at Done.
        /// </summary>
        protected override void Go() {
            string text = this.runtext;
            int textEnd = this.runtextend;
            int pos = this.runtextpos;
            int[] track = this.runtrack;
            int trackPos = this.runtrackpos;
            int[] stack = this.runstack;
            int stackPos = this.runstackpos;
            // Lets CheckTimeout run once per 2000 name characters inside the greedy loop instead
            // of on every character.
            int charsChecked = 0;
            int remaining;
            int available;
            int capnum;
            Step step = Step.Start;

            while (true) {
                switch (step) {
                case Step.Start:
                    CheckTimeout();
                    // The code-0 entry with the start position is the floor of this attempt's
                    // track, and reaching it means every retry failed.
                    track[--trackPos] = pos;
                    track[--trackPos] = 0;
                    CheckTimeout();
                    // Group 0's start, paired with a code-1 entry that drops it again if
                    // backtracking passes this point.
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    // Group 1's start is pushed last, so Captures pops it first; both hold the
                    // attempt's start, so the two groups span the same text.
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    // At least one name character is required.
                    if (1 > textEnd - pos) {
                        step = Step.Backtrack;
                        break;
                    }
                    pos++;
                    charsChecked++;
                    if (charsChecked % 2000 == 0) {
                        CheckTimeout();
                    }
                    if (!CharInClass(text[pos - 1], NameClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    // remaining starts one above available because the loop pre-decrements, so
                    // afterwards available - remaining is the count taken. For example, with 5
                    // left and a mismatch on the third, remaining ends at 3, so two were taken.
                    remaining = (available = textEnd - pos) + 1;
                    while (--remaining > 0) {
                        char ch = text[pos++];
                        charsChecked++;
                        if (charsChecked % 2000 == 0) {
                            CheckTimeout();
                        }
                        if (!CharInClass(ch, NameClass)) {
                            // Puts back the character that failed the class test.
                            pos--;
                            break;
                        }
                    }
                    // An entry is pushed only if extra characters were taken. It stores the count
                    // minus one and the end minus one, because the first retry already gives back
                    // one character.
                    if (available > remaining) {
                        track[--trackPos] = available - remaining - 1;
                        track[--trackPos] = pos - 1;
                        track[--trackPos] = 2;
                    }
                    step = Step.Stars;
                    break;

                // Needs at least one '*'. The loop then takes the rest greedily and records a
                // code-3 entry the same way the name run records code 2.
                case Step.Stars:
                    CheckTimeout();
                    if (1 > textEnd - pos || text[pos++] != '*') {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    remaining = (available = textEnd - pos) + 1;
                    while (--remaining > 0) {
                        if (text[pos++] != '*') {
                            pos--;
                            break;
                        }
                    }
                    if (available > remaining) {
                        track[--trackPos] = available - remaining - 1;
                        track[--trackPos] = pos - 1;
                        track[--trackPos] = 3;
                    }
                    step = Step.Dot;
                    break;

                case Step.Dot:
                    CheckTimeout();
                    if (pos >= textEnd || text[pos++] != '.') {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    // Position after the dot, saved under code 4, so that a later failure resumes
                    // at UpperExtension from this same point.
                    track[--trackPos] = pos;
                    track[--trackPos] = 4;
                    CheckTimeout();
                    // The length test comes first so the three indexed reads stay inside the text.
                    if (3 > textEnd - pos || text[pos] != 'l' || text[pos + 1] != 'o' || text[pos + 2] != 'g') {
                        step = Step.Backtrack;
                        break;
                    }
                    pos += 3;
                    CheckTimeout();
                    step = Step.Captures;
                    break;

                // Reached only from code 4 and pushes nothing, so a failure here falls to older
                // entries and retries with fewer asterisks or name characters.
                case Step.UpperExtension:
                    CheckTimeout();
                    if (3 > textEnd - pos || text[pos] != 'L' || text[pos + 1] != 'O' || text[pos + 2] != 'G') {
                        step = Step.Backtrack;
                        break;
                    }
                    pos += 3;
                    step = Step.Captures;
                    break;

                // Closes group 1 and then group 0 at pos. Each capture saves its start under code
                // 5 so Backtrack can reopen it.
                case Step.Captures:
                    CheckTimeout();
                    capnum = stack[stackPos++];
                    Capture(1, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 5;
                    CheckTimeout();
                    capnum = stack[stackPos++];
                    Capture(0, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 5;
                    step = Step.Done;
                    break;

                // Reached after a full match, and also from the code-0 entry with pos at the
                // attempt's start and no group 0 capture.
                case Step.Done:
                    CheckTimeout();
                    this.runtextpos = pos;
                    return;

                case Step.Backtrack:
                    // EnsureStorage may replace the arrays, so the indexes are saved first and the
                    // arrays and indexes are reloaded afterwards.
                    this.runtrackpos = trackPos;
                    this.runstackpos = stackPos;
                    EnsureStorage();
                    trackPos = this.runtrackpos;
                    stackPos = this.runstackpos;
                    track = this.runtrack;
                    stack = this.runstack;
                    // Codes 1 and 5 leave step as Backtrack, so popping continues. Codes 2 and 3
                    // give back one more character, code 4 tries uppercase, and any other code
                    // ends the attempt.
                    switch (track[trackPos++]) {
                    case 1:
                        CheckTimeout();
                        stackPos++;
                        break;
                    case 2:
                        CheckTimeout();
                        // The values were pushed count, position, code, so the position comes off
                        // before the count.
                        pos = track[trackPos++];
                        remaining = track[trackPos++];
                        // Re-pushes the entry one step shorter. A stored count of 2 allows this
                        // retry and two more, each one position earlier.
                        if (remaining > 0) {
                            track[--trackPos] = remaining - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 2;
                        }
                        step = Step.Stars;
                        break;
                    case 3:
                        CheckTimeout();
                        pos = track[trackPos++];
                        remaining = track[trackPos++];
                        if (remaining > 0) {
                            track[--trackPos] = remaining - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 3;
                        }
                        step = Step.Dot;
                        break;
                    case 4:
                        CheckTimeout();
                        pos = track[trackPos++];
                        step = Step.UpperExtension;
                        break;
                    case 5:
                        CheckTimeout();
                        // Returns the start to the stack, as it was before the capture, then
                        // removes the last capture.
                        stack[--stackPos] = track[trackPos++];
                        Uncapture();
                        break;
                    default:
                        CheckTimeout();
                        // Code 0: restores the start and leaves through Done without a capture.
                        pos = track[trackPos++];
                        step = Step.Done;
                        break;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Scans from runtextpos for the first NameClass character and leaves runtextpos on it. If
        /// there is none, runtextpos ends at runtextend; an empty remainder returns false without
        /// moving it.
        /// </summary>
        protected override bool FindFirstChar() {
            int pos = runtextpos;
            string text = runtext;
            int remaining = runtextend - pos;
            if (remaining > 0) {
                bool found = false;
                while (true) {
                    remaining--;
                    if (CharInClass(text[pos++], NameClass)) {
                        found = true;
                        break;
                    }
                    if (remaining <= 0) {
                        break;
                    }
                }
                if (found) {
                    // The read post-incremented past the found character, so this steps back onto
                    // it.
                    pos--;
                }
                runtextpos = pos;
                return found;
            }
            return false;
        }

        /// <summary>
        /// Sets runtrackcount, which the RegexRunner base uses when sizing its backtracking arrays.
        /// </summary>
        protected override void InitTrackCount() {
            runtrackcount = 9;
        }
    }
}
