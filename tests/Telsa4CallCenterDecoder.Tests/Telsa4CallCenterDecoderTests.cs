using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using Xunit;

/// <summary>The decoder program started with its connection string, on this Persian month's message table.</summary>
public class DecoderFixture : IDisposable
{
    public const string Link = "11111111-1111-1111-1111-111111111111";
    public readonly RecorderDb Db = new RecorderDb("Dec", true);
    public readonly string Month, Archive = Path.Combine(Path.GetTempPath(), "Dec" + Guid.NewGuid().ToString("N"));
    readonly Process m_Program;

    public DecoderFixture()
    {
        PersianCalendar pc = new PersianCalendar();
        Month = pc.GetYear(DateTime.Now).ToString("0000") + pc.GetMonth(DateTime.Now).ToString("00");
        Db.CallCenter("CallCenterMessage_" + Month);
        Db.CallInfo("OfflineCallInfo_" + Month);
        Db.Exec("insert into OfflineChannel (ChannelID, CallCenterCo) values (3, '6')");
        Db.Exec("insert into CallCenterPhysicalLayer (TF_Id, PortType, Port) values ('" + Link + "', 'Serial', 'COM1')");
        Db.Exec("insert into CallCenterFormat (TF_Id, PhysicalLayerId, chPatternName, chPatternKey, chPatternFormat, iDirection) values ('" + Guid.NewGuid() + "', '" + Link + "', 'Default', '', ':DATE_mdy:,:TIME_S:,:EXT:,:CO:,:CALLNUM:,:DURATION:', 1)");
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(Db.m_strConn);
        Assert.True(setting.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "localhost", 1));
        Assert.True(setting.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", Archive, 1));
        Raw("03/15/24 10:28:30AM 101 06 02188776655 00:01:30");
        m_Program = Db.Start("Telsa4CallCenterDecoder");
    }

    public void Raw(string strMessage)
    {
        Db.Exec("insert into CallCenterMessage_" + Month + " (TF_Id, RawMessage, PhysicalLayerId) values ('" + Guid.NewGuid() + "', '" + strMessage + "', '" + Link + "')");
    }

    public void Dispose()
    {
        m_Program.Kill();
        m_Program.WaitForExit();
    }
}

public class Telsa4CallCenterDecoderTests : IClassFixture<DecoderFixture>
{
    readonly DecoderFixture m_f;
    public Telsa4CallCenterDecoderTests(DecoderFixture f) { m_f = f; }

    [Fact]
    public void DecodesWaitingMessagesIntoTheirFieldsAndArchivesTheLine()
    {
        string strTable = "CallCenterMessage_" + m_f.Month;
        Assert.True(RecorderDb.WaitFor(() => m_f.Db.Scalar("select count(*) from " + strTable + " where Status = 1").ToString() == "1"), "not decoded");
        var r = m_f.Db.Fill("select StartDate, StartTime, Ext, Co, CallNumber, Duration, Direction from " + strTable).Rows[0];
        Assert.Equal("20240315 102830 101 06 02188776655 90 1", string.Join(" ", r.ItemArray));
        PersianCalendar pc = new PersianCalendar();
        DateTime d = new DateTime(2024, 3, 15);
        string strFile = Path.Combine(m_f.Archive, "CallCenterRecord", "WriteToFile", "Serial_COM1", pc.GetYear(d).ToString(), pc.GetMonth(d).ToString("00"), pc.GetDayOfMonth(d).ToString("00"), "20240315.txt");
        Assert.True(RecorderDb.WaitFor(() => File.Exists(strFile)), strFile);
        Assert.Contains(DecoderFixture.Link + ">>03/15/24 10:28:30AM 101 06", File.ReadAllText(strFile));
    }

    [Fact]
    public void MapsAProcessedCallToTheMessagesOfItsCoAndTime()
    {
        string strCallId = Guid.NewGuid().ToString();
        Assert.True(RecorderDb.WaitFor(() => m_f.Db.Fill("select MessageID from CallCenterMessage_" + m_f.Month + " where Ext = '101'").Rows.Count == 1), "not decoded");
        m_f.Db.Exec("insert into OfflineCallInfo_" + m_f.Month + " (TF_Id, CallId, ChannelID, CallType, Duration, StartSaveDataGregorian, StartSaveTime, IsProcessed) values ('"
            + Guid.NewGuid() + "', '" + strCallId + "', 3, 'Outgoing', 60, 20240315, 102900, 1)");
        Assert.True(RecorderDb.WaitFor(() => m_f.Db.Scalar("select count(*) from OfflineCallInfo_" + m_f.Month + " where CallCenterTone is not null").ToString() == "1", 60));
        Assert.Equal("02188776655 101", string.Join(" ", m_f.Db.Fill("select CallCenterTone, CallCenterSubscriber from OfflineCallInfo_" + m_f.Month).Rows[0].ItemArray));
        Assert.Equal(strCallId, m_f.Db.Scalar("select CallID from CallCenterMessage_" + m_f.Month + " where Ext = '101'"));
    }

    [Fact]
    public void MapsACallWhoseWindowCrossesMidnight()
    {
        // Tables of another month, so the month table of the cases above keeps its one call.
        m_f.Db.CallCenter("CallCenterMessage_140001");
        m_f.Db.CallInfo("OfflineCallInfo_140001");
        m_f.Db.Exec("insert into CallCenterMessage_140001 (TF_Id, Status, StartDate, StartTime, Ext, Co, Direction, CallNumber, IsInternal) values ('" + Guid.NewGuid() + "', 1, 20240315, 235950, '104', '6', 0, '02144556677', 0)");
        m_f.Db.Exec("insert into OfflineCallInfo_140001 (TF_Id, CallId, ChannelID, CallType, Duration, StartSaveDataGregorian, StartSaveTime, IsProcessed) values ('"
            + Guid.NewGuid() + "', '" + Guid.NewGuid() + "', 3, 'Incoming', 10, 20240316, 5, 1)");
        Assert.True(RecorderDb.WaitFor(() => m_f.Db.Scalar("select count(*) from OfflineCallInfo_140001 where CallCenterTone is not null").ToString() == "1", 60));
        Assert.Equal("02144556677 104", string.Join(" ", m_f.Db.Fill("select CallCenterTone, CallCenterSubscriber from OfflineCallInfo_140001").Rows[0].ItemArray));
    }

    [Fact]
    public void UpdateSettingFromTheConsoleReloadsThePatterns()
    {
        // Port 2024 is taken on these machines, so the command is handed on as MSILog hands on a logged-in client's line.
        Type main = typeof(Telsa4CallCenterDecoder.clsMain);
        Telsa4CallCenterDecoder.clsMain.m_Log = new MSILog.clsLog("Telsa4CallCenterDecoderTests", false);
        Telsa4CallCenterDecoder.clsMain.m_strConnectionString = m_f.Db.m_strConn;
        VelraTor.clsMain engine = new VelraTor.clsMain(Telsa4CallCenterDecoder.clsMain.m_Log, m_f.Db.m_strConn);
        main.GetField("m_CallCenterDecoderEngine", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, engine);
        TcpListener l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        TcpClient client = new TcpClient("127.0.0.1", ((IPEndPoint)l.LocalEndpoint).Port);
        BRIREVEL.clsAcceptableClient c = new BRIREVEL.clsAcceptableClient(l.AcceptTcpClient(), 1, "");
        MethodInfo rec = main.GetMethod("m_TcpServer_Rec", BindingFlags.NonPublic | BindingFlags.Static);
        rec.Invoke(null, new object[] { c, "?" });
        StreamReader r = new StreamReader(client.GetStream());
        Assert.Equal("cs?              : Get ConnectionString", r.ReadLine());
        Assert.Equal("UpdateSetting!   : Update Setting from SQL", r.ReadLine());

        m_f.Db.Exec("insert into CallCenterFormat (TF_Id, PhysicalLayerId, chPatternName, chPatternKey, chPatternFormat, iDirection) values ('" + Guid.NewGuid() + "', '" + DecoderFixture.Link + "', 'New', 'NEW', '4:DATE_mdy:12,:TIME_S:,:EXT:', 5)");
        Assert.Equal(1, engine.Decode("NEW 03/16/24 09:00AM 102", DecoderFixture.Link).m_iDirection);
        rec.Invoke(null, new object[] { c, "UpdateSetting!" });
        Assert.Equal(5, engine.Decode("NEW 03/16/24 09:00AM 102", DecoderFixture.Link).m_iDirection);
        client.Close();
        l.Stop();
    }
}
