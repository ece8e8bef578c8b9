using System;
using System.Data;
using TFDBScriptGenerator;
using Xunit;

/// <summary>Scripts generated from the framework description, run on the SQL Server stand-in.</summary>
public class TFDBScriptGeneratorTests
{
    static string Script(FrameWorkDb db, clsMain.enumScriptType eType)
    {
        string strDbId, strScript = "";
        string strTableId = db.DescribeTable("Item", out strDbId, "Id", "Qty");
        new clsMain(db.m_strConn, db.m_strConn, false).GetTableScript(strTableId, ref strScript, false, false, "", clsMain.enumTableCreateType.CreateTables, eType, false, false);
        return strScript;
    }

    static void Run(FrameWorkDb db, string strScript)
    {
        foreach (string strBatch in strScript.Split(new[] { "GO" }, StringSplitOptions.None))
            if (strBatch.Trim().Length > 0)
                db.Execute(strBatch);
    }

    [Fact]
    public void CreateScriptOfADescribedTableRuns()
    {
        FrameWorkDb db = new FrameWorkDb("Scr");
        string strScript = Script(db, clsMain.enumScriptType.CreateTable);
        Assert.Contains("Item", strScript);
        Run(db, strScript);
        db.Execute("insert into Item (Id, Qty) values (1, 2)");
        DataTable dt = new DataTable();
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(db.m_strConn, "select Qty from Item where Id = 1", ref dt, ref err), err);
        Assert.Equal(2, Convert.ToInt32(dt.Rows[0][0]));
        Assert.Throws<Xunit.Sdk.TrueException>(() => db.Execute("insert into Item (Id, Qty) values (1, 3)"));
    }

    [Fact]
    public void DropSchemaDataScriptRebuildsTheTableWithItsRows()
    {
        FrameWorkDb db = new FrameWorkDb("Scr");
        db.Execute("CREATE TABLE [dbo].[Item] ([Id] [int] NOT NULL PRIMARY KEY, [Qty] [int] NULL)");
        db.Execute("insert into Item (Id, Qty) values (1, 2)");
        db.Execute("insert into Item (Id, Qty) values (3, NULL)");
        string strScript = Script(db, clsMain.enumScriptType.DropSchemaData);
        db.Execute("insert into Item (Id, Qty) values (5, 6)");
        Run(db, strScript);
        DataTable dt = new DataTable();
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(db.m_strConn, "select Id, Qty from Item order by Id", ref dt, ref err), err);
        Assert.Equal(2, dt.Rows.Count);
        Assert.Equal(DBNull.Value, dt.Rows[1]["Qty"]);
    }
}
