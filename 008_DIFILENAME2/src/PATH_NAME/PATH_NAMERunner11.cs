/*
 * Matches a drive part (a WordClass character, ':' and '\') followed by a folder part (a WordClass
 * character, one or more non-newline characters, a WordClass character and '\'). One Step machine
 * walks both alternatives of the pattern. Start tries the first alternative, which must begin at
 * runtextbeg, and leaves a code-2 entry that sends Backtrack to SecondAlternative at the same
 * position. Capture starts sit on the stack array and undo codes on the track array. Backtrack
 * pops codes to give back characters of the greedy run or undo captures until code 0 ends the
 * attempt.
 */
using System.Text.RegularExpressions;

namespace PATH_NAME {
    internal class PATH_NAMERunner11 : RegexRunner {

        /// <summary>
        /// Class string for the drive letter, for the first and last character of each folder part,
        /// and for FindFirstChar.
        /// </summary>
        private const string WordClass = "\0\0\n\0\u0002\u0004\u0005\u0003\u0001\u0006\t\u0013\0";

        /// <summary>
        /// The two DirectoryEnd states are where each alternative resumes after its greedy run
        /// gives back a character.
        /// </summary>
        private enum Step {
            Start,
            FirstDirectoryEnd,
            SecondAlternative,
            SecondDirectoryEnd,
            WholeCapture,
            Done,
            Backtrack
        }

        /// <summary>
        /// Fields are kept in locals. Indexes are written back before EnsureStorage, and runtextpos
        /// is written back at Done.
        /// </summary>
        protected override void Go() {
            string text = this.runtext;
            int textBeg = this.runtextbeg;
            int textEnd = this.runtextend;
            int pos = this.runtextpos;
            int[] track = this.runtrack;
            int trackPos = this.runtrackpos;
            int[] stack = this.runstack;
            int stackPos = this.runstackpos;
            int remaining;
            int available;
            int capnum;
            Step step = Step.Start;

            while (true) {
                switch (step) {
                case Step.Start:
                    CheckTimeout();
                    // The code-0 entry with the start position is the floor of this attempt's
                    // track.
                    track[--trackPos] = pos;
                    track[--trackPos] = 0;
                    CheckTimeout();
                    // Group 0's start, dropped by its code-1 entry if backtracking reaches it.
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    // Alternation point: once the first alternative's later entries are undone,
                    // this restores pos and moves to SecondAlternative.
                    track[--trackPos] = pos;
                    track[--trackPos] = 2;
                    CheckTimeout();
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    // The ^ anchor with no Multiline option holds only at runtextbeg, so from any
                    // later start only the second alternative can match.
                    if (pos > textBeg) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    if (pos >= textEnd || !CharInClass(text[pos++], WordClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    // Two characters are read here, so the length test must come first.
                    if (2 > textEnd - pos || text[pos] != ':' || text[pos + 1] != '\\') {
                        step = Step.Backtrack;
                        break;
                    }
                    pos += 2;
                    CheckTimeout();
                    // Closes group 1 over the drive part, for example "C:\" from index 0 to 3, and
                    // saves its start under code 3.
                    capnum = stack[stackPos++];
                    Capture(1, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 3;
                    CheckTimeout();
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    if (pos >= textEnd || !CharInClass(text[pos++], WordClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    // First character of the .+ run, which may be anything but '\n'.
                    if (1 > textEnd - pos || text[pos++] == '\n') {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    // The greedy rest of the run takes characters up to a newline or the text end;
                    // available - remaining is the count taken.
                    remaining = (available = textEnd - pos) + 1;
                    while (--remaining > 0) {
                        if (text[pos++] == '\n') {
                            pos--;
                            break;
                        }
                    }
                    // Code-4 entry with the count minus one and the end minus one. For
                    // C:\Users\me\ the run stops at the text end. The end test fails there and on
                    // the final '\', then succeeds once two characters are given back, on "e\".
                    if (available > remaining) {
                        track[--trackPos] = available - remaining - 1;
                        track[--trackPos] = pos - 1;
                        track[--trackPos] = 4;
                    }
                    step = Step.FirstDirectoryEnd;
                    break;

                // On failure, Backtrack pops code 4 and retries here one character earlier.
                case Step.FirstDirectoryEnd:
                    CheckTimeout();
                    if (pos >= textEnd || !CharInClass(text[pos++], WordClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    if (pos >= textEnd || text[pos++] != '\\') {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    capnum = stack[stackPos++];
                    // Closes group 2, then joins the whole-match step shared with the second
                    // alternative.
                    Capture(2, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 3;
                    CheckTimeout();
                    step = Step.WholeCapture;
                    break;

                // Entered only through code 2, with pos back at the start. Runs the same steps
                // without the anchor, filling groups 3 and 4 and using code 5 for its run.
                case Step.SecondAlternative:
                    CheckTimeout();
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    if (pos >= textEnd || !CharInClass(text[pos++], WordClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    if (2 > textEnd - pos || text[pos] != ':' || text[pos + 1] != '\\') {
                        step = Step.Backtrack;
                        break;
                    }
                    pos += 2;
                    CheckTimeout();
                    capnum = stack[stackPos++];
                    Capture(3, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 3;
                    CheckTimeout();
                    stack[--stackPos] = pos;
                    track[--trackPos] = 1;
                    CheckTimeout();
                    if (pos >= textEnd || !CharInClass(text[pos++], WordClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    if (1 > textEnd - pos || text[pos++] == '\n') {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    remaining = (available = textEnd - pos) + 1;
                    while (--remaining > 0) {
                        if (text[pos++] == '\n') {
                            pos--;
                            break;
                        }
                    }
                    if (available > remaining) {
                        track[--trackPos] = available - remaining - 1;
                        track[--trackPos] = pos - 1;
                        track[--trackPos] = 5;
                    }
                    step = Step.SecondDirectoryEnd;
                    break;

                case Step.SecondDirectoryEnd:
                    CheckTimeout();
                    if (pos >= textEnd || !CharInClass(text[pos++], WordClass)) {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    if (pos >= textEnd || text[pos++] != '\\') {
                        step = Step.Backtrack;
                        break;
                    }
                    CheckTimeout();
                    capnum = stack[stackPos++];
                    Capture(4, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 3;
                    step = Step.WholeCapture;
                    break;

                // Group 0's start from Start is now on top, because each alternative has popped
                // its own starts.
                case Step.WholeCapture:
                    CheckTimeout();
                    capnum = stack[stackPos++];
                    Capture(0, capnum, pos);
                    track[--trackPos] = capnum;
                    track[--trackPos] = 3;
                    step = Step.Done;
                    break;

                // Also reached from code 0, with pos at the start and no group 0 capture.
                case Step.Done:
                    CheckTimeout();
                    this.runtextpos = pos;
                    return;

                case Step.Backtrack:
                    // EnsureStorage may replace the arrays, so the indexes are saved first and
                    // everything is reloaded afterwards.
                    this.runtrackpos = trackPos;
                    this.runstackpos = stackPos;
                    EnsureStorage();
                    trackPos = this.runtrackpos;
                    stackPos = this.runstackpos;
                    track = this.runtrack;
                    stack = this.runstack;
                    // Code 1 drops a start, 2 switches alternatives, 3 reopens a capture, and 4
                    // and 5 give back a character of each alternative's run. Codes 1 and 3 keep
                    // popping.
                    switch (track[trackPos++]) {
                    case 1:
                        CheckTimeout();
                        stackPos++;
                        break;
                    case 2:
                        CheckTimeout();
                        pos = track[trackPos++];
                        step = Step.SecondAlternative;
                        break;
                    case 3:
                        CheckTimeout();
                        stack[--stackPos] = track[trackPos++];
                        Uncapture();
                        break;
                    case 4:
                        CheckTimeout();
                        // The values were pushed count, position, code, so the position comes off
                        // first.
                        pos = track[trackPos++];
                        remaining = track[trackPos++];
                        // A stored count of 0 marks the last retry, so nothing is re-pushed.
                        if (remaining > 0) {
                            track[--trackPos] = remaining - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 4;
                        }
                        step = Step.FirstDirectoryEnd;
                        break;
                    case 5:
                        CheckTimeout();
                        pos = track[trackPos++];
                        remaining = track[trackPos++];
                        if (remaining > 0) {
                            track[--trackPos] = remaining - 1;
                            track[--trackPos] = pos - 1;
                            track[--trackPos] = 5;
                        }
                        step = Step.SecondDirectoryEnd;
                        break;
                    // Code 0: restores the start and ends without a group 0 capture.
                    default:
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
        /// Moves runtextpos to the first WordClass character, since both alternatives begin with
        /// that test. If there is none, runtextpos ends at runtextend and false is returned.
        /// </summary>
        protected override bool FindFirstChar() {
            int pos = runtextpos;
            string text = runtext;
            int remaining = runtextend - pos;
            if (remaining > 0) {
                bool found = false;
                while (true) {
                    remaining--;
                    if (CharInClass(text[pos++], WordClass)) {
                        found = true;
                        break;
                    }
                    if (remaining <= 0) {
                        break;
                    }
                }
                if (found) {
                    pos--;
                }
                runtextpos = pos;
                return found;
            }
            return false;
        }

        /// <summary>
        /// Sets runtrackcount for the base class's sizing of its backtracking arrays.
        /// </summary>
        protected override void InitTrackCount() {
            runtrackcount = 15;
        }
    }
}
