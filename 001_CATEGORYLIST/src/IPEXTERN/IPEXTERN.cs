/*
 * Matches the literal 100 four times, with any single character other than a newline between each
 * pair, and captures those 15 characters as group 0 and group 1. The Regex subclass supplies the
 * pattern and a factory for the runner. The runner's FindFirstChar uses a skipping search for the
 * literal 100 to place runtextpos, and Go tests the full sequence at that position only. No
 * boundary test is made, so a match may begin or end next to other digits.
 */
namespace IPEXTERN {
  using System;
  using System.Text.RegularExpressions;

  #region Stored regular expression

  internal class IPEXTERNRunner6 : RegexRunner {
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
      // Marker 0 and the start position beneath it let the failure loop restore the starting
      // point; the next two pushes save the start for group 1 and group 0.
      runtrack_local[--runtrackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 0;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      // Each 100 is tested as a block: the length check comes first so the three indexed reads
      // stay inside the text. With only two characters left, the test fails without reading.
      if (3 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0' && runtext_local[textpos_local + 2] == '0') {
        textpos_local += 3;
        CheckTimeout();
        // The separator test accepts any character except '\n', as an unescaped '.' does, so
        // 100-100-100-100 is accepted like 100.100.100.100.
        if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
          CheckTimeout();
          if (3 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0' && runtext_local[textpos_local + 2] == '0') {
            textpos_local += 3;
            CheckTimeout();
            if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
              CheckTimeout();
              if (3 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0' && runtext_local[textpos_local + 2] == '0') {
                textpos_local += 3;
                CheckTimeout();
                if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
                  CheckTimeout();
                  if (3 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0' && runtext_local[textpos_local + 2] == '0') {
                    // At this point textpos_local is exactly 15 past the start.
                    textpos_local += 3;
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
        // Group 1 is popped first because it was saved last; both groups span the same 15
        // characters.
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
        // Failure unwinds the track stack: each marker 1 releases a saved start, and marker 0
        // restores the start position.
        while (true) {
          // EnsureStorage may replace the arrays, so positions go to the fields first and the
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
      runtextpos = textpos_local;
    }

    /// <summary>
    /// Checks the third character of each candidate window first. If fewer than three characters
    /// remain, the loop never runs and the method returns false.
    /// </summary>
    protected override bool FindFirstChar() {
      string runtext_local = runtext;
      int textend = runtextend;
      int textpos_local = runtextpos + 2;
      while (textpos_local < textend) {
        char c = runtext_local[textpos_local];
        // A '0' may be the last character of 100, so the two characters before it decide; for
        // "ab100" the scan starts at index 2 ('1'), jumps to 4, and finds a start at 2.
        if (c == '0') {
          if (runtext_local[textpos_local - 1] == '0' && runtext_local[textpos_local - 2] == '1') {
            runtextpos = textpos_local - 2;
            return true;
          }
          // A '0' with the wrong neighbours may still be the middle of 100, so the next possible
          // end is one step on.
          textpos_local += 1;
        } else if (c == '1') {
          // A '1' can only be the first of 100, so the earliest possible end is two ahead.
          textpos_local += 2;
        } else {
          // Any other character lies in no 100, so the next window can end three positions on.
          textpos_local += 3;
        }
      }
      // No candidate was found, so the base class sees the text as exhausted.
      runtextpos = runtextend;
      return false;
    }

    protected override void InitTrackCount() {
      // Reserves the base class's backtracking storage.
      runtrackcount = 5;
    }
  }

  internal class IPEXTERNFactory6 : RegexRunnerFactory {
    protected override RegexRunner CreateInstance() {
      return new IPEXTERNRunner6();
    }
  }

  public class IPEXTERN : Regex {
    public IPEXTERN() {
      pattern = "(100.100.100.100)";
      roptions = RegexOptions.None;
      // -10000 ticks is -1 ms, Regex.InfiniteMatchTimeout, so there is no default limit.
      internalMatchTimeout = TimeSpan.FromTicks(-10000);
      factory = new IPEXTERNFactory6();
      capsize = 2;
      InitializeReferences();
    }
    public IPEXTERN(TimeSpan timeout) : this() {
      // The base validates the value and rejects out-of-range values before it is stored.
      ValidateMatchTimeout(timeout);
      internalMatchTimeout = timeout;
    }
  }
  #endregion
}
