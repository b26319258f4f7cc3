/*
 * Matches 10, any non-newline character, 10, again, 10, again, 10, eleven characters in all,
 * captured as group 0 and group 1. The Regex subclass sets the pattern and a factory whose runner
 * first skips ahead to the literal 10 and then lets Go test the full sequence at that spot.
 * Because nothing checks boundaries, a match can sit inside a longer string such as 110.10.10.100.
 */
namespace IPINTERN_1 {
  using System;
  using System.Text.RegularExpressions;

  #region Stored regular expression

  internal class IPINTERN_1Runner7 : RegexRunner {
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
      // The start position under marker 0 is what the failure loop puts back; the two runstack
      // pushes save it for group 1 and group 0.
      runtrack_local[--runtrackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 0;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      // The length check guards the two indexed reads, so fewer than two remaining characters fail
      // without reading past the end.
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
              if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0') {
                textpos_local += 2;
                CheckTimeout();
                if (textpos_local < textend && runtext_local[textpos_local++] != '\n') {
                  CheckTimeout();
                  if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0') {
                    // textpos_local is now 11 past the start.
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
        // Group 1 pops first, then group 0; both capture the same eleven characters.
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
        // Failure unwinds: marker 1 pops a saved start, and marker 0 restores the start position
        // and exits.
        while (true) {
          // The positions are synced because EnsureStorage may grow the stacks; the locals are
          // refreshed afterwards.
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
      // This is the match end on success and the unchanged start on failure.
      runtextpos = textpos_local;
    }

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
          // A '0' not preceded by '1' rules out only this pair, so the scan moves one step.
          textpos_local += 1;
        } else if (c == '1') {
          // A '1' may begin 10, so the next character is examined.
          textpos_local += 1;
        } else {
          // Any other character is in no 10, so the next possible pair ends two positions on.
          textpos_local += 2;
        }
      }
      // No 10 remains, so the scan reports the end of the text.
      runtextpos = runtextend;
      return false;
    }

    protected override void InitTrackCount() {
      runtrackcount = 5;
    }
  }

  internal class IPINTERN_1Factory7 : RegexRunnerFactory {
    protected override RegexRunner CreateInstance() {
      return new IPINTERN_1Runner7();
    }
  }

  public class IPINTERN_1 : Regex {
    public IPINTERN_1() {
      pattern = "(10.10.10.10)";
      roptions = RegexOptions.None;
      // -10000 ticks is -1 ms, Regex.InfiniteMatchTimeout, so matching is unlimited unless the
      // other constructor is used.
      internalMatchTimeout = TimeSpan.FromTicks(-10000);
      factory = new IPINTERN_1Factory7();
      // Slots for group 0 and group 1.
      capsize = 2;
      InitializeReferences();
    }
    public IPINTERN_1(TimeSpan timeout) : this() {
      // The Regex base rejects an out-of-range value here before it replaces the default.
      ValidateMatchTimeout(timeout);
      internalMatchTimeout = timeout;
    }
  }
  #endregion
}
