using System;
using System.Collections.Concurrent;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using Xunit;

/// <summary>A fresh database on the SQL Server stand-in with the recorder's call tables, and the background programs started as TelsaServer starts them.</summary>
public class RecorderDb
{
    public static readonly string Bin = Path.GetDirectoryName(typeof(RecorderDb).Assembly.Location);
    public readonly string m_strConn;
    readonly bool m_bSetup;

    /// <summary>With bSetup, the tables of TelsaServer's setup script (it ends with DraleDor.sql's), else DraleDor.sql's alone.</summary>
    public RecorderDb(string strPrefix, bool bSetup = false)
    {
        string err = "", db = strPrefix + Guid.NewGuid().ToString("N").Substring(0, 8);
        string server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(server, "CREATE DATABASE " + db, ref err, "master"), err);
        m_strConn = server.Replace("master", db);
        m_bSetup = bSetup;
        if (!bSetup)
            Exec(File.ReadAllText(Path.Combine(Bin, "DraleDor.sql")));
        else // the batches after CREATE DATABASE and USE [ElriRix]
            foreach (string strBatch in File.ReadAllText(Path.Combine(Bin, "Scripts", "ElriRix", "ElriRix.sql")).Split(new[] { "GO" }, StringSplitOptions.RemoveEmptyEntries).Skip(3))
                Exec(strBatch);
    }

    public void Exec(string strSql)
    {
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, strSql, ref err), err);
    }

    public DataTable Fill(string strSql)
    {
        DataTable dt = new DataTable();
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(m_strConn, strSql, ref dt, ref err), err);
        return dt;
    }

    public object Scalar(string strSql) => Fill(strSql).Rows[0][0];

    /// <summary>The month's message table; the link and pattern tables too when the setup did not make them.</summary>
    public void CallCenter(string strMessageTable)
    {
        if (!m_bSetup)
        {
            Exec("CREATE TABLE [dbo].[CallCenterPhysicalLayer] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [PortType] [nvarchar] (50) NULL, [Port] [nvarchar] (100) NULL)");
            Exec("CREATE TABLE [dbo].[CallCenterFormat] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [PhysicalLayerId] [uniqueidentifier] NULL, [chPatternName] [nvarchar] (100) NULL, [chPatternKey] [nvarchar] (500) NULL, "
           + "[chPatternFormat] [nvarchar] (1000) NULL, [chFilter] [nvarchar] (500) NULL, [chTransfer] [nvarchar] (500) NULL, [chInternal] [nvarchar] (500) NULL, [chIsNotAnswer] [nvarchar] (500) NULL, [chRowSpliter] [nvarchar] (50) NULL, [iDirection] [int] NULL)");
        }
        Exec("CREATE TABLE [dbo].[" + strMessageTable + "] ([MessageID] [int] IDENTITY (1, 1) NOT NULL, [TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [RawMessage] [nvarchar] (4000) NULL, [Status] [int] NULL, [ServerName] [nvarchar] (100) NULL, "
           + "[PhysicalLayerId] [uniqueidentifier] NULL, [StartDate] [int] NULL, [StartTime] [int] NULL, [Ext] [nvarchar] (50) NULL, [Co] [nvarchar] (50) NULL, [Direction] [int] NULL, [CallNumber] [nvarchar] (50) NULL, [CallerID] [nvarchar] (50) NULL, "
           + "[Ring] [int] NULL, [Duration] [int] NULL, [IsInternal] [bit] NULL, [IsTransfer] [bit] NULL, [IsNotAnswer] [bit] NULL, [CallID] [nvarchar] (50) NULL, [PhoneBookId] [int] NULL, [PhoneBookName] [nvarchar] (100) NULL)");
    }

    public void CallInfo(string strTable)
    {
        Exec("CREATE TABLE [dbo].[" + strTable + "] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [CallId] [nvarchar] (50) NULL, [ChannelID] [int] NULL, [LocationID] [uniqueidentifier] NULL, [FileName] [nvarchar] (200) NULL, [SaveType] [int] NULL, "
           + "[CallNumbers] [nvarchar] (100) NULL, [CallerID] [nvarchar] (50) NULL, [OfflineCid] [nvarchar] (50) NULL, [OfflineTone] [nvarchar] (100) NULL, [PRICallerID] [nvarchar] (50) NULL, [PRINumber] [nvarchar] (50) NULL, [PRISubscriber] [nvarchar] (50) NULL, "
           + "[CallType] [nvarchar] (50) NULL, [Duration] [int] NULL, [StartSaveDataGregorian] [bigint] NULL, [StartSaveTime] [bigint] NULL, [PersianStartSaveDateTime] [nvarchar] (50) NULL, [IsProcessed] [int] NULL, [IsDeleted] [int] NULL, [IsEncrypt] [int] NULL, "
           + "[CallCenterTone] [nvarchar] (200) NULL, [CallCenterCid] [nvarchar] (200) NULL, [CallCenterSubscriber] [nvarchar] (200) NULL, [PhoneBookID] [int] NULL, [PhoneBookName] [nvarchar] (100) NULL, [PhoneBookPercent] [int] NULL, [SecurityCartablID] [nvarchar] (50) NULL)");
    }

    public static bool WaitFor(Func<bool> f, int iSeconds = 30)
    {
        for (int i = 0; i < iSeconds * 10 && !f(); i++) Thread.Sleep(100);
        return f();
    }

    /// <summary>Starts bin/X.exe "&lt;connection string&gt;" as TelsaServer's clsProcess does.</summary>
    public Process Start(string strExe)
    {
        ProcessStartInfo psi = new ProcessStartInfo("mono", strExe + ".exe \"" + m_strConn + "\"") { WorkingDirectory = Bin, UseShellExecute = false };
        psi.EnvironmentVariables["MONO_IOMAP"] = "all";
        return Process.Start(psi);
    }

    /// <summary>Sends the commands to a program's log console (MSILog's TCP monitor) and returns all it answered.</summary>
    public static string[] Console(int iPort, string[] arrCommands, int iListenSeconds = 1)
    {
        ConcurrentQueue<string> rec = new ConcurrentQueue<string>();
        BRIREVEL.clsTcpClient client = null;
        Assert.True(WaitFor(() => (client = new BRIREVEL.clsTcpClient("127.0.0.1", iPort, "<tcp-password>")).IsConnected || Fail(client)));
        client.m_eventReceived += m => rec.Enqueue(m);
        Thread.Sleep(1000);
        foreach (string strCommand in arrCommands)
        {
            client.SendMsg(strCommand);
            Thread.Sleep(1000);
        }
        Thread.Sleep(iListenSeconds * 1000 - 1000);
        client.Disconnect();
        return rec.ToArray();
    }

    static bool Fail(BRIREVEL.clsTcpClient c) { c.Disconnect(); Thread.Sleep(500); return false; }
}
