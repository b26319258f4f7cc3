/*
 * Finds a six-digit code that follows two or more 'p' characters, in one of three forms. The first
 * form has one or more '[' before and a ']' after, the second has a bare ']' after, and the third
 * has a run of '"' before and a '"' after. USER_NAME_REAL sets the pattern and a factory on the
 * base Regex, and the factory builds a USER_NAME_REALRunner17. Its FindFirstChar moves runtextpos
 * to a candidate start, and its Go tries the three alternatives in order as a step machine. Go and
 * its helpers share runtrack, where each frame ends in a code that StepBacktrack dispatches on,
 * and runstack, which holds start marks. Groups 1, 2 and 3 receive the digits of the first, second
 * and third alternative.
 */
namespace USER_NAME_REAL
{
    using System;
    using System.Text.RegularExpressions;

    public class USER_NAME_REAL : System.Text.RegularExpressions.Regex
    {
        ///<summary>
        ///Initializes a new instance of the Regex class for the specified regular expression.
        ///</summary>
        public USER_NAME_REAL() 
         
        {
            // Three alternatives separated by |. In the first and third, ([0-9]{6})+ repeats, so
            // twelve digits give two captures of that group; in each alternative, pp+ means one
            // 'p' followed by one or more further 'p'.
            this.pattern = "\\[+pp+([0-9]{6})+\\]|pp+([0-9]{6})]|\\\"+pp+([0-9]{6})+\\\"";
            this.roptions = System.Text.RegularExpressions.RegexOptions.None;
            // -10000 ticks equals Regex.InfiniteMatchTimeout, so this constructor sets no time
            // limit.
            this.internalMatchTimeout = System.TimeSpan.FromTicks(-10000L);
            this.factory = new USER_NAME_REALFactory17();
            // Group 0 plus one group per alternative.
            this.capsize = 4;
            // Must follow the field assignments above, from which the base Regex is prepared.
            InitializeReferences();
        }
        ///<summary>
        ///Initializes a new instance of the Regex class for the specified regular expression, with the specified match timeout.
        ///</summary>
        public USER_NAME_REAL(System.TimeSpan matchTimeout) : 
                this() {
            // Throws for an out-of-range timeout before the infinite default from this() is
            // replaced.
            System.Text.RegularExpressions.Regex.ValidateMatchTimeout(matchTimeout);
            this.internalMatchTimeout = matchTimeout;
        }
    }

    internal class USER_NAME_REALFactory17 : RegexRunnerFactory {
        
        protected override RegexRunner CreateInstance() {
            // A fresh runner per request, since it holds per-match positions and stacks.
            return new USER_NAME_REALRunner17();
        }
    }

    internal class USER_NAME_REALRunner17 : RegexRunner {
        
        /// <summary>
        /// Resume points of Go. Backtrack codes 2 to 14 each restore state and continue at one of
        /// these steps, while codes 1, 5 and 8 only undo stack entries.
        /// </summary>
        private const int StepStart = 0;
        private const int StepBracketsMatched = 1;
        private const int StepLeadingPsMatched = 2;
        private const int StepFirstDigits = 3;
        private const int StepFirstClose = 4;
        private const int StepSecondBranch = 5;
        private const int StepSecondPsMatched = 6;
        private const int StepThirdBranch = 7;
        private const int StepQuotesMatched = 8;
        private const int StepThirdPsMatched = 9;
        private const int StepThirdDigits = 10;
        private const int StepThirdClose = 11;
        private const int StepCaptureMatch = 12;
        private const int StepDone = 13;
        private const int StepBacktrack = 14;
        
        /// <summary>
        /// Runs one attempt from runtextpos. Success ends at StepDone after the group 0 capture,
        /// and total failure ends at StepDone through the code 0 frame with nothing captured.
        /// </summary>
        protected override void Go() {
            int[] runtrack;
            int runtrackpos;
            int[] runstack;
            int runstackpos;
            int pos;
            string runtext;
            int runtextend;
            
            int count;
            int mark;
            // Counts characters tested by MatchDigits so that it calls CheckTimeout only every
            // 2000 characters.
            int charCounter = 0;
            int step = StepStart;
            
            // Save all fields into locals, so that branching may avoid accessing memory as often:
            pos = this.runtextpos;
            runtext = this.runtext;
            runtextend = this.runtextend;
            runtrack = this.runtrack;
            runtrackpos = this.runtrackpos;
            runstack = this.runstack;
            runstackpos = this.runstackpos;
            
            while (true)
            {
                switch (step)
                {
                    case StepStart:
                        CheckTimeout();
                        
                        // Lazybranch
                        runtrack[--runtrackpos] = pos;
                        // Bottom frame, code 0: reaching it in backtracking restores the start
                        // position and stops with no match.
                        runtrack[--runtrackpos] = 0;
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        // Start mark for group 0, popped by StepCaptureMatch whichever alternative
                        // succeeds.
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        // Branch point, code 2: any failure in the first alternative that unwinds
                        // to here resets pos and tries the second alternative.
                        runtrack[--runtrackpos] = 2;
                        CheckTimeout();
                        
                        // '['+
                        if ((1 > runtextend - pos
                                    || runtext[pos] != '['))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 1);
                        CheckTimeout();
                        // After the one required '[', further '[' characters are taken greedily.
                        count = CountRun(runtext, pos, runtextend, '[');
                        pos = (pos + count);
                        if (count > 0)
                        {
                            // Code 3 frame: lets backtracking give back one '[' at a time,
                            // resuming at StepBracketsMatched.
                            runtrack[--runtrackpos] = (count - 1);
                            runtrack[--runtrackpos] = (pos - 1);
                            runtrack[--runtrackpos] = 3;
                        }
                        step = StepBracketsMatched;
                        continue;
                    
                    case StepBracketsMatched:
                        CheckTimeout();
                        // First 'p' of pp+; it is consumed by the post-increment in the test.
                        if ((pos >= runtextend
                                    || runtext[pos++] != 'p'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // 'p'+
                        if ((1 > runtextend - pos
                                    || runtext[pos] != 'p'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 1);
                        CheckTimeout();
                        // Greedy run of further 'p' after the required second one; code 4 frames
                        // give them back one at a time.
                        count = CountRun(runtext, pos, runtextend, 'p');
                        pos = (pos + count);
                        if (count > 0)
                        {
                            runtrack[--runtrackpos] = (count - 1);
                            runtrack[--runtrackpos] = (pos - 1);
                            runtrack[--runtrackpos] = 4;
                        }
                        step = StepLeadingPsMatched;
                        continue;
                    
                    // Loop mark for ([0-9]{6})+: Nullmark compares it with pos after each
                    // iteration.
                    case StepLeadingPsMatched:
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        runtrack[--runtrackpos] = 1;
                        step = StepFirstDigits;
                        continue;
                    
                    // Start of one iteration of the repeated group; the mark pushed here is the
                    // start of the capture.
                    case StepFirstDigits:
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // [0-9]{6}
                        if ((6 > runtextend - pos)
                                    || !MatchDigits(runtext, pos, 6, ref charCounter))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        // The length test before MatchDigits keeps it within runtextend; on
                        // success pos moves past the six digits.
                        pos = (pos + 6);
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // Records this iteration as group 1; the code 5 frame undoes it on
                        // backtracking.
                        Capture(1, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        runtrack[--runtrackpos] = 5;
                        CheckTimeout();
                        
                        // Nullmark
                        mark = runstack[runstackpos++];
                        // Nullmark: pops the loop mark and keeps it on runtrack for code 8. If the
                        // iteration consumed text, a new loop mark at pos is pushed with a code 6
                        // frame so another iteration can be tried.
                        runtrack[--runtrackpos] = mark;
                        if ((mark != pos))
                        {
                            runtrack[--runtrackpos] = pos;
                            runstack[--runstackpos] = pos;
                            runtrack[--runtrackpos] = 6;
                            // The arrays fill downward, so larger positions mean more free slots.
                            // With room above both thresholds the loop repeats directly; otherwise
                            // code 7 routes through StepBacktrack, whose EnsureStorage can grow
                            // the arrays, and code 7 then resumes StepFirstDigits.
                            if (((runtrackpos > 88) && (runstackpos > 66)))
                            {
                                step = StepFirstDigits;
                                continue;
                            }
                            runtrack[--runtrackpos] = 7;
                            step = StepBacktrack;
                            continue;
                        }
                        // Loop ends: the code 8 frame restores the loop mark if backtracking comes
                        // back through it.
                        runtrack[--runtrackpos] = 8;
                        step = StepFirstClose;
                        continue;
                    
                    case StepFirstClose:
                        CheckTimeout();
                        // The first alternative needs one ']' right after the last six-digit
                        // block.
                        if ((pos >= runtextend
                                    || runtext[pos++] != ']'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        step = StepCaptureMatch;
                        continue;
                    
                    case StepSecondBranch:
                        // Reached only from code 2 with pos reset to the start. The branch point
                        // pushed here uses code 9, which sends a later failure to the third
                        // alternative.
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 9;
                        CheckTimeout();
                        if ((pos >= runtextend
                                    || runtext[pos++] != 'p'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // 'p'+
                        if ((1 > runtextend - pos
                                    || runtext[pos] != 'p'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 1);
                        CheckTimeout();
                        // Greedy run of extra 'p'; code 10 frames give them back one at a time.
                        count = CountRun(runtext, pos, runtextend, 'p');
                        pos = (pos + count);
                        if (count > 0)
                        {
                            runtrack[--runtrackpos] = (count - 1);
                            runtrack[--runtrackpos] = (pos - 1);
                            runtrack[--runtrackpos] = 10;
                        }
                        step = StepSecondPsMatched;
                        continue;
                    
                    case StepSecondPsMatched:
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // [0-9]{6}
                        if ((6 > runtextend - pos)
                                    || !MatchDigits(runtext, pos, 6, ref charCounter))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 6);
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // Records the digits as group 2; code 5 undoes it.
                        Capture(2, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        runtrack[--runtrackpos] = 5;
                        CheckTimeout();
                        // A ']' must follow directly; for "pp123456]" the match ends after it.
                        if ((pos >= runtextend
                                    || runtext[pos++] != ']'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        step = StepCaptureMatch;
                        continue;
                    
                    case StepThirdBranch:
                        // Reached only from code 9, with pos restored to the start of the attempt.
                        CheckTimeout();
                        
                        // '"'+
                        if ((1 > runtextend - pos
                                    || runtext[pos] != '"'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 1);
                        CheckTimeout();
                        // Greedy run of extra '"'; code 11 frames give them back one at a time.
                        count = CountRun(runtext, pos, runtextend, '"');
                        pos = (pos + count);
                        if (count > 0)
                        {
                            runtrack[--runtrackpos] = (count - 1);
                            runtrack[--runtrackpos] = (pos - 1);
                            runtrack[--runtrackpos] = 11;
                        }
                        step = StepQuotesMatched;
                        continue;
                    
                    case StepQuotesMatched:
                        CheckTimeout();
                        if ((pos >= runtextend
                                    || runtext[pos++] != 'p'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // 'p'+
                        if ((1 > runtextend - pos
                                    || runtext[pos] != 'p'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 1);
                        CheckTimeout();
                        // Greedy run of extra 'p'; code 12 frames give them back one at a time.
                        count = CountRun(runtext, pos, runtextend, 'p');
                        pos = (pos + count);
                        if (count > 0)
                        {
                            runtrack[--runtrackpos] = (count - 1);
                            runtrack[--runtrackpos] = (pos - 1);
                            runtrack[--runtrackpos] = 12;
                        }
                        step = StepThirdPsMatched;
                        continue;
                    
                    case StepThirdPsMatched:
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        runtrack[--runtrackpos] = 1;
                        step = StepThirdDigits;
                        continue;
                    
                    case StepThirdDigits:
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // [0-9]{6}
                        if ((6 > runtextend - pos)
                                    || !MatchDigits(runtext, pos, 6, ref charCounter))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 6);
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // Records this iteration as group 3; code 5 undoes it.
                        Capture(3, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        runtrack[--runtrackpos] = 5;
                        CheckTimeout();
                        
                        // Nullmark
                        mark = runstack[runstackpos++];
                        // Nullmark as in the first alternative: code 13 allows stopping after this
                        // iteration, and code 14 is the storage detour back to StepThirdDigits.
                        runtrack[--runtrackpos] = mark;
                        if ((mark != pos))
                        {
                            runtrack[--runtrackpos] = pos;
                            runstack[--runstackpos] = pos;
                            runtrack[--runtrackpos] = 13;
                            if (((runtrackpos > 88) && (runstackpos > 66)))
                            {
                                step = StepThirdDigits;
                                continue;
                            }
                            runtrack[--runtrackpos] = 14;
                            step = StepBacktrack;
                            continue;
                        }
                        // Loop ends; code 8 restores the loop mark on backtracking.
                        runtrack[--runtrackpos] = 8;
                        step = StepThirdClose;
                        continue;
                    
                    case StepThirdClose:
                        CheckTimeout();
                        // A single closing '"' ends the third alternative.
                        if ((pos >= runtextend
                                    || runtext[pos++] != '"'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        step = StepCaptureMatch;
                        continue;
                    
                    case StepCaptureMatch:
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // Pops the start mark from StepStart, so group 0 runs from the start of
                        // the attempt to pos in every alternative.
                        Capture(0, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        runtrack[--runtrackpos] = 5;
                        step = StepDone;
                        continue;
                    
                    case StepDone:
                        CheckTimeout();
                        // Reports the end position to the base runner.
                        this.runtextpos = pos;
                        return;
                    
                    case StepBacktrack:
                        this.runtrackpos = runtrackpos;
                        this.runstackpos = runstackpos;
                        // EnsureStorage can replace both arrays, so positions are saved first and
                        // arrays and positions are reloaded after.
                        EnsureStorage();
                        runtrackpos = this.runtrackpos;
                        runstackpos = this.runstackpos;
                        runtrack = this.runtrack;
                        runstack = this.runstack;
                        switch (runtrack[runtrackpos++])
                        {
                            case 1:
                                CheckTimeout();
                                // Code 1 drops a start mark from runstack.
                                runstackpos++;
                                break;
                            case 2:
                                CheckTimeout();
                                // Code 2: restores the start of the attempt and tries the second
                                // alternative.
                                pos = runtrack[runtrackpos++];
                                step = StepSecondBranch;
                                break;
                            case 3:
                                CheckTimeout();
                                // Code 3 gives back one '['. For example, "[[[[" first takes three
                                // extra; the frame then retries with two, then one, then none.
                                pos = runtrack[runtrackpos++];
                                count = runtrack[runtrackpos++];
                                if ((count > 0))
                                {
                                    runtrack[--runtrackpos] = (count - 1);
                                    runtrack[--runtrackpos] = (pos - 1);
                                    runtrack[--runtrackpos] = 3;
                                }
                                step = StepBracketsMatched;
                                break;
                            case 4:
                                CheckTimeout();
                                // Code 4 gives back one 'p' from the run after the required two.
                                pos = runtrack[runtrackpos++];
                                count = runtrack[runtrackpos++];
                                if ((count > 0))
                                {
                                    runtrack[--runtrackpos] = (count - 1);
                                    runtrack[--runtrackpos] = (pos - 1);
                                    runtrack[--runtrackpos] = 4;
                                }
                                step = StepLeadingPsMatched;
                                break;
                            case 5:
                                CheckTimeout();
                                // Code 5 puts the capture's start mark back on runstack and undoes
                                // the latest capture.
                                runstack[--runstackpos] = runtrack[runtrackpos++];
                                Uncapture();
                                break;
                            case 6:
                                CheckTimeout();
                                // Code 6: a further iteration failed, so pos returns to just after
                                // the last complete block. The new loop mark is discarded, and the
                                // closing ']' is tried under a code 8 frame.
                                pos = runtrack[runtrackpos++];
                                runstackpos++;
                                runtrack[--runtrackpos] = 8;
                                step = StepFirstClose;
                                break;
                            case 7:
                                // Code 7: after EnsureStorage has run, continue the first
                                // alternative's loop.
                                step = StepFirstDigits;
                                break;
                            case 8:
                                CheckTimeout();
                                // Code 8 restores a loop mark onto runstack.
                                runstack[--runstackpos] = runtrack[runtrackpos++];
                                break;
                            case 9:
                                CheckTimeout();
                                // Code 9: restores the start and tries the third alternative.
                                pos = runtrack[runtrackpos++];
                                step = StepThirdBranch;
                                break;
                            case 10:
                                CheckTimeout();
                                // Codes 10, 11 and 12 give back one character of their greedy
                                // runs, like code 3, each resuming at its own step.
                                pos = runtrack[runtrackpos++];
                                count = runtrack[runtrackpos++];
                                if ((count > 0))
                                {
                                    runtrack[--runtrackpos] = (count - 1);
                                    runtrack[--runtrackpos] = (pos - 1);
                                    runtrack[--runtrackpos] = 10;
                                }
                                step = StepSecondPsMatched;
                                break;
                            case 11:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                count = runtrack[runtrackpos++];
                                if ((count > 0))
                                {
                                    runtrack[--runtrackpos] = (count - 1);
                                    runtrack[--runtrackpos] = (pos - 1);
                                    runtrack[--runtrackpos] = 11;
                                }
                                step = StepQuotesMatched;
                                break;
                            case 12:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                count = runtrack[runtrackpos++];
                                if ((count > 0))
                                {
                                    runtrack[--runtrackpos] = (count - 1);
                                    runtrack[--runtrackpos] = (pos - 1);
                                    runtrack[--runtrackpos] = 12;
                                }
                                step = StepThirdPsMatched;
                                break;
                            case 13:
                                CheckTimeout();
                                // Code 13: the same as code 6, but it goes on to the closing '"'.
                                pos = runtrack[runtrackpos++];
                                runstackpos++;
                                runtrack[--runtrackpos] = 8;
                                step = StepThirdClose;
                                break;
                            case 14:
                                // Code 14: resumes the third alternative's loop after
                                // EnsureStorage.
                                step = StepThirdDigits;
                                break;
                            default:
                                CheckTimeout();
                                // Code 0: restores the start position and ends with nothing
                                // captured.
                                pos = runtrack[runtrackpos++];
                                step = StepDone;
                                break;
                        }
                        continue;
                }
            }
        }
        
        /// <summary>
        /// Counts consecutive ch from pos without reaching end; returns 0 when pos is already at
        /// end or the first character differs.
        /// </summary>
        private static int CountRun(string text, int pos, int end, char ch) {
            int count = 0;
            while (pos + count < end && text[pos + count] == ch)
            {
                count++;
            }
            return count;
        }
        
        /// <summary>
        /// True when count characters from pos all pass the class test used for [0-9]{6}; the
        /// caller must ensure count characters remain.
        /// </summary>
        private bool MatchDigits(string text, int pos, int count, ref int charCounter) {
            for (int i = pos; i < pos + count; i++)
            {
                char ch = text[i];
                charCounter++;
                if (charCounter % 2000 == 0)
                {
                    CheckTimeout();
                }
                // Stops at the first character outside the class.
                if (!System.Text.RegularExpressions.RegexRunner.CharInClass(ch, "\0\u0002\00:"))
                {
                    return false;
                }
            }
            return true;
        }
        
        /// <summary>
        /// Moves runtextpos to the first position whose character is in the candidate class,
        /// skipping starts that cannot begin a match.
        /// </summary>
        protected override bool FindFirstChar() {
            int pos;
            pos = this.runtextpos;
            // With no characters left, it returns false without moving runtextpos.
            if ((runtextend - pos > 0))
            {
                while (pos < runtextend)
                {
                    if (System.Text.RegularExpressions.RegexRunner.CharInClass(runtext[pos], "\0\u0006\0\"#[\\pq"))
                    {
                        runtextpos = pos;
                        return true;
                    }
                    pos = (pos + 1);
                }
                // No candidate found: runtextpos is left at runtextend so the search ends.
                runtextpos = pos;
                return false;
            }
            return false;
        }
        
        protected override void InitTrackCount() {
            // Sets the value the base runner uses to size runtrack.
            this.runtrackcount = 22;
        }
    }

}
