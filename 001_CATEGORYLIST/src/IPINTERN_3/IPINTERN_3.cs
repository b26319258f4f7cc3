namespace IPINTERN_3 {
  using System;
  using System.Text.RegularExpressions;

  #region Stored regular expression

  internal class IPINTERN_3Runner9 : RegexRunner {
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
      // Marker 0 with the saved start underneath lets the failure loop restore the position; the
      // following two pushes save it for group 1 and group 0.
      runtrack_local[--runtrackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 0;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      runstack_local[--runstackpos_local] = textpos_local;
      runtrack_local[--runtrackpos_local] = 1;
      CheckTimeout();
      // The length test guards the two reads; a match needs at least eleven characters from the
      // start.
      if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '0') {
        textpos_local += 2;
        CheckTimeout();
        // The separator can be any character other than '\n', so 10_10_10_12 also matches.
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
                  if (2 <= textend - textpos_local && runtext_local[textpos_local] == '1' && runtext_local[textpos_local + 1] == '2') {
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
        // Group 1 pops first and group 0 second; both record the same eleven-character span.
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
        // Failure unwinds: marker 1 drops a saved start from runstack, and marker 0 restores the
        // start position and ends the loop.
        while (true) {
          // Positions go to the fields because EnsureStorage may reallocate the stacks; the locals
          // are reloaded afterwards.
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
      // This leaves the match end on success and the original start on failure.
      runtextpos = textpos_local;
    }

    /// <summary>
    /// Finds the next 10 by testing second characters. In "..10" it reads '.' at index 1, skips to
    /// 3 ('0'), sees '1' at 2, and returns 2.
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
          // A '1' may begin the pair, so the next position is checked.
          textpos_local += 1;
        } else {
          // Other characters cannot be part of 10, so two positions are skipped.
          textpos_local += 2;
        }
      }
      // No 10 was found, so runtextpos moves to the end and the base class stops.
      runtextpos = runtextend;
      return false;
    }

    protected override void InitTrackCount() {
      runtrackcount = 5;
    }
  }

  internal class IPINTERN_3Factory9 : RegexRunnerFactory {
    protected override RegexRunner CreateInstance() {
      return new IPINTERN_3Runner9();
    }
  }

  public class IPINTERN_3 : Regex {
    public IPINTERN_3() {
      pattern = "(10.10.10.12)";
      roptions = RegexOptions.None;
      // -10000 ticks is -1 ms, Regex.InfiniteMatchTimeout, so this constructor sets no time limit.
      internalMatchTimeout = TimeSpan.FromTicks(-10000);
      factory = new IPINTERN_3Factory9();
      capsize = 2;
      InitializeReferences();
    }
    public IPINTERN_3(TimeSpan timeout) : this() {
      // The Regex base rejects an out-of-range value before it replaces the default.
      ValidateMatchTimeout(timeout);
      internalMatchTimeout = timeout;
    }
  }
  #endregion
}
