using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using Xunit;

/// <summary>Starts the service once as mono-service would (OnStart), against the SQL stand-in, and stops it at the end.</summary>
public class ServiceFixture : IDisposable
{
    public static readonly string Server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433")
        + ";User ID=sa;Password=sa;Encrypt=false;Pooling=false;";
    public readonly TelsaServer.TelsaServer Service = new TelsaServer.TelsaServer();
    readonly string m_strOld = new ZendeZa.clsXmlSearch().GetLastConnectionString();

    public ServiceFixture()
    {
        string log = "";
        Assert.True(new ZendeZa.clsXmlSearch().SetLastConnectionString(Server + "Initial Catalog=ElriRix;", ref log), log);
        // A first start: an ElriRix that an earlier test assembly left on the stand-in (the office seed's) goes first.
        using (var c = new System.Data.SqlClient.SqlConnection(Server + "Initial Catalog=master;"))
        {
            c.Open();
            try { new System.Data.SqlClient.SqlCommand("DROP DATABASE ElriRix", c).ExecuteNonQuery(); } catch (System.Data.SqlClient.SqlException) { }
        }
        Call("OnStart", (object)new string[0]);
        Assert.True(WaitFor(() => State == "eCheckLicsence", 120), "state " + State);
    }

    public string State => Get("m_eServiceStatus").ToString();
    public string ConnectionString => (string)Get("m_strElriRixConnectionString");
    public object Get(string n) => typeof(TelsaServer.TelsaServer).GetField(n, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(Service);
    public object Call(string n, params object[] a) => typeof(TelsaServer.TelsaServer).GetMethod(n, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(Service, a);

    public static bool WaitFor(Func<bool> f, int iSeconds = 10)
    {
        for (int i = 0; i < iSeconds * 10 && !f(); i++) Thread.Sleep(100);
        return f();
    }

    public void Dispose()
    {
        Call("OnStop");
        string log = "";
        new ZendeZa.clsXmlSearch().SetLastConnectionString(m_strOld, ref log);
        // The ports are free again once the service has stopped.
        TcpListener l = new TcpListener(IPAddress.Any, 2000);
        l.Start();
        l.Stop();
    }
}

public class TelsaServerTests : IClassFixture<ServiceFixture>
{
    const string SubServiceExe = "d84c0025-1008-4a22-80f7-dcea552f78d3";
    readonly ServiceFixture m_s;

    public TelsaServerTests(ServiceFixture s) { m_s = s; }

    DataTable Query(string strSql)
    {
        DataTable dt = new DataTable();
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(m_s.ConnectionString, strSql, ref dt, ref err), err);
        return dt;
    }

    [Fact]
    public void DatabaseTaskCreatesElriRixFromItsScriptAndData()
    {
        Assert.Equal("Admin", Query("select NickName from [dbo].[User]").Rows[0][0]);
        Assert.Equal(11, Convert.ToInt32(Query("select count(*) from TelsaFrameWork where MasterPointer='" + SubServiceExe + "'").Rows[0][0]));
        // The server's own name is recorded for the suite's clients.
        Assert.Equal(Environment.MachineName, new DraleDor.clsGeneralSetting(m_s.ConnectionString).GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1));
        Assert.Equal(0, Convert.ToInt32(Query("select count(*) from TF_StatisticalData").Rows[0][0]));
    }

    [Fact]
    public void SetupMakesTheTablesAndSettingsTheRecorderProgramsRead()
    {
        string cs = m_s.ConnectionString;
        // TelleBex offers to set the password of a user whose password is NULL.
        Assert.Equal(DBNull.Value, Query("select Password from [User] where NickName = 'Admin'").Rows[0][0]);
        // 055's text settings are only updated, so their rows come with the setup.
        Assert.True(new DraleDor.clsGeneralSetting(cs).UpdateStrValue_WithoutEncription("69be0beb-c101-4c00-99f3-cb5067f0bacd", "archive", 1));
        // The channels as 115 reads them, with their bit flags.
        Query("insert into OfflineRecordServers (ServerName, IsActive) values ('R1', 1); insert into OfflineCard (RecordServerID, CardNum) values (1, 1); "
            + "insert into OfflineChannel (RecordServerID, CardID, ChannelNum, Name, CallCenterCo, FaxDetection) values (1, 1, 1, 'Line 1', '06', 1)");
        TaldeNor.clsChannel ch = TaldeNor.clsSql.GetChannels(cs).Single();
        Assert.True(ch.m_bFaxDetection);
        Assert.Equal("06", ch.m_strCallCenterCo);
        // 106 makes a month's message table from the framework description that the setup imports (the service goes on once [User] has its rows).
        int iNodes = System.Xml.Linq.XDocument.Load(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(typeof(TelsaServer.TelsaServer).Assembly.Location), "Xml", "Table2XML", "ElriRix", "TelsaFrameWork.xml")).Root.Elements("TelsaFrameWork").Count();
        Assert.True(ServiceFixture.WaitFor(() => Convert.ToInt32(Query("select count(*) from TelsaFrameWork").Rows[0][0]) >= iNodes, 120));
        new VelraTor.clsMain(new MSILog.clsLog("TelsaServerTests", false), cs);
        Assert.True(new VelraTor.clsDatabase(cs).InsertRawMessage(14050915, "", "0915 1030 201 06 02188776655 00:01:30"));
        DataTable dt = Query("select * from CallCenterMessage_140509");
        Assert.Equal("0915 1030 201 06 02188776655 00:01:30", dt.Rows[0]["RawMessage"]);
        Assert.Equal(Query("select * from CallCenterMessage").Columns.Cast<DataColumn>().Select(c => c.ColumnName), dt.Columns.Cast<DataColumn>().Select(c => c.ColumnName));
    }

    [Fact]
    public void ChildProgramsWaitForTheLicenceAndAreReadInOrder()
    {
        // The licence stand-in refuses, so the service stays at the licence check and starts nothing.
        Thread.Sleep(6000);
        Assert.Equal("eCheckLicsence", m_s.State);
        Assert.Empty((IList)m_s.Get("m_qProjects"));
        // What StartProject would start: the active rows under the sub-service node, by their order, highest first.
        var rows = (List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow>)m_s.Call("GetSubserviceExe");
        Assert.Equal(11, rows.Count);
        Assert.Equal("Telsa4CallCenterDecoder.exe", rows[0].m_strData);
        Assert.Equal("ValdaLin.exe", rows[9].m_strData);
    }

    [Fact]
    public void ChildProgramsAreGatedByTheirEnableSetting()
    {
        // A second, unstarted instance, so the running service's list stays as the licence left it.
        TelsaServer.TelsaServer t = new TelsaServer.TelsaServer();
        Type type = typeof(TelsaServer.TelsaServer);
        type.GetField("m_strElriRixConnectionString", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(t, m_s.ConnectionString);
        MethodInfo execute = type.GetMethod("ExecuteProcess", BindingFlags.NonPublic | BindingFlags.Instance);
        Assert.True(new DraleDor.clsGeneralSetting(m_s.ConnectionString).IfExistUpdateElseInsertIntValue("45ba92ea-d2fd-4b8d-95db-2e11cad13573", 0, 1));
        execute.Invoke(t, new object[] { "QuateDor.exe" });
        execute.Invoke(t, new object[] { "Telsa4CallCenterDecoder.exe" });
        Assert.True(new DraleDor.clsGeneralSetting(m_s.ConnectionString).IfExistUpdateElseInsertIntValue("45ba92ea-d2fd-4b8d-95db-2e11cad13573", 1, 1));
        execute.Invoke(t, new object[] { "QuateDor.exe" });
        IList list = (IList)type.GetField("m_qProjects", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(t);
        Func<object, string, object> call = (o, n) => o.GetType().GetMethod(n).Invoke(o, null);
        Assert.Equal(new[] { "Telsa4CallCenterDecoder.exe", "QuateDor.exe" }, list.Cast<object>().Select(p => (string)call(p, "GetName")));
        // No such program beside TelsaServer.exe here: it does not run, and stopping it is no error.
        Assert.False((bool)call(list[0], "IsRun"));
        Assert.True((bool)call(list[0], "Stop"));
    }

    [Fact]
    public void TcpCommandsAreAnsweredBehindThePassword()
    {
        var rec = new ConcurrentQueue<string>();
        var client = new BRIREVEL.clsTcpClient("127.0.0.1", 2000, "<tcp-password>");
        client.m_eventReceived += m => rec.Enqueue(m);
        try
        {
            Func<string, string, bool> ask = (cmd, answer) => { client.SendMsg(cmd); return ServiceFixture.WaitFor(() => rec.Any(l => l.Contains(answer))); };
            Thread.Sleep(500);
            Assert.True(ask("?", "ProjectList?          -> Get List of active projects"));
            Assert.True(ask("ProjectList?", "ProjectList : 0 project"));
            Assert.True(ask("MachineCode?", MachineCodeGenerator.CodeGenerator.GeneratedCode()));
            Assert.True(ask("Restart:QuateDor!", "Your project name is not in my list."));
            Assert.True(ask("Hello", "Invalid Command"));
        }
        finally { client.Disconnect(); }
    }

    [Fact]
    public void UdpRequestIsAnsweredByBroadcast()
    {
        using (UdpClient r = new UdpClient())
        {
            r.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
            r.Client.Bind(new IPEndPoint(IPAddress.Any, 2000));
            r.Client.ReceiveTimeout = 5000;
            new UdpClient().Send(Encoding.UTF8.GetBytes("GetTelsaServer!"), 15, "127.0.0.1", 2050);
            IPEndPoint from = null;
            string[] parts = Encoding.UTF8.GetString(r.Receive(ref from)).Split(new[] { "***" }, StringSplitOptions.None);
            Assert.Equal("TelsaServer:" + Environment.MachineName, parts[0]);
            Assert.Equal("127.0.0.1", parts[1]);
            Assert.Equal(m_s.ConnectionString, PELRAVELEncryption.clsStringCipher.Decrypt(parts[2], "CIPHER_KEY_PLACEHOLDER"));
        }
    }
}
