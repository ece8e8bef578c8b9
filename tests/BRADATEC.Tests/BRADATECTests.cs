using System;
using System.Data;
using BRADATEC;
using Xunit;

/// <summary>clsGeneralTools and clsGenerateScript against the SQL Server stand-in (127.0.0.1:1433).</summary>
public class BRADATECTests
{
    static readonly string Server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433")
        + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
    readonly string m_strDb, m_strConn;

    public BRADATECTests()
    {
        string err = "";
        m_strDb = "Bra" + Guid.NewGuid().ToString("N").Substring(0, 8);
        Assert.True(clsGeneralTools.ExecuteCommand(Server, "CREATE DATABASE " + m_strDb, ref err, "master"), err);
        m_strConn = Server.Replace("Initial Catalog=master", "Initial Catalog=" + m_strDb);
        Assert.True(clsGeneralTools.ExecuteCommand(Server, "CREATE TABLE Person ([Id] [int] NOT NULL, [Name] [nvarchar] (50) NULL, [Active] [bit] NULL)", ref err, m_strDb), err);
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "insert into Person values (1, N'O''Neil', 1)", ref err), err);
    }

    [Fact]
    public void ShortCallsRunOnTheGivenCatalogAndNamedCallsSwitchIt()
    {
        string err = "";
        DataTable dt = new DataTable();
        Assert.True(clsGeneralTools.FillDataTable(m_strConn, "select Name from Person where Id = 1", ref dt, ref err), err);
        Assert.Equal("O'Neil", dt.Rows[0][0]);

        DataSet ds = new DataSet();
        Assert.True(clsGeneralTools.FillDataSet(Server, "select * from Person", ref ds, ref err, m_strDb), err);
        Assert.Single(ds.Tables[0].Rows);

        // "master" drops the catalog, so the table of the user database is not found.
        Assert.False(clsGeneralTools.FillDataTable(m_strConn, "select * from Person", ref dt, ref err, "master"));
    }

    [Fact]
    public void FailuresReturnFalseWithTheMessage()
    {
        string err = "";
        Assert.False(clsGeneralTools.ExecuteCommand(m_strConn, "insert into NoSuchTable values (1)", ref err));
        Assert.NotEqual("", err);
        err = "";
        DataSet ds = new DataSet();
        Assert.False(clsGeneralTools.FillDataSet(m_strConn, "select * from NoSuchTable", ref ds, ref err));
        Assert.NotEqual("", err);
    }

    [Fact]
    public void ImportDataScriptCopiesRowsWithQuotesBitsAndNulls()
    {
        string err = "";
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "insert into Person values (2, NULL, 0)", ref err), err);
        clsTable t = new clsTable { m_strName = "Person" };
        foreach (var c in new[] { Tuple.Create("Id", "Int"), Tuple.Create("Name", "NVarChar"), Tuple.Create("Active", "Bit") })
            t.m_arrColumn.Add(new clsColumn { m_strName = c.Item1, m_structDataType = new clsColumn.structDataType(c.Item2, 50, 0, 0) });
        string strScript = clsGenerateScript.GenerateImportDataScript_FromDS(m_strConn, t);

        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "delete from Person", ref err), err);
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, strScript, ref err), err + strScript);
        DataTable dt = new DataTable();
        Assert.True(clsGeneralTools.FillDataTable(m_strConn, clsGenerateScript.GenerateSelectCommand("Person", "*", "") + " order by Id", ref dt, ref err), err);
        Assert.Equal(2, dt.Rows.Count);
        Assert.Equal("O'Neil", dt.Rows[0]["Name"]);
        Assert.Equal(true, dt.Rows[0]["Active"]);
        Assert.Equal(DBNull.Value, dt.Rows[1]["Name"]);
        Assert.Equal(false, dt.Rows[1]["Active"]);
    }

    [Fact]
    public void ImportDataScriptKeepsDecimalsUnderACommaCulture()
    {
        string err = "";
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "CREATE TABLE Price ([Id] [int] NOT NULL, [Amount] [decimal] (9, 2) NULL)", ref err), err);
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "insert into Price values (1, 12.5)", ref err), err);
        clsTable t = new clsTable { m_strName = "Price" };
        t.m_arrColumn.Add(new clsColumn { m_strName = "Id", m_structDataType = new clsColumn.structDataType("Int", 4, 0, 0) });
        t.m_arrColumn.Add(new clsColumn { m_strName = "Amount", m_structDataType = new clsColumn.structDataType("Decimal", 9, 9, 2) });
        var culture = System.Threading.Thread.CurrentThread.CurrentCulture;
        System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
        string strScript;
        try { strScript = clsGenerateScript.GenerateImportDataScript_FromDS(m_strConn, t); }
        finally { System.Threading.Thread.CurrentThread.CurrentCulture = culture; }

        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "delete from Price", ref err), err);
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, strScript, ref err), err + strScript);
        DataTable dt = new DataTable();
        Assert.True(clsGeneralTools.FillDataTable(m_strConn, "select Amount from Price", ref dt, ref err), err);
        Assert.Equal(12.5m, Convert.ToDecimal(dt.Rows[0][0]));
    }

    [Fact]
    public void CreateTableScriptKeepsTheColumnsPrecisionAndScale()
    {
        string err = "";
        clsTable t = new clsTable { m_strName = "Rate" };
        t.m_arrColumn.Add(new clsColumn { m_strName = "Amount", m_structDataType = new clsColumn.structDataType("Decimal", 5, 9, 2) });
        string strScript = clsGenerateScript.GenerateCreateTableScript_FromDS(t).Replace("GO" + Environment.NewLine, "");
        Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, strScript, ref err), err + strScript);
        DataTable dt = new DataTable();
        Assert.True(clsGeneralTools.FillDataTable(m_strConn, "select NUMERIC_PRECISION, NUMERIC_SCALE from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME = 'Rate'", ref dt, ref err), err);
        Assert.Equal("9,2", dt.Rows[0][0] + "," + dt.Rows[0][1]);
    }
}
