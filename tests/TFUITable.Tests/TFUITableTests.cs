using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using TFUITable;
using Xunit;

/// <summary>The framework's table screen on a table that the framework tree describes, on the SQL Server stand-in.</summary>
public class TFUITableTests
{
    static string s_strPerson;
    static readonly FrameWorkDb s_Db = MakeDb();

    static FrameWorkDb MakeDb()
    {
        FrameWorkDb db = new FrameWorkDb("TFUITable");
        string strDbId;
        s_strPerson = db.DescribeTable("Person", out strDbId, "Id", "Age");
        db.DescribeTable("Phone", out strDbId, "Id", "PersonId");
        db.DescribeForeignKey("Phone.PersonId", "Person.Id");
        db.Node("", s_strPerson, 3, db.Node("AddableByUser", "", 1, "", "9a8fe25a-edd4-4033-8095-da781bb69cf3"));
        db.Execute("CREATE TABLE [Person] ([Id] [int] NOT NULL PRIMARY KEY, [Age] [int] NULL)");
        db.Execute("CREATE TABLE [Phone] ([Id] [int] NOT NULL PRIMARY KEY, [PersonId] [int] NULL)");
        db.Execute("insert into Person (Id, Age) values (1, 30)");
        db.Execute("insert into Person (Id, Age) values (2, 40)");
        db.Execute("insert into Phone (Id, PersonId) values (10, 2)");
        db.Execute("insert into Phone (Id, PersonId) values (11, 1)");
        db.Execute("insert into Phone (Id, PersonId) values (12, 2)");
        return db;
    }

    static T Find<T>(Control c, string strName) where T : Control
    {
        return (T)c.Controls.Find(strName, true)[0];
    }

    [Fact]
    public void ShowTableListsTheRowsAndAReferringTableOpensOnTheCurrentRow()
    {
        frmShowTable frm = new frmShowTable(s_Db.m_strConn, new List<clsInput> { new clsInput(s_strPerson, "Age > 35") });
        frm.Show();
        TabControl tab = Find<TabControl>(frm, "tabTables");
        DataGridView dgv = Find<DataGridView>(tab.TabPages[0], "dgvTable");
        Assert.Equal("Person", tab.TabPages[0].Text);
        Assert.Equal(new[] { 2 }, ((System.Data.DataTable)dgv.DataSource).Rows.Cast<System.Data.DataRow>().Select(r => (int)r["Id"]));

        Button btnPhone = tab.TabPages[0].Controls.Find("pnlFKButtons", true)[0].Controls.OfType<Button>().Single();
        Assert.Equal("Phone", btnPhone.Text);
        btnPhone.PerformClick();
        Assert.Equal(2, tab.TabCount);
        ucTable ucPhone = Find<ucTable>(tab.TabPages[1], "ucTable");
        Assert.Equal(new[] { 10, 12 }, ucPhone.m_dt.Rows.Cast<System.Data.DataRow>().Select(r => (int)r["Id"]).OrderBy(i => i));
        frm.Close();
    }

    [Fact]
    public void ARowAddedThroughTheEditorsIsSavedAndShown()
    {
        ucTable uc = new ucTable(s_Db.m_strConn, new clsInput(s_strPerson, "Id = 3"));
        ToolStrip ts = uc.Controls.OfType<ToolStrip>().Single();
        Assert.True(ts.Items["tsbAdd"].Available);
        ts.Items["tsbAdd"].PerformClick();
        foreach (ucItem item in uc.Controls.Find("flpItems", true)[0].Controls)
            item.Controls.Find("txtBoxValue", false)[0].Text = item.m_Column.m_strName == "Id" ? "3" : "20";
        ts.Items["tsbSave"].PerformClick();
        Assert.Equal(20, (int)uc.m_dt.Rows.Cast<System.Data.DataRow>().Single()["Age"]);
    }

    [Fact]
    public void ExportToExcelWritesTheShownColumnsOfEveryRow()
    {
        ucTable uc = new ucTable(s_Db.m_strConn, new clsInput(s_strPerson, "Id < 3"));
        uc.m_listColumn.Single(c => c.m_strName == "Age").m_bShowInTableByUser = false;
        string strPath = Path.Combine(Path.GetTempPath(), "tfuitable" + Guid.NewGuid().ToString("N") + ".xlsx");
        uc.ExportToExcel(strPath);
        Form frmWait = Application.OpenForms.Cast<Form>().Last(f => f is TFUITools.frmWaitAndReport);
        for (int i = 0; i < 300 && (!File.Exists(strPath) || !frmWait.Controls.Find("btnOK", true)[0].Visible); i++)
        {
            Application.DoEvents();
            Thread.Sleep(50);
        }
        Assert.Equal(new[] { "Id", "1", "2" }, File.ReadAllLines(strPath));
        // OK closes the report window, as its user does; left open, the exporter's finalizer closes it at exit.
        ((Button)frmWait.Controls.Find("btnOK", true)[0]).PerformClick();
    }
}
