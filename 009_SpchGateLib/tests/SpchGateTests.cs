using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using SpchGateLib;
using Xunit;

/// <summary>
/// A gate made with `New SpchGate` and its events handled through the SpchGate interface, as the
/// dictation windows declare and handle theirs.
/// </summary>
public class SpchGateTests : IDisposable
{
    private readonly string mDir = Path.Combine(Path.GetTempPath(), "SpchGateTests" + Guid.NewGuid().ToString("N"));

    public SpchGateTests() { Directory.CreateDirectory(mDir); }

    public void Dispose() { Directory.Delete(mDir, true); }

    private string TextFile(params string[] lines)
    {
        string file = Path.Combine(mDir, Guid.NewGuid().ToString("N") + ".txt");
        File.WriteAllLines(file, lines);
        return file;
    }

    private static List<string> Words(Array textArray)
    {
        return textArray.Cast<text_t>().Select(t => t.sWord).ToList();
    }

    [Fact]
    public void TranscribedTextReachesHandlersAndSessionRoundTrips()
    {
        SpchGate gate = new SpchGate();
        List<string> events = new List<string>();
        List<text_t> recognised = new List<text_t>();
        gate.OpenSuccess += () => events.Add("OpenSuccess");
        gate.TranscriptionStart += () => events.Add("TranscriptionStart");
        gate.TextArrayNew += (ref Array a) => { events.Add("TextArrayNew"); recognised.AddRange(a.Cast<text_t>()); };
        gate.TranscriptionEnd += () => events.Add("TranscriptionEnd");

        Assert.Equal(asrc.asrc_SUCCESS, gate.OpenAsync(0));
        Assert.Equal(asrc.asrc_SUCCESS, gate.TranscribeFile(0, TextFile("Good morning.", "The witness is sworn")));

        Assert.Equal(new[] { "OpenSuccess", "TranscriptionStart", "TextArrayNew", "TextArrayNew", "TranscriptionEnd" }, events);
        Assert.Equal(new[] { "Good", "morning", ".", "The", "witness", "is", "sworn" }, recognised.Select(t => t.sWord));
        Assert.Equal(-1, recognised[2].fPeriod);
        Assert.True(recognised.Zip(recognised.Skip(1), (a, b) => a.lTime <= b.lTime).All(x => x));
        Assert.Equal(1, gate.IsSessionModified);

        string session = Path.Combine(mDir, "session.awl");
        Assert.Equal(asrc.asrc_SUCCESS, gate.SaveSession(0, session));
        Assert.Equal(0, gate.IsSessionModified);

        SpchGate loaded = new SpchGate();
        List<string> reloaded = new List<string>();
        bool success = false;
        loaded.TextArrayNew += (ref Array a) => reloaded.AddRange(Words(a));
        loaded.LoadSessionSuccess += () => success = reloaded.Count == recognised.Count;
        Assert.Equal(asrc.asrc_SUCCESS, loaded.LoadSessionAsync(0, session, 1));
        Assert.True(success);
        Assert.Equal(gate.GetPhrase(0, int.MaxValue), loaded.GetPhrase(0, int.MaxValue));
        string utterance;
        Assert.Equal(asrc.asrc_SUCCESS, loaded.GetUtterance(recognised[4].lTime, out utterance));
        Assert.Equal("The witness is sworn", utterance);
    }

    [Fact]
    public void CorrectionReplacesTheTimedWordsBetweenStartAndEnd()
    {
        ISpchGate gate = new SpchGate();
        SpchGate events = (SpchGate)gate;
        List<string> order = new List<string>();
        List<text_t> said = new List<text_t>();
        events.TextArrayNew += (ref Array a) => said.AddRange(a.Cast<text_t>());
        events.CorrectionStart += () => order.Add("start");
        events.TextArrayCorrection += (ref Array a) => order.Add(string.Join(" ", Words(a)));
        events.CorrectionEnd += () => order.Add("end");

        Assert.Equal(asrc.asrc_EngineClosed, gate.CorrectAsync(0, 0, 1, "x"));
        gate.OpenAsync(0);
        gate.TranscribeFile(0, TextFile("the whiteness is sworn"));

        Assert.Equal(asrc.asrc_SUCCESS, gate.CorrectAsync(0, said[1].lTime, said[1].lTime, "witness"));
        Assert.Equal(new[] { "start", "witness", "end" }, order);
        Assert.Equal("the witness is sworn", gate.GetPhrase(said[0].lTime, said[3].lTime));
        Assert.Equal(asrc.asrc_NotFound, gate.CorrectAsync(0, said[3].lTime + 10000, said[3].lTime + 20000, "x"));
        Assert.Equal(new[] { "start", "witness", "end", "end" }, order);
    }

    [Fact]
    public void SetEventExSilencesAndRestoresAnEventAndABadSessionFails()
    {
        SpchGate gate = new SpchGate();
        int topics = 0;
        bool failed = false;
        gate.TopicChanged += s => topics++;
        gate.LoadSessionFail += () => failed = true;

        gate.SetEventEx(0, false, event_t.EVENT_TOPIC_CHANGED, 0, 0);
        gate.ShowTopics(0, eTopicCommand.TopicCommand_New);
        Assert.Equal(0, topics);
        gate.SetEventEx(0, true, event_t.EVENT_TOPIC_CHANGED, 0, 0);
        gate.ShowTopics(0, eTopicCommand.TopicCommand_New);
        Assert.Equal(1, topics);

        Assert.Equal(asrc.asrc_NotFound, gate.LoadSessionAsync(0, Path.Combine(mDir, "none.awl"), 0));
        Assert.Equal(asrc.asrc_SUCCESS, gate.LoadSessionAsync(0, TextFile("not a session"), 0));
        Assert.True(failed);
    }
}
