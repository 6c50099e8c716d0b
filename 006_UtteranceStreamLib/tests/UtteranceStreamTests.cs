/*
 * Xunit tests that make a stream with `new UtteranceStream()` and drive it through that interface:
 * dictation, edits, time and position lookups, corrections, events and files. Most tests start
 * from TwoUtterances, which feeds word and time pairs through Dictate to AppendFromDictation and
 * puts a line break between two utterances. The results are checked by rebuilding the text with
 * Text. Events are checked with lambdas that record or mirror what the stream reports. Each test
 * instance gets its own temporary directory from the constructor, and Dispose removes it.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using UtteranceStreamLib;
using Xunit;

/// <summary>
/// The stream made with `New UtteranceStream` and used through that interface, as the editors do:
/// dictation drawn at a position, then edits, corrections, lookups and files.
/// </summary>
public class UtteranceStreamTests : IDisposable
{
    /// <summary>
    /// The "N" GUID format gives 32 hex digits without hyphens, so every instance gets a directory
    /// of its own; xUnit makes one instance per test.
    /// </summary>
    private readonly string mDir = Path.Combine(Path.GetTempPath(), "UtteranceStreamTests" + Guid.NewGuid().ToString("N"));

    public UtteranceStreamTests() { Directory.CreateDirectory(mDir); }

    /// <summary>
    /// The recursive delete also removes the saved stream and the bad file that the file test
    /// writes.
    /// </summary>
    public void Dispose() { Directory.Delete(mDir, true); }

    /// <summary>One utterance: the words as drawn (with their spaces) and their times.</summary>
    private static bool Dictate(UtteranceStream s, int position, int timeOfDay, params object[] wordsAndTimes)
    {
        List<stream_text_t> words = new List<stream_text_t>();
        // wordsAndTimes must alternate a string and an int. Each even index is the word as drawn,
        // trailing spaces included, and the next index is its time. A wrong type fails the cast,
        // and an odd count indexes past the end.
        for (int i = 0; i < wordsAndTimes.Length; i += 2)
            words.Add(new stream_text_t { sTranslated = (string)wordsAndTimes[i], lTime = (int)wordsAndTimes[i + 1], sDictated = "" });
        // AppendFromDictation takes the words by ref as an Array, so the list is copied into a
        // variable of that type.
        Array array = words.ToArray();
        return s.AppendFromDictation(timeOfDay, position, false, ref array, words.Count);
    }

    private static string Text(UtteranceStream s)
    {
        return string.Concat(Enumerable.Range(0, s.Length).Select(i => s.GetCharacter(i)));
    }

    /// <summary>"Good morning.  \r" at 14:30, then "The witness is sworn." at 14:31.</summary>
    private static UtteranceStream TwoUtterances()
    {
        UtteranceStream s = new UtteranceStream();
        Assert.True(Dictate(s, 0, 1430, "Good ", 1000, "morning.  ", 1400));
        // The "\r\n" added at the end appears in the text as a single "\r". The first utterance
        // and its break therefore fill positions 0 to 15 ("Good morning.  " is 15 characters), and
        // the second utterance starts at 16.
        Assert.True(s.Modify("\r\n", "", false, 0, s.Length, state_t.ST_KEYBOARD, false, false));
        Assert.True(Dictate(s, s.Length, 1431, "The ", 61000, "witness ", 61300, "is ", 61700, "sworn.", 62000));
        return s;
    }

    [Fact]
    public void EditsKeepTheTextAndItsTimesInStep()
    {
        UtteranceStream s = TwoUtterances();
        Assert.Equal("Good morning.  \rThe witness is sworn.", Text(s));
        Assert.True(s.EndsInNewLine == false);

        // "very " goes in at 5, before "morning.". Position 10 is then the "m" of "morning.",
        // which keeps its time of 1400.
        Assert.True(s.Modify("very ", "", false, 0, 5, state_t.ST_KEYBOARD, false, false));
        Assert.Equal("Good very morning.", Text(s).Substring(0, 18));
        Assert.Equal(state_t.STATE_KEYBOARD, s.GetState(5));
        Assert.Equal(1400, s.PositionToTime(10));
        // Remove is given the text expected at 5 to 9. "nice " does not match the "very " there,
        // so nothing is removed and false comes back.
        Assert.False(s.Remove(5, 5, true, false, "nice "));
        Assert.True(s.Remove(5, 5, true, false, "very "));
        Assert.Equal("Good morning.", Text(s).Substring(0, 13));

        // With the third argument true, "W" replaces the "w" at 20 instead of being added, so "The
        // Witness" keeps its length of 11.
        Assert.True(s.Modify("W", "", true, 0, 20, state_t.ST_KEYBOARD, false, false));
        Assert.Equal("The Witness", Text(s).Substring(16, 11));
        Assert.False(s.Modify("x", "", false, 2, s.Length - 1, state_t.ST_KEYBOARD, false, false));

        int start, length;
        // The last token is "sworn.": it starts at 16 + 15 = 31, after "The Witness is ", and is 6
        // characters long.
        s.DeleteLastToken(out start, out length);
        Assert.Equal("The Witness is ", Text(s).Substring(16));
        Assert.Equal(new[] { 31, 6 }, new[] { start, length });
    }

    [Fact]
    public void TimesAndPositionsMapBothWays()
    {
        UtteranceStream s = TwoUtterances();
        int start = 0, end = 0;
        // "witness" spans 20 to 26. Its range runs from its own time, 61300, to the time of the
        // next word, "is", at 61700.
        s.SelectionToTimeRange(20, 7, ref start, ref end);
        Assert.Equal(61300, start);
        Assert.Equal(61700, end);
        int pos, len;
        // In the other direction, both words timed within 61300 to 61700 are selected, with their
        // trailing spaces.
        s.TimeRangeToSelection(61300, 61700, out pos, out len);
        Assert.Equal("witness is ", Text(s).Substring(pos, len));
        s.TimeRangeToSelection(99000, 99000, out pos, out len);
        Assert.Equal(0, len);

        // The expected strings fit the utterance's time of day plus the word's offset from the
        // utterance's first word. Position 34 is in "sworn." at 62000, one second after "The" at
        // 61000, under 14:31, which gives 14:31:01.
        Assert.Equal("14:30:00", s.PositionToTimeOfDayString(1));
        Assert.Equal("14:31:01", s.PositionToTimeOfDayString(34));
        // The position for 14:31:00 is 16, the start of the second utterance.
        Assert.Equal(20, s.TimeToPosition(14, 31, 0) + 4);
        Assert.Equal(2, s.DurationInMinutes);

        int uStart, uLength, tStart, tEnd;
        s.GetUtterance(22, true, out uStart, out uLength, out tStart, out tEnd);
        Assert.Equal(new[] { 16, 21, 61000, 62000 }, new[] { uStart, uLength, tStart, tEnd });
        Assert.True(s.IsInHighlightedUterance(30));
        Assert.False(s.IsInHighlightedUterance(3));
        // Searching forward from 2 finds the second utterance at 16; searching back from 16 finds
        // the first at 0.
        Assert.Equal(16, s.NextUtteranceStart(2, true));
        Assert.Equal(0, s.NextUtteranceStart(16, false));
        bool conflicts = false;
        Assert.True(s.SelectionCrossesUtterances(ref conflicts, 10, 10));
        Assert.True(s.IsCorrectableFlag);
    }

    [Fact]
    public void CorrectionsGatherTheirUtterancesAndFollowTheirState()
    {
        UtteranceStream s = TwoUtterances();
        s.UseLastDeletedUtterance = true;
        Assert.True(s.Remove(20, 7, false, false, "witness"));
        Assert.True(s.Modify("defendant", "", false, 0, 20, state_t.INSERT_CORRECTION, false, false));
        List<string> asked = new List<string>();
        // The handler answers by ref with a lowercase wording: the first utterance's when its
        // first argument is 1000, otherwise the second's. The expected correction begins with that
        // lowercase "the", so the correction is built on the handler's answer.
        s.OriginalTextRequest += (int a, int b, ref string text) => { asked.Add(a + "-" + b); text = a == 1000 ? "good morning." : "the witness is sworn."; };

        Array corrections = null;
        bool error = true;
        // error starts out true, so the check below shows that the call cleared it.
        Assert.True(s.GetCorrections(ref corrections, true, ref error));
        Assert.False(error);
        correction_t c = (correction_t)corrections.GetValue(0);
        Assert.Single(corrections);
        Assert.Equal("the defendant is sworn.", c.sCorrectedText);
        Assert.Equal(new[] { 16, 61000, 62000 }, new[] { c.lCorrectionStart, c.lTimeStart, c.lTimeStop });

        correction_t one = new correction_t();
        Assert.True(s.GetCorrection(22, ref one));
        Assert.False(s.GetCorrection(2, ref one));

        List<string> keyboard = new List<string>();
        s.ToKeyboardColor += (a, b) => keyboard.Add(a + "+" + b);
        // Setting ST_GOTO_KEYBOARD at 20 reports the 9 characters of "defendant" as recolored.
        // After that the utterance has no correction and toggling it is refused as locked. The
        // first utterance, never corrected, cannot be toggled at all.
        s[20] = state_t.ST_GOTO_KEYBOARD;
        Assert.Equal(new[] { "20+9" }, keyboard);
        Assert.Equal(state_t.STATE_KEYBOARD, s.GetState(21));
        Assert.False(s.GetCorrection(22, ref one));
        Assert.Equal(toggle_correction_result.toggle_correction_result_locked, s.ToggleCorrection(21));
        Assert.Equal(toggle_correction_result.toggle_correction_result_cannot, s.ToggleCorrection(2));
    }

    [Fact]
    public void AToggledCorrectionIsAppliedOnce()
    {
        UtteranceStream s = TwoUtterances();
        Assert.True(s.Modify("Very ", "", false, 0, 0, state_t.ST_KEYBOARD, false, false));
        Assert.True(s.CanToggle(0));
        Array ranges = null;
        s.ToCorrectionColor += (ref Array r) => ranges = r;
        // Toggling the keyboard insertion "Very " makes it a correction, reported as the range 0
        // to 5. The correction then holds the first utterance without its line break.
        Assert.Equal(toggle_correction_result.toggle_correction_result_ok, s.ToggleCorrection(1));
        Assert.Equal(new range_t { lStart = 0, lLength = 5 }, (range_t)ranges.GetValue(0));
        Array corrections = null;
        bool error = false;
        Assert.True(s.GetCorrections(ref corrections, false, ref error));
        Assert.Equal("Very Good morning.  ", ((correction_t)corrections.GetValue(0)).sCorrectedText);

        // Once the state is set to applied, no corrections remain, and Recolor lists the 5
        // characters as applied and none as corrected.
        s[0] = state_t.state_applied;
        Assert.Equal(state_t.STATE_APPLIED, s.GetState(0));
        Assert.False(s.GetCorrections(ref corrections, false, ref error));
        Array dictation = null, corrected = null, applied = null;
        s.Recolor(ref dictation, ref corrected, ref applied);
        Assert.Equal(new range_t { lStart = 0, lLength = 5 }, (range_t)applied.GetValue(0));
        Assert.Empty(corrected);
    }

    [Fact]
    public void StampsConflictsAndIndexesAreToldToTheEditorThatMirrorsThem()
    {
        UtteranceStream s = TwoUtterances();
        // " [sworn|shown] " is 15 characters, so once it is appended it starts at Length - 15.
        Array conflictWord = new[] { new stream_text_t { sTranslated = " [sworn|shown] ", lTime = 63000, fIsConflicts = -1 } };
        Assert.True(s.AppendFromDictation(1432, s.Length, false, ref conflictWord, 1));
        string editor = Text(s);
        // The handler mirrors each stamp edit on a copy of the text: it replaces l characters at p
        // with the stamp text, or with "\r" when removing. The checks below show that the copy
        // stays equal to the stream's text.
        s.TimeStamp += (p, l, remove, text) => editor = editor.Substring(0, p) + (remove ? "\r" : text) + editor.Substring(p + l);
        Assert.True(s.InsertTimeStamps(false, false));
        Assert.StartsWith("Good morning.  \r00:01:00\tThe witness", editor);
        Assert.Equal(editor, Text(s));
        Assert.True(s.RemoveTimeStamps());
        Assert.Equal(editor, Text(s));

        int start = 0, length = 0;
        Assert.False(s.IsConflicts(3, ref start, ref length));
        string chosen = null;
        s.ResolveConflict_Event += (p, l, text) => chosen = p + ":" + l + ":" + text;
        // The bracketed choice starts at conflict + 1 and is 13 characters. Choosing 2 reports
        // "shown", and a click inside reports "sworn".
        int conflict = s.Length - 15;
        Assert.True(s.IsConflicts(conflict + 3, ref start, ref length));
        s.ResolveConflict(start, 2);
        Assert.Equal(conflict + 1 + ":13:shown", chosen);
        Assert.True(s.ClickAt(conflict + 3));
        Assert.Equal(conflict + 1 + ":13:sworn", chosen);

        // "witness" (20, 7) becomes index item 5. Adding "Index 99" (8 characters) at 0 moves it
        // to 28 and puts "99" at 6, which is labeled for the same item. UpdateIndexes asks for the
        // page of position 28, gets 7 and writes it over "99", giving "Index 7Good".
        Assert.True(s.AddIndexItem(20, 7, 5));
        Assert.True(s.Modify("Index 99", "", false, 0, 0, state_t.ST_KEYBOARD, false, false));
        Assert.True(s.AddIndexLabel(6, 2, 5));
        s.PageNumberRequest += (int p, ref int page) => page = p == 28 ? 7 : 0;
        int updated = -1;
        s.UpdatePageNumber += (p, l, page) => updated = page;
        Assert.True(s.UpdateIndexes());
        Assert.Equal(7, updated);
        Assert.Equal("Index 7Good", Text(s).Substring(0, 11));
    }

    [Fact]
    public void SaveAndLoadKeepWhatTheEditorPutIn()
    {
        UtteranceStream s = TwoUtterances();
        // The dictated text "*Q*" with the last argument true leaves a marker, which GetNextMarker
        // reports after loading at 0, 2 characters long.
        Assert.True(s.Modify("Q\t", "*Q*", false, 0, 0, state_t.ST_KEYBOARD, false, true));
        Assert.True(s.Modify("^^^", "", false, 0, s.Length, state_t.ST_KEYBOARD, false, false));
        s.CreateField(s.Length - 3);
        // After "Q\t" the second utterance starts at 18, so "deft" goes in at 22, before
        // "witness", giving "The deftwitness is sworn.".
        Assert.True(s.Modify("deft", "", false, 0, 22, state_t.ST_CORR, false, false));
        string file = Path.Combine(mDir, "job.stream");
        s.Save(file);

        UtteranceStream t = new UtteranceStream();
        t.Load(file, null);
        Assert.Equal(Text(s), Text(t));
        Assert.Equal(Enumerable.Range(0, s.Length).Select(s.GetState), Enumerable.Range(0, t.Length).Select(t.GetState));
        Assert.Equal(Enumerable.Range(0, s.Length).Select(s.PositionToTime), Enumerable.Range(0, t.Length).Select(t.PositionToTime));
        int mp = 0, ms, ml;
        string dictated;
        Assert.True(t.GetNextMarker(ref mp, out ms, out ml, out dictated));
        Assert.Equal("0 2 *Q*", ms + " " + ml + " " + dictated);
        int fs, fl;
        Assert.True(t.NextField(0, true, out fs, out fl));
        Assert.Equal(new[] { t.Length - 1, 1 }, new[] { fs, fl });
        correction_t c = new correction_t();
        Assert.True(t.GetCorrection(22, ref c));
        Assert.Equal("The deftwitness is sworn.", c.sCorrectedText);

        int chunk = 16;
        // A 16-character chunk from position 2 skips "Q\t" and holds "Good morning.  \r". Position
        // 8 in it is the "n" of "morning.", timed at 1400.
        Assert.True(t.SaveStreamChunk(file, 2, ref chunk));
        UtteranceStream u = new UtteranceStream();
        Assert.True(u.AppendStreamChunk(file, ref chunk));
        Assert.Equal(Text(t).Substring(2, 16), Text(u));
        Assert.Equal(1400, u.PositionToTime(8));
        // Also writes a one-character file and passes its path on, so Load is expected to throw
        // InvalidDataException for a file that is not a stream.
        Assert.Throws<InvalidDataException>(() => u.Load(Path.Combine(mDir, "job.stream.bad").Also(f => File.WriteAllText(f, "x")), null));
    }
}

internal static class TestExtensions
{
    /// <summary>
    /// Runs the action on the string and returns the same string, so a side effect can sit inside
    /// an expression.
    /// </summary>
    public static string Also(this string s, Action<string> a) { a(s); return s; }
}
