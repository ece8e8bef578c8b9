using System;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.Linq;
using System.Threading;
using Xunit;

/// <summary>The IVR program started with its connection string beside the recorder-server stand-in: the dial check on 3027, and the outgoing-call job of a channel.</summary>
public class AlbeRexTests
{
    [Fact]
    public void DialsACheckCallAndStartsTheOutgoingJobBehindItsLicence()
    {
        RecorderDb db = RecorderStandIn.Db("Alb", Guid.NewGuid().ToString());
        db.Exec("insert into OfflineChannel (TF_Id, RecordServerID, CardID, ChannelNum) values ('" + Guid.NewGuid() + "', 1, 1, 1)");
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(db.m_strConn);
        Assert.True(setting.NewStrSetting_WithoutEncription("5030f9db-147e-4dc9-8b04-cf9f37fcea4f", "127.0.0.1 0x01", 1));
        Assert.True(setting.NewStrSetting_WithoutEncription("1cf2abf0-cdba-4057-9bef-c0743075a3cd", "9", 1));

        RecorderStandIn recorder = new RecorderStandIn(2);
        Process p = db.Start("AlbeRex");
        BRIREVEL.clsTcpClient client = null;
        try
        {
            ConcurrentQueue<string> steps = RecorderStandIn.Listen(3027, out client);
            // The channel count comes from the card's structure; a hook question is asked until the channel is on hook.
            Assert.True(recorder.WasSent("Card:0x1 | Channel:- | TelsaRecorder | CardStruct | ?"));
            // A call is dialled only once the recorder's answer, which follows the question, has
            // given the channel count.
            Thread.Sleep(1000);
            client.SendMsg("201|5551234");
            Assert.True(RecorderDb.WaitFor(() => steps.Any(s => s.Contains("EndCall > ") && s.Contains("Hook | Status: OnHook")), 40), string.Join("\n", steps));
            Assert.Equal(new[] { "Init", "SendHookStatus", "OnHook", "CallNumber", "HookFlash", "EndCall" },
                steps.Select(s => s.Split(':', '>')[1].Trim().Split(' ')[0]).Distinct().ToArray());
            Assert.True(recorder.WasSent("Card:0x1 | Channel:1 | TelsaRecorder | DtmfSend | Value: 9,,,5,5,5,1,2,3,4"));
            Assert.True(recorder.WasSent("Card:0x1 | Channel:1 | TelsaRecorder | DtmfSend | Value: 2,0,1"));
            // A minute after its start it asks the recorder which job each channel has; the outgoing call then waits for its licence.
            Assert.True(recorder.WasSent("Card:All | Channel:All | TelsaRecorder | IvrJob | ?", 90), string.Join("\n", recorder.m_Received));
            string[] console = RecorderDb.Console(2027, new[] { "?" }, 12);
            Assert.Contains("cs?              : Get ConnectionString", console);
            Assert.Contains(console, l => l.Contains("No AVR_AutoCall License"));
            // With the recorder gone no hook answer comes: each channel is given up as not on hook and the check ends.
            recorder.Stop();
            client.SendMsg("201|5551234");
            Assert.True(RecorderDb.WaitFor(() => steps.Any(s => s == "Channel 1, State : Finish"), 30), string.Join("\n", steps));
        }
        finally { client?.Disconnect(); p.Kill(); p.WaitForExit(); if (!recorder.m_Process.HasExited) recorder.Stop(); }
    }
}
