using System;
using System.IO;
using DraleDor;
using Xunit;

/// <summary>A fresh database made from DraleDor.sql on the SQL Server stand-in (port SQLSERVER_PORT or 1433); shared by the settings tests.</summary>
static class SettingDb
{
    static readonly string Server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433")
        + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";

    public static string Create(string prefix)
    {
        string err = "", db = prefix + Guid.NewGuid().ToString("N").Substring(0, 8);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(Server, "CREATE DATABASE " + db, ref err, "master"), err);
        string strConn = Server.Replace("master", db);
        string strSchema = File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(clsGeneralSetting).Assembly.Location), "DraleDor.sql"));
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, strSchema, ref err), err);
        return strConn;
    }
}
