using System;
using System.Data;
using Xunit;

/// <summary>The version 6 migration steps TelsaServer runs, on a database with the version 6 tables.</summary>
public class CydaToTests
{
    [Fact]
    public void Version6TablesAreDroppedAndRenamedOnce()
    {
        string err = "", db = "Cyd" + Guid.NewGuid().ToString("N").Substring(0, 8);
        string cs = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(cs, "CREATE DATABASE " + db, ref err, "master"), err);
        cs = cs.Replace("master", db);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(cs, "CREATE TABLE [dbo].[User] ([Id] [int] NOT NULL PRIMARY KEY)"
            + " CREATE TABLE [dbo].[tblIMS_CompanyPerson] ([iId] [int] NOT NULL PRIMARY KEY, [bDelete] [bit] NULL CONSTRAINT [DF_tblIMS_CompanyPerson_bDelete] DEFAULT (0))", ref err), err);

        CydaTo.clsMain m = new CydaTo.clsMain(cs);
        Assert.True(m.DeleteAllUsersFromUserTbl(ref err), err);
        Assert.True(m.DeleteAllConstraintFromCompanyPersonTbl(ref err), err);
        Assert.True(m.RenameCompanyPersonTbl(ref err), err);
        DataTable dt = new DataTable();
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(cs, "select count(*) from [dbo].[tblIMS_CompanyPersonVer6]", ref dt, ref err), err);

        // A second run finds neither table and reports it.
        err = "";
        Assert.False(m.DeleteAllUsersFromUserTbl(ref err));
        Assert.False(m.RenameCompanyPersonTbl(ref err));
        Assert.NotEqual("", err);
    }
}
