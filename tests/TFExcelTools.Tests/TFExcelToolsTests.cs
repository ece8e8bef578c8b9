using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using TFExcelTools;
using Xunit;

/// <summary>CSV exports of a table that the framework tree describes, on the SQL Server stand-in.</summary>
public class TFExcelToolsTests
{
    static string s_strItem;
    static readonly FrameWorkDb s_Db = MakeDb();
    readonly string m_strDir = Path.Combine(Path.GetTempPath(), "tfexcel" + Guid.NewGuid().ToString("N"));

    static FrameWorkDb MakeDb()
    {
        FrameWorkDb db = new FrameWorkDb("TFExcelTools");
        string strDbId;
        s_strItem = db.DescribeTable("Item", out strDbId, "Id", "Qty", "Secret");
        // Secret carries the property that hides a column.
        db.Node("", db.m_dicColumnId["Item.Secret"], 3, db.Node("Hidden", "", 3, "", "b3c6cc3b-fb57-4999-a06d-d1bb3454857e"));
        db.Execute("CREATE TABLE [Item] ([Id] [int] NOT NULL PRIMARY KEY, [Qty] [int] NULL, [Secret] [int] NULL)");
        db.Execute("insert into Item (Id, Qty, Secret) values (1, 5, 99)");
        db.Execute("insert into Item (Id, Qty, Secret) values (2, NULL, 98)");
        return db;
    }

    string[] WaitForFile(string strName)
    {
        string strPath = Path.Combine(m_strDir, strName + ".csv");
        for (int i = 0; i < 200 && !File.Exists(strPath); i++)
            Thread.Sleep(50);
        Thread.Sleep(300);
        return File.ReadAllLines(strPath);
    }

    /// <summary>Runs ExportTFTable, answering its column dialog with the whole-table choice or with the ticks it offers.</summary>
    string[] ExportTFTable(bool bWholeTable)
    {
        Directory.CreateDirectory(m_strDir);
        System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 200 };
        timer.Tick += (s, e) =>
        {
            Form frm = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Name == "frmSetting");
            if (frm == null) return;
            timer.Stop();
            if (bWholeTable)
                ((RadioButton)frm.Controls.Find("rbtnMainTbl", true)[0]).Checked = true;
            ((Button)frm.Controls.Find("btnNext", true)[0]).PerformClick();
        };
        timer.Start();
        new clsExport(false).ExportTFTable(s_Db.m_strConn, s_strItem, m_strDir, "Item");
        return WaitForFile("Item");
    }

    [Fact]
    public void ExportTFTableWritesTheTickedColumnsAndLeavesOutAHiddenOne()
    {
        Assert.Equal(new[] { "\"Id\",\"Qty\"", "\"1\",\"5\"", "\"2\",\"\"" }, ExportTFTable(false));
    }

    [Fact]
    public void ExportTFTableWritesEveryColumnWhenTheWholeTableIsChosen()
    {
        Assert.Equal(new[] { "\"Id\",\"Qty\",\"Secret\"", "\"1\",\"5\",\"99\"", "\"2\",\"\",\"98\"" }, ExportTFTable(true));
    }

    [Fact]
    public void ExportDataGridViewWritesColumnNamesInCapitalsAndTheCells()
    {
        Directory.CreateDirectory(m_strDir);
        DataGridView dgv = new DataGridView { AllowUserToAddRows = false };
        dgv.Columns.Add("name", "Name");
        dgv.Columns.Add("qty", "Qty");
        dgv.Rows.Add("pen", 3);
        new clsExport(false).ExportDataGridView(dgv, m_strDir, "Grid");
        Assert.Equal(new[] { "NAME,QTY,", "pen,3," }, WaitForFile("Grid"));
    }

    [Fact]
    public void ExportDataGridViewQuotesAValueWithAComma()
    {
        Directory.CreateDirectory(m_strDir);
        DataGridView dgv = new DataGridView { AllowUserToAddRows = false };
        dgv.Columns.Add("name", "Name");
        dgv.Columns.Add("qty", "Qty");
        dgv.Rows.Add("pen, blue", 3);
        new clsExport(false).ExportDataGridView(dgv, m_strDir, "Grid");
        Assert.Equal(new[] { "NAME,QTY,", "\"pen, blue\",3," }, WaitForFile("Grid"));
    }
}
