using System;
using System.IO;
using DraleDor;
using TFLicenceGeneralTools;
using Xunit;

/// <summary>The licence check (with 122's decoder) against the SQL Server stand-in; the licence server is the refusing stand-in.</summary>
public class TFLicenceGeneralToolsTests
{
    const string ServerName = "4a07c1b0-e6f4-4223-9212-528896c228b8", MachineCode = "da4824c3-96e3-4889-984a-8a8110f46dc1",
        Licence = "77fdfb09-adf3-4d3e-a6f1-d660f86030fa", LicenceServerIp = "09763f8f-f4fa-4026-8eb4-bf2659613db5";
    readonly string m_strConn;
    readonly clsGeneralSetting m_setting;

    public TFLicenceGeneralToolsTests()
    {
        m_strConn = SettingDb.Create("Lic");
        m_setting = new clsGeneralSetting(m_strConn);
        m_setting.NewStrSetting_WithoutEncription(ServerName, "localhost", 1);
        m_setting.NewStrSetting_WithoutEncription(MachineCode, "", 1);
        m_setting.NewStrSetting_WithoutEncription(Licence, "", 1);
        m_setting.NewStrSetting_WithoutEncription(LicenceServerIp, "127.0.0.1", 1);
    }

    [Fact]
    public void MachineCodeIsMadeOnTheDatabaseHostAndReadBackElsewhere()
    {
        string strCode = clsCheck.GetMachineCode(m_strConn);
        Assert.Equal(MachineCodeGenerator.CodeGenerator.GeneratedCode(), strCode);
        Assert.StartsWith(strCode + "|", m_setting.GetStrValue_WithEncription(MachineCode, 1));

        // A client on another machine reads the stored code; a stored value of another shape is refused.
        m_setting.UpdateStrValue_WithoutEncription(ServerName, "db-host", 1);
        Assert.Equal(strCode, clsCheck.GetMachineCode(m_strConn));
        m_setting.UpdateStrValue_WithEncription(MachineCode, "a|b|c", 1);
        Assert.Equal("BadFormat", clsCheck.GetMachineCode(m_strConn));
        Assert.False(clsCheck.CheckTelsaFrameWork(m_strConn, false));
    }

    [Fact]
    public void CheckRefusesWithoutOrWithABadLicence()
    {
        Assert.False(clsCheck.CheckVer8Plus(m_strConn, false, 1));
        m_setting.UpdateStrValue_WithoutEncription(Licence, "not-a-licence", 1);
        Assert.Equal("not-a-licence", clsCheck.GetLicenceCode(m_strConn));
        Assert.False(clsCheck.CheckVer8Plus(m_strConn, false, 1));
        Assert.False(clsCheck.CheckCallCenterByTcp(m_strConn, false));
        string strLog = "";
        Assert.Null(TFLicenceDecoder.clsDecoder.Decode("not-a-licence", ref strLog));
        Assert.StartsWith("Licence Code is not valid", strLog);
    }

    [Fact]
    public void ExpiryIsCountedInWholeDaysFromThePersianDate()
    {
        int iDays = 0;
        Assert.False(clsCheck.CheckExpiredDateValidation("1390/01/01", ref iDays));
        Assert.True(iDays < 0);
        Assert.True(clsCheck.CheckExpiredDateValidation("1500/01/01", ref iDays));
        Assert.True(iDays > 0);
    }

    [Fact]
    public void LicenceServerStandInRefusesOverTcp()
    {
        LicenceServer.clsLicenceServer server = new LicenceServer.clsLicenceServer();
        server.Start(1999);
        try
        {
            string strOut = "";
            Assert.Equal(-1, clsTcp.clsClient.GetTrialLicence(m_strConn, clsCheck.GetMachineCode(m_strConn), ref strOut));
            Assert.StartsWith("Error@", strOut);
            System.Data.DataTable dt = null;
            string strLog = "";
            Assert.Equal(-1, clsTcp.clsClient.ExecuteQuery(m_strConn, "select * from TF_Licence", ref dt, ref strLog));
            Assert.StartsWith("Refused", strLog);
            Assert.Null(dt);
        }
        finally
        {
            server.Stop();
        }
    }

    [Fact]
    public void LicenceManagerOpensWithoutALicenceAndShowsThisMachinesCode()
    {
        frmAllLicenceDisplayManager frm = new frmAllLicenceDisplayManager(m_strConn, -1);
        frm.Show();
        System.Windows.Forms.Application.DoEvents();
        Assert.Equal(clsCheck.GetMachineCode(m_strConn), frm.Controls.Find("txtBoxMachineCode", true)[0].Text);
        Assert.Equal("", frm.GetSelectedLicence());
        frm.Close();
    }

    [Fact]
    public void StatisticsReuseTheOldestRowOfAnObject()
    {
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, "CREATE TABLE [dbo].[TF_StatisticalData] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [MachineCodePointer] [nvarchar] (50) NULL, [ObjectName] [nvarchar] (100) NULL, [Value] [nvarchar] (4000) NULL, [LocalModifiedDate] [bigint] NULL, [RemoteUpdateDate] [bigint] NULL, [Description] [nvarchar] (4000) NULL)", ref err), err);
        foreach (long iDate in new long[] { 5, 3 })
            Assert.True(clsSql.clsStatisticalData.AddToTable(m_strConn, new clsSql.clsStatisticalData.clsRow { m_strTF_Id = Guid.NewGuid().ToString(), m_strMachineCodePointer = "", m_strObjectName = "LoginNumber", m_strValue = "v" + iDate, m_iLocalModifiedDate = iDate, m_strDescription = "" }));
        Assert.True(clsSql.clsStatisticalData.UpdateTable_LocalDateAndValue_Min(m_strConn, "LoginNumber", "new", 9));
        Assert.Equal(2, clsSql.clsStatisticalData.GetCountOfEachObject(m_strConn, "LoginNumber"));
        System.Collections.Generic.List<clsSql.clsStatisticalData.clsRow> list = new System.Collections.Generic.List<clsSql.clsStatisticalData.clsRow>();
        Assert.True(clsSql.clsStatisticalData.GetRow(m_strConn, "LoginNumber", ref list));
        list.Sort((a, b) => a.m_iLocalModifiedDate.CompareTo(b.m_iLocalModifiedDate));
        Assert.Equal(new[] { "v5", "new" }, new[] { list[0].m_strValue, list[1].m_strValue });
        Assert.Equal(9, list[1].m_iLocalModifiedDate);
    }

    [Fact]
    public void PurchasePromptShowsTheMachineCodeAndThePurchaseNote()
    {
        frmGeneralForm frm = new frmGeneralForm("abc123", "module", true);
        frm.Show();
        Assert.Equal("abc123", frm.Controls.Find("txtBoxmachineCode", true)[0].Text);
        Assert.StartsWith("لطفا جهت خرید", frm.Controls.Find("txtBoxMessage", true)[0].Text);
        Assert.EndsWith("ثبت نمایید.", frm.Controls.Find("txtBoxMessage", true)[0].Text);
        frm.Close();
    }
}
