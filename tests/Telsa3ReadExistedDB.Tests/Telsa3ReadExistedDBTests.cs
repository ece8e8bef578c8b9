using System;
using System.Data;
using System.IO;
using Xunit;

// Needs the SQL Server stand-in (port from SQLSERVER_PORT, default 1433). The stand-in cannot answer SMO's
// schema queries, so MainFunc throws after the user check and the group row; the schema copy itself does not run here.
public class Telsa3ReadExistedDBTests
{
    static string Db()
    {
        string err = "", server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";User ID=sa;Password=sa;Encrypt=false;Initial Catalog=";
        string name = "ReadExistedTest" + Guid.NewGuid().ToString("N").Substring(0, 6);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(server + "master", "CREATE DATABASE " + name, ref err, "master"), err);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(server + name, File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(DraleDor.clsTelsaFramWork).Assembly.Location), "DraleDor.sql")), ref err), err);
        return server + name;
    }

    static int Groups(string cs)
    {
        string err = "";
        DataTable dt = new DataTable();
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(cs, "select Data from TelsaFrameWork where Data='ReadExistedDatabase'", ref dt, ref err), err);
        return dt.Rows.Count;
    }

    [Fact]
    public void AnUnknownUserWritesNothingAndReadsNoSchema()
    {
        string cs = Db();
        new Telsa3ReadExistedDB.MainClass().MainFunc(cs, 7, "wrong");
        Assert.Equal(0, Groups(cs));
        Record.Exception(() => new Telsa3ReadExistedDB.MainClass().MainFunc(cs, 0, ""));
        Assert.Equal(1, Groups(cs));
    }
}
