/*
 * Finds the six-letter word google in any mix of letter case, standing alone as a whole word, and
 * records it as both the whole match and group 1. The public Regex subclass sets the pattern text
 * and gives the base class a factory. The factory builds a runner whose FindFirstChar jumps to a
 * possible first letter. Go then tests that single start position in one forward pass with no
 * retries. The two methods share only runtextpos and the inherited stacks, so FindFirstChar has to
 * place runtextpos before Go reads it.
 */
namespace CUSTOMER_NAME {
  using System;
  using System.Text.RegularExpressions;

  #region Stored regular expression

  internal class CUSTOMER_NAMERunner10 : RegexRunner {
    protected override void Go() {
      string runtext_local = runtext;
      int textbeg = runtextbeg;
      int textend = runtextend;
      int capture_starting_pos;
      int[] runtrack_local = runtrack;
      int runtrackpos_local = runtrackpos;
      int[] runstack_local = runstack;
      int runstackpos_local = runstackpos;
      int textpos_local = runtextpos;
      bool matched = false;
      CheckTimeout();
      // Marker 0 sits on the track stack beneath the saved start position, so a failed attempt can
      // unwind down to it and restore where it began.
      runtrack_local[--runtrackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 0;
      CheckTimeout();
      // This push and the next each save the start position, one for group 1 and one for group 0;
      // each carries a track marker 1 so that a failure can discard it.
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      // Leading \b: the next test needs a letter, so this holds only when the character before is
      // not a word character or the position is the text start; in "xgoogle" it fails at the g.
      if (IsBoundary(textpos_local, textbeg, textend)) {
        CheckTimeout();
        // Each nested test consumes one character only if text remains and that character fits the
        // matching bracket pair of the pattern, so "GoOgLe" passes all six tests.
        if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\u0004\0GHgh")) {
          CheckTimeout();
          if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\u0004\0OPop")) {
            CheckTimeout();
            if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\u0004\0OPop")) {
              CheckTimeout();
              if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\u0004\0GHgh")) {
                CheckTimeout();
                if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\u0004\0LMlm")) {
                  CheckTimeout();
                  if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\u0004\0EFef")) {
                    CheckTimeout();
                    // Trailing \b rejects "googles" at the s but accepts "google," or a name
                    // ending the text.
                    if (IsBoundary(textpos_local, textbeg, textend)) {
                      matched = true;
                    }
                  }
                }
              }
            }
          }
        }
      }
      if (matched) {
        CheckTimeout();
        // Group 1 is popped first because it was pushed last; both groups get the same start and
        // an end just past the e.
        capture_starting_pos = runstack_local[runstackpos_local++];
        Capture(1, capture_starting_pos, textpos_local);
        runtrack_local[--runtrackpos_local] = capture_starting_pos;
        runtrack_local[--runtrackpos_local] = 2;
        CheckTimeout();
        capture_starting_pos = runstack_local[runstackpos_local++];
        Capture(0, capture_starting_pos, textpos_local);
        runtrack_local[--runtrackpos_local] = capture_starting_pos;
        runtrack_local[--runtrackpos_local] = 2;
      } else {
        // Failure unwinds the track stack: marker 1 drops one saved start from runstack, and
        // marker 0 restores the start position and leaves the loop.
        while (true) {
          // Positions are written back before EnsureStorage, which may replace the arrays, and the
          // locals are reloaded after it.
          runtrackpos = runtrackpos_local;
          runstackpos = runstackpos_local;
          EnsureStorage();
          runtrackpos_local = runtrackpos;
          runstackpos_local = runstackpos;
          runtrack_local = runtrack;
          runstack_local = runstack;
          switch (runtrack_local[runtrackpos_local++]) {
            case 1:
              CheckTimeout();
              runstackpos_local++;
              continue;
            case 2:
              CheckTimeout();
              runstack_local[--runstackpos_local] = runtrack_local[runtrackpos_local++];
              Uncapture();
              continue;
          }
          CheckTimeout();
          textpos_local = runtrack_local[runtrackpos_local++];
          break;
        }
      }
      CheckTimeout();
      // After a match this is the end of the match; after a failure it is the position the attempt
      // started from.
      runtextpos = textpos_local;
    }

    /// <summary>
    /// Scans forward to the first G or g and leaves runtextpos there; for "say Google" it stops at
    /// index 4. If no such letter remains, runtextpos ends at the text end and the result is false.
    /// </summary>
    protected override bool FindFirstChar() {
      int textpos_local = runtextpos;
      string runtext_local = runtext;
      int runtextend_local = runtextend;
      if (textpos_local >= runtextend_local) {
        return false;
      }
      while (textpos_local < runtextend_local) {
        if (RegexRunner.CharInClass(runtext_local[textpos_local], "\0\u0004\0GHgh")) {
          runtextpos = textpos_local;
          return true;
        }
        textpos_local++;
      }
      runtextpos = textpos_local;
      return false;
    }

    /// <summary>
    /// Tells the base class how much backtracking storage to reserve before Go runs.
    /// </summary>
    protected override void InitTrackCount() {
      runtrackcount = 5;
    }
  }

  internal class CUSTOMER_NAMEFactory10 : RegexRunnerFactory {
    protected override RegexRunner CreateInstance() {
      return new CUSTOMER_NAMERunner10();
    }
  }

  public class CUSTOMER_NAME : Regex {
    public CUSTOMER_NAME() {
      pattern = "(\\b[Gg][Oo][Oo][Gg][Ll][Ee]\\b)";
      roptions = RegexOptions.None;
      // -10000 ticks is -1 ms, the value of Regex.InfiniteMatchTimeout, so this constructor sets
      // no match time limit.
      internalMatchTimeout = TimeSpan.FromTicks(-10000);
      factory = new CUSTOMER_NAMEFactory10();
      // Two capture slots: group 0 and group 1.
      capsize = 2;
      InitializeReferences();
    }
    public CUSTOMER_NAME(TimeSpan timeout) : this() {
      // Validates the value first, since the Regex base rejects out-of-range timeouts, and only
      // then replaces the unlimited default.
      ValidateMatchTimeout(timeout);
      internalMatchTimeout = timeout;
    }
  }
  #endregion
}
