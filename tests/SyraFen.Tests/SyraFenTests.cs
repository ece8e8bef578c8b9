using System;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.Linq;
using System.Threading;
using Xunit;

/// <summary>The popup relay started with its connection string beside the recorder-server stand-in: recorder events go to the popup clients on 3022 with the channel's name and the caller's phone-book entry.</summary>
public class SyraFenTests
{
    [Fact]
    public void RelaysANumberWithItsPhoneBookEntryAndCountsTheChannels()
    {
        string strServer = Guid.NewGuid().ToString();
        RecorderDb db = RecorderStandIn.Db("Syr", strServer);
        db.Exec("create table tblIMS_CompanyPerson (TF_Id nvarchar(50), iId int, chPFName nvarchar(50), chName nvarchar(50), bDelete bit, chFax nvarchar(20), chMobile nvarchar(20), "
           + string.Join(", ", Enumerable.Range(1, 10).Select(i => "chTel" + i + " nvarchar(20)")) + ")");
        db.Exec("insert into tblIMS_CompanyPerson (TF_Id, iId, chPFName, chName, bDelete, chFax, chMobile, chTel1) values ('p1', 7, 'Ali', 'Rezaei', 0, '', '', '02188776655')");
        db.Exec("insert into OfflineRecordServerPath (TF_Id, Path, Type, IsActive, RecorderServerPointer) values ('" + Guid.NewGuid() + "', 'rec', 1, 1, '" + strServer + "')");
        db.Exec("insert into OfflineChannel (RecordServerID, CardID, ChannelNum, Name) values (1, 1, 2, 'Reception')");
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(db.m_strConn);
        Assert.True(setting.NewIntSetting("edb5c9dc-7e89-4117-b239-333b6345384a", 2, 1));

        RecorderStandIn recorder = new RecorderStandIn(4);
        Process p = db.Start("SyraFen");
        BRIREVEL.clsTcpClient popup = null;
        try
        {
            ConcurrentQueue<string> popups = RecorderStandIn.Listen(3022, out popup);
            string strHeader = strServer + "$127.0.0.1$Reception$", strNumber = "Card:0x1 | Channel:2 | TelsaRecorder | Number | Type: DTMF_CID | Digit: 02188776655";
            Assert.True(RecorderDb.WaitFor(() => { recorder.Event(strNumber); Thread.Sleep(1000); return popups.Contains(strHeader + strNumber); }));
            Assert.True(RecorderDb.WaitFor(() => popups.Contains(strHeader + "Card:0x1 | Channel:2 | TelsaRecorder | CallWindowPhonebook | Id: 7 | Percent: 100 | Type: Tel | Name: Ali Rezaei")), string.Join("\n", popups));
            // The first event makes it ask the recorder for its channels; the licence pack count rises to what the servers have.
            Assert.True(recorder.WasSent("Card:- | Service:- | TelsaRecorder | AllChannelCount | ?"));
            Assert.True(RecorderDb.WaitFor(() => setting.GetIntValue("edb5c9dc-7e89-4117-b239-333b6345384a", 1) == 4));
            // Events of other subjects are not relayed.
            recorder.Event("Card:0x1 | Channel:2 | TelsaRecorder | Hook | Status: OffHook");
            recorder.Event("Card:0x1 | Channel:2 | TelsaRecorder | RecordingFileName | FileName: a.wav");
            Assert.True(RecorderDb.WaitFor(() => popups.Contains(strHeader + "Card:0x1 | Channel:2 | TelsaRecorder | RecordingFileName | FileName: a.wav")));
            Assert.DoesNotContain(popups, m => m.Contains("| Hook |"));
            Assert.Contains("cs?              : Get ConnectionString", RecorderDb.Console(2022, new[] { "?" }));
        }
        finally { popup?.Disconnect(); p.Kill(); p.WaitForExit(); recorder.Stop(); }
    }
}
