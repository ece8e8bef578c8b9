using System;
using System.IO;
using RalneTra;
using Xunit;

/// <summary>The phone-book lookup against the SQL Server stand-in, with the prefix filter kept in TF_GeneralSetting.</summary>
public class RalneTraTests
{
    static readonly string Server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433")
        + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
    readonly string m_strConn;

    void Exec(string strSql)
    {
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, strSql, ref err), err);
    }

    public RalneTraTests()
    {
        string err = "", db = "Ral" + Guid.NewGuid().ToString("N").Substring(0, 8);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(Server, "CREATE DATABASE " + db, ref err, "master"), err);
        m_strConn = Server.Replace("master", db);
        Exec(File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(DraleDor.clsGeneralSetting).Assembly.Location), "DraleDor.sql")));
        Assert.True(new DraleDor.clsGeneralSetting(m_strConn).NewStrSetting_WithoutEncription("e082801a-4104-47f4-aeec-9110f7a6848d", "0098", 1));
        string strColumns = "TF_Id, iId, chPFName, chName, bDelete, chFax, chTel1, chTel2, chTel3, chTel4, chTel5, chTel6, chTel7, chTel8, chTel9, chTel10, chMobile";
        Exec("create table tblIMS_CompanyPerson (TF_Id nvarchar(50), iId int, chPFName nvarchar(50), chName nvarchar(50), bDelete bit, chFax nvarchar(20), chTel1 nvarchar(20), chTel2 nvarchar(20), "
           + "chTel3 nvarchar(20), chTel4 nvarchar(20), chTel5 nvarchar(20), chTel6 nvarchar(20), chTel7 nvarchar(20), chTel8 nvarchar(20), chTel9 nvarchar(20), chTel10 nvarchar(20), chMobile nvarchar(20))");
        Exec("insert into tblIMS_CompanyPerson (" + strColumns + ") values ('p1', 1, 'Ali', 'Rezaei', 0, '88776655', '', '0098215551234', '', '', '', '', '', '', '', '', '09121234567')");
        Exec("insert into tblIMS_CompanyPerson (" + strColumns + ") values ('p2', 2, '', 'Office', 0, '', '110', '', '', '', '', '', '', '', '', '', '09129999999')");
        Exec("insert into tblIMS_CompanyPerson (" + strColumns + ") values ('p3', 3, '', 'Shop', 0, '', '0211100', '', '', '', '', '', '', '', '', '', '09129999999')");
    }

    bool Find(string strNumber, out string strName, out int iPercent, out enumPhoneType eType)
    {
        string strId = "";
        int iId = 0;
        strName = "";
        iPercent = 0;
        eType = enumPhoneType.None;
        return new clsMain().Find(m_strConn, strNumber, ref strId, ref iId, ref strName, ref iPercent, ref eType);
    }

    [Fact]
    public void FindsTheCallerByNumberAfterDroppingTheConfiguredPrefix()
    {
        Assert.True(Find("TEL N215551234", out string strName, out int iPercent, out enumPhoneType eType));
        Assert.Equal("Ali Rezaei", strName);
        Assert.Equal(enumPhoneType.Tel, eType);
        Assert.Equal(9 * 100 / 13, iPercent);

        Assert.True(Find("0098" + "88776655", out strName, out iPercent, out eType));
        Assert.Equal(enumPhoneType.eFax, eType);
        Assert.Equal(100, iPercent);
    }

    [Fact]
    public void UnmatchedNumbersAreShortenedAndShortOnesMatchExactly()
    {
        // One extra digit: no LIKE hit, so the last digit is dropped and the search retried.
        Assert.True(Find("2155512349", out string strName, out int iPercent, out _));
        Assert.Equal("Ali Rezaei", strName);
        // Three digits match whole numbers only: "110" is p2's, not p3's 0211100.
        Assert.True(Find("110", out strName, out iPercent, out _));
        Assert.Equal("Office", strName);
    }

    [Fact]
    public void ANumberStoredWithThePrefixBeatsALongerNumberOfTheSameContact()
    {
        Exec("insert into tblIMS_CompanyPerson (TF_Id, iId, chPFName, chName, bDelete, chFax, chTel1, chMobile) values ('p4', 4, '', 'Depot', 0, '', '0098215559876', '21555987601')");
        Assert.True(Find("215559876", out string strName, out int iPercent, out enumPhoneType eType));
        Assert.Equal("Depot", strName);
        Assert.Equal(enumPhoneType.Tel, eType);
    }

    [Fact]
    public void SeveralMatchingPeopleOrNoneGiveNoCaller()
    {
        Assert.False(Find("09129999999", out _, out _, out _));
        Assert.False(Find("777777", out _, out _, out _));
    }
}
