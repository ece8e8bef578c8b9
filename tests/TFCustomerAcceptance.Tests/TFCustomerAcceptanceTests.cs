using System;
using System.Collections.Generic;
using System.IO;
using DraleDor;
using TFCustomerAcceptance;
using TFLicenceGeneralTools;
using Xunit;

/// <summary>Acceptance status and usage counters, on a database with DraleDor's tables and TF_StatisticalData.</summary>
public class TFCustomerAcceptanceTests
{
    const string Acceptance = "1e77508b-66dc-4c03-baf2-f039d80739a7";
    readonly string m_strConn;

    public TFCustomerAcceptanceTests()
    {
        string err = "", db = "Acc" + Guid.NewGuid().ToString("N").Substring(0, 8);
        string cs = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(cs, "CREATE DATABASE " + db, ref err, "master"), err);
        m_strConn = cs.Replace("master", db);
        string strSchema = File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(clsGeneralSetting).Assembly.Location), "DraleDor.sql"))
            + " CREATE TABLE [dbo].[TF_StatisticalData] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [MachineCodePointer] [nvarchar] (50) NULL, [ObjectName] [nvarchar] (100) NULL,"
            + " [Value] [nvarchar] (4000) NULL, [LocalModifiedDate] [bigint] NULL, [RemoteUpdateDate] [bigint] NULL, [Description] [nvarchar] (4000) NULL)";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, strSchema, ref err), err);
    }

    [Fact]
    public void StoredAcceptanceIsReadWithoutWindows()
    {
        clsMain m = new clsMain(m_strConn);
        Assert.Equal(clsMain.eReturnValue.eNone, m.GetAcceptanceStatus());
        clsGeneralSetting gs = new clsGeneralSetting(m_strConn);
        Assert.True(gs.NewStrSetting_WithEncription(Acceptance, "code|yes|" + DateTime.Now, 1));
        Assert.Equal(clsMain.eReturnValue.eYes, m.GetAcceptanceStatus());
        Assert.True(gs.UpdateStrValue_WithEncription(Acceptance, "code|no|" + DateTime.Now, 1));
        Assert.Equal(clsMain.eReturnValue.eNo, m.GetAcceptanceStatus());
        // A record that does not split into three parts counts as none.
        Assert.True(gs.UpdateStrValue_WithEncription(Acceptance, "code|yes", 1));
        Assert.Equal(clsMain.eReturnValue.eNone, m.GetAcceptanceStatus());
    }

    [Fact]
    public void LoginNumberIsCreatedThenCounted()
    {
        clsLocalConnectionManager l = new clsLocalConnectionManager(m_strConn);
        l.LoginNumberPlus();
        l.LoginNumberPlus();
        List<clsSql.clsStatisticalData.clsRow> rows = new List<clsSql.clsStatisticalData.clsRow>();
        Assert.True(clsSql.clsStatisticalData.GetRow(m_strConn, "LoginNumber", ref rows));
        Assert.Equal("2", Assert.Single(rows).m_strValue);
    }
}
