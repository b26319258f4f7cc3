/*
 * Matches the whole input against an anchored pattern: the literal "list/category/", one or more
 * digits, then the end of the text or a single final '\n'. CATEGORY_LIST sets the pattern,
 * options, timeout and group count on the base Regex and hands it a factory. The factory builds a
 * CATEGORY_LISTRunner19 for each use. That runner's FindFirstChar only allows a start at the
 * beginning of the text, and its Go walks the pattern as a step machine. Go records undo frames on
 * runtrack and group start marks on runstack. On failure it pops frames until one resumes
 * matching, or until the bottom frame ends the attempt with no capture.
 */
namespace CATEGORY_LIST
{
    using System;
    using System.Text.RegularExpressions;

    public class CATEGORY_LIST : System.Text.RegularExpressions.Regex
    {
        ///<summary>
        ///Initializes a new instance of the Regex class for the specified regular expression.
        ///</summary>
        public CATEGORY_LIST() 
         
        {
            // ^ ties the match to runtextbeg and $ accepts the end of text or a position just
            // before a final '\n'; the outer parentheses wrap the whole pattern, so group 1 always
            // spans the same text as group 0.
            this.pattern = "(^list\\/category\\/\\d+$)";
            this.roptions = System.Text.RegularExpressions.RegexOptions.None;
            // -10000 ticks is -1 ms, the value of Regex.InfiniteMatchTimeout, so an instance built
            // with this constructor has no match time limit.
            this.internalMatchTimeout = System.TimeSpan.FromTicks(-10000L);
            this.factory = new CATEGORY_LISTFactory19();
            // Two groups: group 0 for the whole match and group 1 for the parenthesized pattern.
            this.capsize = 2;
            // Must run after the fields above are set, because it prepares the base Regex from
            // them.
            InitializeReferences();
        }
        ///<summary>
        ///Initializes a new instance of the Regex class for the specified regular expression, with the specified match timeout.
        ///</summary>
        public CATEGORY_LIST(System.TimeSpan matchTimeout) : 
                this() {
            // Rejects an out-of-range timeout before the infinite default set by this() is
            // replaced.
            System.Text.RegularExpressions.Regex.ValidateMatchTimeout(matchTimeout);
            this.internalMatchTimeout = matchTimeout;
        }
    }

    internal class CATEGORY_LISTFactory19 : RegexRunnerFactory {
        
        protected override RegexRunner CreateInstance() {
            // A new runner per request, since a runner carries the mutable position and stack
            // state of a single match.
            return new CATEGORY_LISTRunner19();
        }
    }

    internal class CATEGORY_LISTRunner19 : RegexRunner {
        
        /// <summary>
        /// Resume points of Go; StepBacktrack picks one from the code on top of runtrack.
        /// </summary>
        private const int StepStart = 0;
        private const int StepDigitsMatched = 1;
        private const int StepDone = 2;
        private const int StepBacktrack = 3;
        
        /// <summary>
        /// Runs one attempt from runtextpos: steps advance pos, failures jump to StepBacktrack, and
        /// StepDone writes pos back to runtextpos. The match counts only if both Capture calls ran
        /// before StepDone.
        /// </summary>
        protected override void Go() {
            int[] runtrack;
            int runtrackpos;
            int[] runstack;
            int runstackpos;
            int pos;
            string runtext;
            int runtextend;
            int runtextbeg;
            
            int count;
            int mark;
            // Counts characters examined by the digit tests so that they call CheckTimeout only
            // every 2000 characters.
            int charCounter = 0;
            int step = StepStart;
            
            // Save all fields into locals, so that branching may avoid accessing memory as often:
            pos = this.runtextpos;
            runtext = this.runtext;
            runtextend = this.runtextend;
            runtextbeg = this.runtextbeg;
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
                        // Bottom frame, code 0 with the start position: when backtracking reaches
                        // it, the default case restores pos and stops with no capture, which
                        // reports no match.
                        runtrack[--runtrackpos] = 0;
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        // Start mark for a group plus a code 1 frame that discards the mark if
                        // backtracking passes it; two marks are pushed, one for group 1 and one
                        // for group 0.
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // Beginning of text
                        if ((pos > runtextbeg))
                        {
                            // ^ fails at any position after runtextbeg; for example, a start at 3
                            // backtracks straight down to the bottom frame.
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // Match String "list/category/"
                        if (!MatchesAt(runtext, pos, runtextend, "list/category/"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        // 14 is the length of "list/category/", which MatchesAt has just
                        // confirmed.
                        pos = (pos + 14);
                        CheckTimeout();
                        
                        // \d+
                        if ((1 > runtextend - pos))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        // \d+ needs at least one digit, so the first one is tested alone before
                        // the greedy loop.
                        charCounter++;
                        if (charCounter % 2000 == 0)
                        {
                            CheckTimeout();
                        }
                        if (!System.Text.RegularExpressions.RegexRunner.CharInClass(runtext[pos], "\0\0\u0001\t"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 1);
                        CheckTimeout();
                        // Greedily counts further digits without passing runtextend.
                        count = 0;
                        while (pos + count < runtextend)
                        {
                            char ch = runtext[pos + count];
                            charCounter++;
                            if (charCounter % 2000 == 0)
                            {
                                CheckTimeout();
                            }
                            if (!System.Text.RegularExpressions.RegexRunner.CharInClass(ch, "\0\0\u0001\t"))
                            {
                                break;
                            }
                            count++;
                        }
                        pos = (pos + count);
                        if (count > 0)
                        {
                            // Frame for giving back digits: it stores the count still returnable
                            // and the position one digit earlier, under code 2. For example,
                            // "1234" after the prefix gives count 3; the frame then allows
                            // retrying at pos-1 with 2 left.
                            runtrack[--runtrackpos] = (count - 1);
                            runtrack[--runtrackpos] = (pos - 1);
                            runtrack[--runtrackpos] = 2;
                        }
                        step = StepDigitsMatched;
                        continue;
                    
                    case StepDigitsMatched:
                        // $ check: with "list/category/42\n", pos is 16 and runtextend is 17, so
                        // neither condition holds and the match succeeds; with "list/category/42x"
                        // the 'x' fails it.
                        CheckTimeout();
                        
                        // End of text or before a final '\n'
                        if ((pos < (runtextend - 1)
                                    || pos < runtextend
                                    && runtext[pos] != '\n'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // The latest mark pushed is popped first, so group 1 takes the second
                        // Setmark and group 0 the first, both equal to the start.
                        Capture(1, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        runtrack[--runtrackpos] = 3;
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        Capture(0, mark, pos);
                        // Code 3 frames let backtracking restore the mark and undo the capture.
                        runtrack[--runtrackpos] = mark;
                        runtrack[--runtrackpos] = 3;
                        step = StepDone;
                        continue;
                    
                    case StepDone:
                        CheckTimeout();
                        // Reports the end of the match to the base runner.
                        this.runtextpos = pos;
                        return;
                    
                    case StepBacktrack:
                        this.runtrackpos = runtrackpos;
                        this.runstackpos = runstackpos;
                        // EnsureStorage can replace runtrack and runstack, so the positions are
                        // saved before it and the arrays and positions are reloaded after it.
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
                                // Pops in the reverse of the push order; pos is already one digit
                                // earlier, and another frame is pushed only while digits remain to
                                // give back.
                                pos = runtrack[runtrackpos++];
                                count = runtrack[runtrackpos++];
                                if ((count > 0))
                                {
                                    runtrack[--runtrackpos] = (count - 1);
                                    runtrack[--runtrackpos] = (pos - 1);
                                    runtrack[--runtrackpos] = 2;
                                }
                                step = StepDigitsMatched;
                                break;
                            case 3:
                                CheckTimeout();
                                // Code 3 puts the mark back on runstack and undoes the most recent
                                // capture.
                                runstack[--runstackpos] = runtrack[runtrackpos++];
                                Uncapture();
                                break;
                            default:
                                CheckTimeout();
                                // Code 0, the bottom frame: restores the start position and ends
                                // with no group captured.
                                pos = runtrack[runtrackpos++];
                                step = StepDone;
                                break;
                        }
                        continue;
                }
            }
        }
        
        /// <summary>
        /// True when literal occurs at pos; the length check keeps the ordinal comparison inside
        /// end.
        /// </summary>
        private static bool MatchesAt(string text, int pos, int end, string literal) {
            return literal.Length <= end - pos
                && string.CompareOrdinal(text, pos, literal, 0, literal.Length) == 0;
        }
        
        protected override bool FindFirstChar() {
            // An anchored pattern can only start at runtextbeg, so any later position ends the
            // search by moving runtextpos to runtextend.
            if ((runtextpos > runtextbeg))
            {
                runtextpos = runtextend;
                return  false;
            }
            return true;
        }
        
        protected override void InitTrackCount() {
            // Sets the value the base runner uses to size runtrack.
            this.runtrackcount = 6;
        }
    }
}
