using System;
using System.Data;
using System.Data.SqlClient;
using BRADATEC;
using Evrirel;
using Xunit;

/// <summary>The suite's own SQL code against the SQL Server stand-in that .ci/test starts.</summary>
public class SqlServerTests
{
    static readonly string Server = "Data Source=127.0.0.1,"
        + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";

    static string NewDatabase(string prefix)
    {
        string db = prefix + Guid.NewGuid().ToString("N").Substring(0, 8), err = "";
        Assert.True(clsGeneralTools.ExecuteCommand(Server, "CREATE DATABASE " + db, ref err, "master"), err);
        return db;
    }

    static DataTable Fill(string sql, string db)
    {
        DataTable dt = new DataTable();
        string err = "";
        Assert.True(clsGeneralTools.FillDataTable(Server, sql, ref dt, ref err, db), err);
        return dt;
    }

    static void Exec(string sql, string db)
    {
        string err = "";
        Assert.True(clsGeneralTools.ExecuteCommand(Server, sql, ref err, db), err);
    }

    [Fact]
    public void DatabasesKeepTheirOwnRows()
    {
        string a = NewDatabase("A"), b = NewDatabase("B");
        foreach (string db in new[] { a, b })
        {
            Exec("CREATE TABLE [dbo].[TF_GeneralSetting] ([Id] [int] IDENTITY (1, 1) NOT NULL , [Name] [nvarchar] (50) COLLATE Arabic_CI_AS NULL)", db);
            Exec("INSERT INTO [dbo].[TF_GeneralSetting] ([Name]) VALUES (N'" + db + "')", db);
        }
        DataTable dt = Fill("select * from [dbo].[TF_GeneralSetting]", a);
        Assert.Single(dt.Rows);
        Assert.Equal(1, dt.Rows[0]["Id"]);
        Assert.Equal(a, dt.Rows[0]["Name"]);
        Assert.Equal(b, Fill("select Name from TF_GeneralSetting", b).Rows[0][0]);
        Assert.Equal(a, Fill("select Name from [" + a + "].[dbo].[TF_GeneralSetting]", b).Rows[0][0]);
    }

    [Fact]
    public void ParametersRoundTrip()
    {
        string db = NewDatabase("P");
        Exec("CREATE TABLE Item ([Id] [int] IDENTITY (1, 1) NOT NULL, [Name] [nvarchar] (50) NULL, [Qty] [int] NULL, [Price] [decimal](18, 2) NULL, "
           + "[Stamp] [datetime] NULL, [Active] [bit] NULL, [Data] [image] NULL, [Key] [uniqueidentifier] NULL, [Rate] [float] NULL, [Note] [ntext] NULL)", db);
        DataTable t = Fill("select * from Item", db);
        t.TableName = "Item";
        t.Columns["Id"].AutoIncrement = true;
        DataRow row = t.NewRow();
        object[] values = { DBNull.Value, "چای 'x'", 42, 12.35m, new DateTime(2024, 3, 1, 13, 14, 15, 170), true, new byte[] { 0, 1, 255 }, Guid.NewGuid(), 0.125, DBNull.Value };
        row.ItemArray = values;
        string cs = Server.Replace("Initial Catalog=master", "Initial Catalog=" + db);
        Assert.Equal(1, GenerateSQL.InsertDataRow(row, cs));
        Assert.Equal(2, GenerateSQL.InsertDataRow(row, cs));
        row["Id"] = 2;
        row["Qty"] = -7;
        row["Note"] = new string('n', 5000);
        t.Columns["Id"].Unique = true;
        GenerateSQL.UpdateDataRow(row, cs);
        DataTable back = Fill("select * from Item order by Id", db);
        values[0] = 1;
        Assert.Equal(values, back.Rows[0].ItemArray);
        Assert.Equal(row.ItemArray, back.Rows[1].ItemArray);
    }

    [Fact]
    public void BadStatementRaisesSqlExceptionWithTheMessage()
    {
        string db = NewDatabase("E"), err = "";
        DataTable t = new DataTable("tblMissing");
        t.Columns.Add("Name", typeof(string));
        DataRow row = t.NewRow();
        row["Name"] = "x";
        var e = Assert.Throws<SqlException>(() => GenerateSQL.InsertDataRow(row, Server.Replace("Initial Catalog=master", "Initial Catalog=" + db)));
        Assert.Contains("tblMissing", e.Message);
        Assert.False(clsGeneralTools.ExecuteCommand(Server, "CREATE DATABASE " + db, ref err, "master"));
        Assert.Contains("already exists", err);
        Assert.Equal(1, Fill("select 1", db).Rows[0][0]);
    }

    [Fact]
    public void RewrittenTSqlAnswersFromTheData()
    {
        string db = NewDatabase("R"), err = "";
        string create = "IF NOT EXISTS (SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.OfflineCallInfo_202401')) "
            + "CREATE TABLE [dbo].[OfflineCallInfo_202401] ([TF_Id] [int] IDENTITY (1, 1) NOT NULL, [Path] [nvarchar] (100) NULL, [FileName] [nvarchar] (50) NULL, [Duration] [int] NULL, [StartDate] [datetime] NULL)";
        Exec(create, db);
        Exec(create, db);
        Exec("ALTER TABLE [dbo].[OfflineCallInfo_202401] WITH NOCHECK ADD CONSTRAINT [PK_OfflineCallInfo] PRIMARY KEY CLUSTERED ([TF_Id]) ON [PRIMARY]", db);
        Exec("ALTER TABLE [dbo].[OfflineCallInfo_202401] ADD [IsFax] [bit] NULL", db);
        Exec("ALTER TABLE [dbo].[OfflineCallInfo_202401] ADD CONSTRAINT [DF_OfflineCallInfo_IsFax] DEFAULT (0) FOR [IsFax]", db);
        for (int i = 1; i <= 3; i++)
            Exec("INSERT INTO [dbo].[OfflineCallInfo_202401] ([Path], [FileName], [Duration], [StartDate]) VALUES (N'd:\\rec\\', N'f" + i + "', " + (i * 10) + ", GETDATE())", db);
        DataSet ds = new DataSet();
        Assert.True(clsGeneralTools.FillDataSet(Server,
            "select top (2) Path + [FileName] + '.wav' as F, ISNULL(IsFax, 1) as X from OfflineCallInfo_202401 order by TF_Id desc; "
            + "select * from sys.tables where name like 'OfflineCallInfo_%' "
            + "select COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH from " + db + ".INFORMATION_SCHEMA.COLUMNS where TABLE_NAME = 'OfflineCallInfo_202401' order by ORDINAL_POSITION; "
            + "select name from master.dbo.sysdatabases where name = '" + db + "'; "
            + "select sum(CAST(Duration as bigint)), LEN(max([FileName])), count(*) from OfflineCallInfo_202401 where StartDate <= {fn NOW()}", ref ds, ref err, db), err);
        Assert.Equal(5, ds.Tables.Count);
        Assert.Equal(new object[] { "d:\\rec\\f3.wav", 0 }, ds.Tables[0].Rows[0].ItemArray);
        Assert.Equal(2, ds.Tables[0].Rows.Count);
        Assert.Equal("OfflineCallInfo_202401", ds.Tables[1].Rows[0]["name"]);
        Assert.Equal(new object[] { "Path", "nvarchar", 100 }, ds.Tables[2].Rows[1].ItemArray);
        Assert.Equal("IsFax", ds.Tables[2].Rows[5][0]);
        Assert.Single(ds.Tables[3].Rows);
        Assert.Equal("60 2 3", string.Join(" ", ds.Tables[4].Rows[0].ItemArray));
    }

    [Fact]
    public void TextColumnComparedWithANumberIsComparedAsANumber()
    {
        string db = NewDatabase("N");
        Exec("CREATE TABLE [dbo].[CallCenterMessage_140509] ([Co] [nvarchar] (50) NULL, [Ext] [nvarchar] (50) NULL)", db);
        Exec("insert into CallCenterMessage_140509 (Co, Ext) values ('06', '201'); insert into CallCenterMessage_140509 (Co, Ext) values ('7', '202')", db);
        Assert.Equal("201", Fill("select m.Ext from [dbo].[CallCenterMessage_140509] as m where m.Co=6", db).Rows[0][0]);
        Assert.Equal("202", Fill("select Ext from CallCenterMessage_140509 where 6 < Co", db).Rows[0][0]);
        // An UPDATE's assignment stays an assignment; its WHERE compares as a number.
        Exec("update CallCenterMessage_140509 set Co = 8 where Co = 7", db);
        Assert.Equal("8", Fill("select Co from CallCenterMessage_140509 where Ext = '202'", db).Rows[0][0]);
    }
}
