/*
 * Finds google in any letter case with exactly one whitespace character on each side, capturing
 * both spaces along with the word as group 0 and group 1. The Regex subclass supplies the pattern
 * and a factory. The factory's runner uses FindFirstChar to jump to the next whitespace character,
 * and Go checks the whole sequence from there in one forward pass. A failed Go leaves runtextpos
 * at its start so the base class can advance by one character. A successful Go leaves runtextpos
 * after the closing whitespace.
 */
namespace CUSTOMER_SHORT {
  using System;
  using System.Text.RegularExpressions;

  #region Stored regular expression

  /// <summary>
  /// Runner that holds the match logic; the factory builds a new one each time it is asked.
  /// </summary>
  internal class CUSTOMER_SHORTRunner11 : RegexRunner {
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
      // The saved start under marker 0 is what the failure loop restores; the two pushes after it
      // save the start for group 1 and group 0.
      runtrack_local[--runtrackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 0;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      // The opening \s consumes one whitespace character; on the first try this re-tests the
      // character where FindFirstChar stopped.
      if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\0\u0001d")) {
        CheckTimeout();
        // After whitespace, \b holds only if a word character follows. With two spaces before
        // google, the attempt at the first space fails here, and the retry one position later
        // succeeds.
        if (IsBoundary(textpos_local, textbeg, textend)) {
          CheckTimeout();
          // The six letter tests each consume one character and mirror one bracket pair of the
          // pattern in order.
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
                      // The trailing \b, then a final \s. A name at the very end of
                      // the text fails because there is nothing left to consume.
                      if (IsBoundary(textpos_local, textbeg, textend)) {
                        CheckTimeout();
                        // For "a google b" the match spans index 1 up to index 9, eight
                        // characters, so both spaces are included.
                        if (textpos_local < textend && RegexRunner.CharInClass(runtext_local[textpos_local++], "\0\0\u0001d")) {
                          matched = true;
                        }
                      }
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
        // Group 1 is popped before group 0, the reverse of the pushes, and both record the same
        // span.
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
        // Failure pops markers: 1 discards one saved start from runstack, and 0 restores the start
        // position and ends the loop.
        while (true) {
          // Positions are synced to the fields because EnsureStorage may reallocate the stacks;
          // the locals are reloaded afterwards.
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
      // This is the match end on success and the attempt's start on failure.
      runtextpos = textpos_local;
    }

    /// <summary>
    /// Advances to the first whitespace character, the only possible opening, and stores it in
    /// runtextpos. With none left, it returns false with runtextpos at the end.
    /// </summary>
    protected override bool FindFirstChar() {
      int textpos_local = runtextpos;
      string runtext_local = runtext;
      int runtextend_local = runtextend;
      if (textpos_local >= runtextend_local) {
        return false;
      }
      while (textpos_local < runtextend_local) {
        if (RegexRunner.CharInClass(runtext_local[textpos_local], "\0\0\u0001d")) {
          runtextpos = textpos_local;
          return true;
        }
        textpos_local++;
      }
      runtextpos = textpos_local;
      return false;
    }

    /// <summary>
    /// Reserves backtracking storage in the base class before Go runs.
    /// </summary>
    protected override void InitTrackCount() {
      runtrackcount = 5;
    }
  }

  internal class CUSTOMER_SHORTFactory11 : RegexRunnerFactory {
    protected override RegexRunner CreateInstance() {
      return new CUSTOMER_SHORTRunner11();
    }
  }

  public class CUSTOMER_SHORT : Regex {
    public CUSTOMER_SHORT() {
      pattern = "(\\s\\b[Gg][Oo][Oo][Gg][Ll][Ee]\\b\\s)";
      roptions = RegexOptions.None;
      // -10000 ticks equals -1 ms, the value of Regex.InfiniteMatchTimeout, so no time limit is
      // set by default.
      internalMatchTimeout = TimeSpan.FromTicks(-10000);
      factory = new CUSTOMER_SHORTFactory11();
      // Slots for group 0 and group 1.
      capsize = 2;
      InitializeReferences();
    }
    public CUSTOMER_SHORT(TimeSpan timeout) : this() {
      // Rejects an out-of-range timeout through the Regex base before overwriting the unlimited
      // default.
      ValidateMatchTimeout(timeout);
      internalMatchTimeout = timeout;
    }
  }
  #endregion
}
