/*
 * Matches 10, a non-newline character, 10, another, 10, another, then 11, eleven characters in
 * all, captured as group 0 and group 1. The Regex subclass supplies the pattern and a factory for
 * the runner. FindFirstChar looks only for the opening 10, so many candidates reach Go and are
 * rejected by its final test. Go makes a single forward pass from runtextpos, and nothing checks
 * the characters around the match.
 */
namespace IPINTERN_2 {
  using System;
  using System.Text.RegularExpressions;

  #region Stored regular expression

  internal class IPINTERN_2Runner8 : RegexRunner {
    protected override void Go() {
      string runtext_local = runtext;
      int textend = runtextend;
      int capture_starting_pos;
      int[] runtrack_local = runtrack;
      int runtrackpos_local = runtrackpos;
      int[] runstack_local = runstack;
      int runstackpos_local = runstackpos;
      int textpos_local = runtextpos;
      bool matched = false;
      CheckTimeout();
      // The start position under marker 0 is restored if any test fails; the next two pushes save
      // it for group 1 and group 0.
      runtrack_local[--runtrackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 0;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      // The length test precedes the indexed reads so they never pass textend.
      if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0') {
        textpos_local += 2;
        CheckTimeout();
        // The separator accepts anything except '\n'.
        if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
          CheckTimeout();
          if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0') {
            textpos_local += 2;
            CheckTimeout();
            if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
              CheckTimeout();
              if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0') {
                textpos_local += 2;
                CheckTimeout();
                if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
                  CheckTimeout();
                  if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '1') {
                    textpos_local += 2;
                    matched = true;
                  }
                }
              }
            }
          }
        }
      }
      if (matched) {
        CheckTimeout();
        // Group 1 is popped before group 0, the reverse of the saves, and both take the same span.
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
        // Failure unwinds: marker 1 releases a saved start, and marker 0 brings back the start
        // position.
        while (true) {
          // EnsureStorage may replace the stacks, so the positions are saved before it and
          // reloaded after.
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
      // This holds the match end on success and the attempt's start on failure.
      runtextpos = textpos_local;
    }

    /// <summary>
    /// Searches for the pair 10 by testing its second character. For "a10" it begins at index 1
    /// ('1'), steps to 2 ('0'), and reports a start at 1.
    /// </summary>
    protected override bool FindFirstChar() {
      string runtext_local = runtext;
      int textend = runtextend;
      int textpos_local = runtextpos + 1;
      while (textpos_local < textend) {
        char c = runtext_local[textpos_local];
        if (c == '0') {
          if (runtext_local[textpos_local - 1] == '1') {
            runtextpos = textpos_local - 1;
            return true;
          }
          textpos_local += 1;
        } else if (c == '1') {
          // A '1' could open 10, so the very next character is checked.
          textpos_local += 1;
        } else {
          // A character outside "10" cannot be in the pair, so two positions are skipped.
          textpos_local += 2;
        }
      }
      // No opening pair remains, so the search gives up at the end of the text.
      runtextpos = runtextend;
      return false;
    }

    protected override void InitTrackCount() {
      runtrackcount = 5;
    }
  }

  internal class IPINTERN_2Factory8 : RegexRunnerFactory {
    protected override RegexRunner CreateInstance() {
      return new IPINTERN_2Runner8();
    }
  }

  public class IPINTERN_2 : Regex {
    public IPINTERN_2() {
      pattern = "(10.10.10.11)";
      roptions = RegexOptions.None;
      // -10000 ticks is -1 ms, Regex.InfiniteMatchTimeout, so no time limit is set by default.
      internalMatchTimeout = TimeSpan.FromTicks(-10000);
      factory = new IPINTERN_2Factory8();
      capsize = 2;
      InitializeReferences();
    }
    public IPINTERN_2(TimeSpan timeout) : this() {
      // The Regex base rejects an out-of-range value before it is stored.
      ValidateMatchTimeout(timeout);
      internalMatchTimeout = timeout;
    }
  }
  #endregion
}
