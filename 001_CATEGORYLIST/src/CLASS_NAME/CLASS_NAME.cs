/*
 * Compiled regular expression that finds dotted names made of a prefix word, a library word and a
 * suffix word, each followed by one character other than '\n', and captures the library word as
 * group 1. The Regex subclass sets the pattern text, options, timeout and capture count, then
 * hands matching to a factory that creates a runner whenever Regex needs one. In the runner,
 * FindFirstChar skips ahead to a plausible start, and Go then runs a step machine. Each
 * alternative word pushes a branch frame onto runtrack. A failure pops frames until one names the
 * next word to try, or until the bottom frame ends the attempt.
 */
namespace CLASS_NAME
{
    using System;
    using System.Text.RegularExpressions;

    /// <summary>
    /// Compiled matcher for a three-part dotted name such as "com.amazonaws.http.". The dots in the
    /// pattern are unescaped, so each one matches any single character except '\n':
    /// "comXapacheYeeZ" matches too. Only the middle part is captured, as group 1.
    /// </summary>
    public class CLASS_NAME : System.Text.RegularExpressions.Regex
    {
        ///<summary>
        ///Initializes a new instance of the Regex class for the specified regular expression.
        ///</summary>
        public CLASS_NAME() 
        
        {
            // The first and last alternations are non-capturing and the middle one is not, which
            // is why capsize is 2.
            this.pattern = "(?:com|org|java).(amazonaws|singularity|apache|util|lang).(?:http|ee|services|concurrent).";
            // With no options, word comparisons are case-sensitive and each unescaped dot excludes
            // '\n', which the "Any character but '\n'" checks in Go reproduce.
            this.roptions = System.Text.RegularExpressions.RegexOptions.None;
            // Minus one millisecond means no timeout.
            this.internalMatchTimeout = System.TimeSpan.FromTicks(-10000L);
            // Regex obtains its runner from this factory, so the runner class below is where
            // matching actually happens.
            this.factory = new CLASS_NAMEFactory18();
            this.capsize = 2;
            InitializeReferences();
        }
        ///<summary>
        ///Initializes a new instance of the Regex class for the specified regular expression, with the specified match timeout.
        ///</summary>
        public CLASS_NAME(System.TimeSpan matchTimeout) : 
                this() {
            // Throws for an out-of-range value, so an invalid timeout never replaces the infinite
            // default set by the parameterless constructor.
            System.Text.RegularExpressions.Regex.ValidateMatchTimeout(matchTimeout);
            this.internalMatchTimeout = matchTimeout;
        }
    }

    /// <summary>
    /// Creates the runners. Each runner carries per-match stacks and positions, so a new one is
    /// returned on every request.
    /// </summary>
    internal class CLASS_NAMEFactory18 : RegexRunnerFactory {
        
        protected override RegexRunner CreateInstance() {
            // A fresh instance means no track or stack state is shared between match operations.
            return new CLASS_NAMERunner18();
        }
    }

    /// <summary>
    /// Runner for the dotted-name pattern. Each alternation tries its words in order, with a branch
    /// frame per word, and the last word in each list pushes no frame.
    /// </summary>
    internal class CLASS_NAMERunner18 : RegexRunner {
        
        /// <summary>
        /// These values name the states of Go's loop. The later-alternative steps, such as StepOrg,
        /// StepJava, StepSingularity and StepEe, are entered only from StepBacktrack when a branch
        /// frame is popped. The steps ending in Matched continue after an alternation succeeds.
        /// </summary>
        private const int StepStart = 0;
        private const int StepOrg = 1;
        private const int StepJava = 2;
        private const int StepPrefixMatched = 3;
        private const int StepSingularity = 4;
        private const int StepApache = 5;
        private const int StepUtil = 6;
        private const int StepLang = 7;
        private const int StepLibraryMatched = 8;
        private const int StepEe = 9;
        private const int StepServices = 10;
        private const int StepConcurrent = 11;
        private const int StepSuffixMatched = 12;
        private const int StepDone = 13;
        private const int StepBacktrack = 14;
        
        /// <summary>
        /// Matches are case-sensitive because MatchesAt compares ordinally. A match always needs a
        /// trailing character after the suffix word.
        /// </summary>
        protected override void Go() {
            // Working copies of the runner fields. Only runtextpos, runtrackpos and runstackpos
            // are written back, either at StepDone or before EnsureStorage.
            int[] runtrack;
            int runtrackpos;
            int[] runstack;
            int runstackpos;
            int pos;
            string runtext;
            int runtextend;
            
            int mark;
            // Every attempt starts at StepStart, and the frames it pushes decide which later steps
            // run.
            int step = StepStart;
            
            // Save all fields into locals, so that branching may avoid accessing memory as often:
            pos = this.runtextpos;
            runtext = this.runtext;
            runtextend = this.runtextend;
            runtrack = this.runtrack;
            runtrackpos = this.runtrackpos;
            runstack = this.runstack;
            runstackpos = this.runstackpos;
            
            // Each case either moves to a new step with continue or sets step to StepBacktrack.
            // The only exit is the return in StepDone.
            while (true)
            {
                switch (step)
                {
                    case StepStart:
                        CheckTimeout();
                        
                        // Lazybranch
                        runtrack[--runtrackpos] = pos;
                        // Bottom frame: code 0 together with the start position. It is popped only
                        // after every frame above it has failed, and the default case then ends
                        // the attempt.
                        runtrack[--runtrackpos] = 0;
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        // Start mark for group 0. Code 1 drops it from runstack if the attempt
                        // unwinds past this point.
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        // Code 2 moves on to "org"; "org" in turn pushes code 3 to move on to
                        // "java".
                        runtrack[--runtrackpos] = 2;
                        CheckTimeout();
                        // Example: at "org.apache.http.", "com" fails here, code 2 is popped, and
                        // StepOrg retries "org" from the same saved position.
                        if (!MatchesAt(runtext, pos, runtextend, "com"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        // Advances by the literal's length. MatchesAt has already confirmed that
                        // the characters fit before runtextend.
                        pos = (pos + 3);
                        CheckTimeout();
                        step = StepPrefixMatched;
                        continue;
                    
                    case StepOrg:
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 3;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "org"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 3);
                        CheckTimeout();
                        step = StepPrefixMatched;
                        continue;
                    
                    // "java" is the last prefix, so no branch frame is pushed. If it fails,
                    // backtracking reaches code 1 and then the bottom code 0 frame.
                    case StepJava:
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "java"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 4);
                        step = StepPrefixMatched;
                        continue;
                    
                    case StepPrefixMatched:
                        CheckTimeout();
                        
                        // Any character but '\n'
                        if ((pos >= runtextend || runtext[pos++] == '\n'))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // Setmark
                        runstack[--runstackpos] = pos;
                        // Start mark for group 1, taken after the separator so that the capture
                        // covers only the library word.
                        runtrack[--runtrackpos] = 1;
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        // The frames for codes 4 to 7 walk the library alternatives in order:
                        // amazonaws, singularity, apache, util, lang.
                        runtrack[--runtrackpos] = 4;
                        CheckTimeout();
                        // "amazonaws" is tried first. The frame just above restarts at
                        // StepSingularity from the position after the separator.
                        if (!MatchesAt(runtext, pos, runtextend, "amazonaws"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 9);
                        CheckTimeout();
                        step = StepLibraryMatched;
                        continue;
                    
                    case StepSingularity:
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 5;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "singularity"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 11);
                        CheckTimeout();
                        step = StepLibraryMatched;
                        continue;
                    
                    case StepApache:
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 6;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "apache"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        // In the "org.apache.http." example, "amazonaws" and "singularity" fail,
                        // codes 4 and 5 lead here, and pos moves past the six letters of "apache".
                        pos = (pos + 6);
                        CheckTimeout();
                        step = StepLibraryMatched;
                        continue;
                    
                    case StepUtil:
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 7;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "util"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 4);
                        CheckTimeout();
                        step = StepLibraryMatched;
                        continue;
                    
                    // "lang" pushes no frame. Its failure pops the group 1 Setmark (code 1), which
                    // drops the mark, and then the pending prefix frame, if any, or else the
                    // bottom frame.
                    case StepLang:
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "lang"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 4);
                        step = StepLibraryMatched;
                        continue;
                    
                    case StepLibraryMatched:
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // Group 1 covers only the library word. Example: in "org.apache.http." it
                        // is "apache".
                        Capture(1, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        // Code 8 puts the group 1 start mark back on runstack and removes this
                        // capture if the suffix part fails.
                        runtrack[--runtrackpos] = 8;
                        CheckTimeout();
                        
                        // Any character but '\n'
                        if ((pos >= runtextend || runtext[pos++] == '\n'))
                        {
                            // If no separator follows the library word, code 8 is popped first, so
                            // group 1 is removed before the next library word is tried.
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        // Codes 9 to 11 walk the suffix alternatives: http, ee, services,
                        // concurrent.
                        runtrack[--runtrackpos] = 9;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "http"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 4);
                        CheckTimeout();
                        step = StepSuffixMatched;
                        continue;
                    
                    case StepEe:
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 10;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "ee"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 2);
                        CheckTimeout();
                        step = StepSuffixMatched;
                        continue;
                    
                    case StepServices:
                        CheckTimeout();
                        
                        // Branchmark
                        runtrack[--runtrackpos] = pos;
                        runtrack[--runtrackpos] = 11;
                        CheckTimeout();
                        if (!MatchesAt(runtext, pos, runtextend, "services"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 8);
                        CheckTimeout();
                        step = StepSuffixMatched;
                        continue;
                    
                    case StepConcurrent:
                        CheckTimeout();
                        // "concurrent" is the last suffix and pushes no frame, so its failure pops
                        // code 8 and undoes group 1.
                        if (!MatchesAt(runtext, pos, runtextend, "concurrent"))
                        {
                            step = StepBacktrack;
                            continue;
                        }
                        pos = (pos + 10);
                        step = StepSuffixMatched;
                        continue;
                    
                    case StepSuffixMatched:
                        CheckTimeout();
                        
                        // Any character but '\n'
                        if ((pos >= runtextend || runtext[pos++] == '\n'))
                        {
                            // Without a final character, the pending suffix frame, if any, tries
                            // the next suffix word.
                            step = StepBacktrack;
                            continue;
                        }
                        CheckTimeout();
                        
                        // Capturemark
                        mark = runstack[runstackpos++];
                        // Group 0 runs from the mark set in StepStart to just past the trailing
                        // character, so in "org.apache.http." it covers all 16 characters.
                        Capture(0, mark, pos);
                        runtrack[--runtrackpos] = mark;
                        // Code 8 undoes this capture in the same way as it does for group 1.
                        runtrack[--runtrackpos] = 8;
                        step = StepDone;
                        continue;
                    
                    case StepDone:
                        CheckTimeout();
                        // Regex reads the end of the match from runtextpos. On the code 0 path
                        // this is the start position, and no capture has been recorded.
                        this.runtextpos = pos;
                        return;
                    
                    case StepBacktrack:
                        // Locals are written back first because EnsureStorage may replace runtrack
                        // and runstack with larger arrays. The locals are reloaded right after it.
                        this.runtrackpos = runtrackpos;
                        this.runstackpos = runstackpos;
                        EnsureStorage();
                        runtrackpos = this.runtrackpos;
                        runstackpos = this.runstackpos;
                        runtrack = this.runtrack;
                        runstack = this.runstack;
                        // A failed suffix tries the next suffix. When the suffixes run out, code 8
                        // removes group 1, and the next library word or prefix is tried.
                        switch (runtrack[runtrackpos++])
                        {
                            case 1:
                                CheckTimeout();
                                // Drops the mark pushed by the Setmark being undone. Step stays
                                // StepBacktrack, so the next frame is popped at once.
                                runstackpos++;
                                break;
                            case 2:
                                CheckTimeout();
                                // Restores the position saved by the branch frame, so the next
                                // alternative starts where the failed one did.
                                pos = runtrack[runtrackpos++];
                                step = StepOrg;
                                break;
                            case 3:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepJava;
                                break;
                            case 4:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepSingularity;
                                break;
                            case 5:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepApache;
                                break;
                            case 6:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepUtil;
                                break;
                            case 7:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepLang;
                                break;
                            case 8:
                                CheckTimeout();
                                // Puts the saved mark back on runstack so that a later alternative
                                // can capture from it again.
                                runstack[--runstackpos] = runtrack[runtrackpos++];
                                Uncapture();
                                break;
                            case 9:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepEe;
                                break;
                            case 10:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepServices;
                                break;
                            case 11:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepConcurrent;
                                break;
                            // Code 0 ends the attempt at this start position with no capture.
                            default:
                                CheckTimeout();
                                pos = runtrack[runtrackpos++];
                                step = StepDone;
                                break;
                        }
                        continue;
                }
            }
        }
        
        /// <summary>
        /// The length test comes first so CompareOrdinal never reads past end. A literal longer
        /// than the remaining text fails instead of throwing.
        /// </summary>
        private static bool MatchesAt(string text, int pos, int end, string literal) {
            return literal.Length <= end - pos
                && string.CompareOrdinal(text, pos, literal, 0, literal.Length) == 0;
        }
        
        /// <summary>
        /// Fast-forwards to a character that can start one of the prefix words. Other positions are
        /// skipped without running Go.
        /// </summary>
        protected override bool FindFirstChar() {
            int pos;
            pos = this.runtextpos;
            // With no text left, returns false without moving runtextpos.
            if ((runtextend - pos > 0))
            {
                while (pos < runtextend)
                {
                    // Tests each character against the class of characters that can begin a prefix
                    // word.
                    if (System.Text.RegularExpressions.RegexRunner.CharInClass(runtext[pos], "\0\u0006\0cdjkop"))
                    {
                        runtextpos = pos;
                        return true;
                    }
                    pos = (pos + 1);
                }
                // No candidate was found. runtextpos is left at runtextend so the scan is not
                // repeated.
                runtextpos = pos;
                return false;
            }
            return false;
        }
        
        protected override void InitTrackCount() {
            // Sizing hint that Regex uses when it allocates the track and stack arrays for this
            // runner.
            this.runtrackcount = 23;
        }
    }

}
