using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Threading;
using TFImportExport2Xml;
using Xunit;

/// <summary>Export of a framework-described table to XML and import back, on the SQL Server stand-in.</summary>
public class TFImportExport2XmlTests
{
    const string Create = "CREATE TABLE [dbo].[Item] ([Id] [int] NOT NULL PRIMARY KEY, [Qty] [int] NULL)";

    static void WaitFor(Func<bool> done)
    {
        for (int i = 0; i < 100 && !done(); i++)
            Thread.Sleep(200);
        Assert.True(done());
    }

    static DataTable Rows(FrameWorkDb db)
    {
        DataTable dt = new DataTable();
        string err = "";
        BRADATEC.clsGeneralTools.FillDataTable(db.m_strConn, "select Id, Qty from Item order by Id", ref dt, ref err);
        return dt;
    }

    static string[] Export(FrameWorkDb src)
    {
        string strDbId, strDir = Path.Combine(Path.GetTempPath(), "h12xml" + Guid.NewGuid().ToString("N"));
        string strTableId = src.DescribeTable("Item", out strDbId, "Id", "Qty");
        new clsExport(false).ExportListOfTables(src.m_strConn, strDbId, new List<string> { strTableId }, false, strDir);
        string strData = Path.Combine(strDir, "Item.xml");
        WaitFor(() => File.Exists(strData) && File.Exists(Path.Combine(strDir, "ItemSchema.xml")));
        Thread.Sleep(500);
        Assert.Equal("Id", clsXml.GetFKColumnNameFromSchemaFile(Path.Combine(strDir, "ItemSchema.xml")));
        return Directory.GetFiles(strDir);
    }

    [Fact]
    public void ExportedTableIsImportedIntoAnEmptyDatabase()
    {
        FrameWorkDb src = new FrameWorkDb("Exp"), dst = new FrameWorkDb("Imp");
        src.Execute(Create);
        src.Execute("insert into Item (Id, Qty) values (1, 5)");
        src.Execute("insert into Item (Id, Qty) values (2, NULL)");
        string[] arrFiles = Export(src);
        dst.Execute(Create);
        new clsImport(false).ImportListOfFile(dst.m_strConn, arrFiles, false);
        WaitFor(() => Rows(dst).Rows.Count == 2);
        DataTable dt = Rows(dst);
        Assert.Equal(5, Convert.ToInt32(dt.Rows[0]["Qty"]));
        Assert.Equal(DBNull.Value, dt.Rows[1]["Qty"]);
    }

    [Fact]
    public void ImportAddsNewRowsAndUpdatesChangedRowsOnlyWhenAsked()
    {
        FrameWorkDb src = new FrameWorkDb("Exp"), dst = new FrameWorkDb("Imp");
        src.Execute(Create);
        src.Execute("insert into Item (Id, Qty) values (1, 5)");
        src.Execute("insert into Item (Id, Qty) values (2, 6)");
        string[] arrFiles = Export(src);
        dst.Execute(Create);
        dst.Execute("insert into Item (Id, Qty) values (1, 9)");
        new clsImport(false).ImportListOfFile(dst.m_strConn, arrFiles, false, false, false);
        WaitFor(() => Rows(dst).Rows.Count == 2);
        Thread.Sleep(1000);
        Assert.Equal(9, Convert.ToInt32(Rows(dst).Rows[0]["Qty"]));
        new clsImport(false).ImportListOfFile(dst.m_strConn, arrFiles, false, false, true);
        WaitFor(() => Convert.ToInt32(Rows(dst).Rows[0]["Qty"]) == 5);
    }

    [Fact]
    public void ReportWindowListsMessagesInTheirKindsColour()
    {
        TFUITools.frmWaitAndReport frm = new TFUITools.frmWaitAndReport();
        frm.Show();
        frm.Start("Export Tables");
        frm.AddItemToListView(TFUITools.frmWaitAndReport.eReport.ePR_Err, "failed");
        frm.AddItemToListView(TFUITools.frmWaitAndReport.eReport.Success, "done");
        frm.Finish();
        System.Windows.Forms.ListView lv = (System.Windows.Forms.ListView)frm.Controls.Find("listViewDisplay", true)[0];
        Assert.Equal(2, lv.Items.Count);
        Assert.Equal(System.Drawing.Color.Red, lv.Items[0].ForeColor);
        Assert.Equal(new[] { "2", "done" }, new[] { lv.Items[1].Text, lv.Items[1].SubItems[2].Text });
        Assert.Equal(System.Drawing.Color.Green, lv.Items[1].ForeColor);
        Assert.True(frm.Controls.Find("btnOK", true)[0].Visible);
        frm.Close();
    }

    [Fact]
    public void DeleteRemovesTheRowAndTheRowsThatReferToIt()
    {
        FrameWorkDb db = new FrameWorkDb("Del");
        string strDbId;
        string strItemId = db.DescribeTable("Item", out strDbId, "Id", "Qty");
        db.DescribeTable("Part", out strDbId, "Id", "ItemId");
        db.DescribeForeignKey("Part.ItemId", "Item.Id");
        db.Execute(Create);
        db.Execute("CREATE TABLE [dbo].[Part] ([Id] [int] NOT NULL PRIMARY KEY, [ItemId] [int] NULL)");
        db.Execute("insert into Item (Id, Qty) values (1, 5)");
        db.Execute("insert into Item (Id, Qty) values (2, 6)");
        db.Execute("insert into Part (Id, ItemId) values (10, 1)");
        db.Execute("insert into Part (Id, ItemId) values (20, 2)");

        TFUITools.clsUsed.clsItem used = Assert.Single(new TFUITools.clsUsed(db.m_strConn).GetUsed(db.m_strName, strDbId, "Item", strItemId, "Id", db.m_dicColumnId["Item.Id"], "1"));
        Assert.Equal(new[] { "Part", "Id", "10" }, new[] { used.m_strTableName, used.m_strColumnName, used.m_strPKValue });

        bool bDeleted = false;
        Assert.True(new TFUITools.clsDelete(db.m_strConn).Delete(strDbId, strItemId, db.m_dicColumnId["Item.Id"], "1", ref bDeleted, false));
        Assert.True(bDeleted);
        DataTable dt = new DataTable();
        string err = "";
        BRADATEC.clsGeneralTools.FillDataTable(db.m_strConn, "select Id from Item union all select Id from Part", ref dt, ref err);
        Assert.Equal(new[] { 2, 20 }, new[] { Convert.ToInt32(dt.Rows[0][0]), Convert.ToInt32(dt.Rows[1][0]) });
    }

    [Fact]
    public void ExportOfARowTakesTheRowsThatReferToIt()
    {
        FrameWorkDb db = new FrameWorkDb("Row");
        string strDbId, strDir = Path.Combine(Path.GetTempPath(), "h12xml" + Guid.NewGuid().ToString("N"));
        string strItemId = db.DescribeTable("Item", out strDbId, "Id", "Qty");
        db.DescribeTable("Part", out strDbId, "Id", "ItemId");
        db.DescribeForeignKey("Part.ItemId", "Item.Id");
        db.Execute(Create);
        db.Execute("CREATE TABLE [dbo].[Part] ([Id] [int] NOT NULL PRIMARY KEY, [ItemId] [int] NULL)");
        db.Execute("insert into Item (Id, Qty) values (1, 5)");
        db.Execute("insert into Item (Id, Qty) values (2, 6)");
        db.Execute("insert into Part (Id, ItemId) values (10, 1)");
        db.Execute("insert into Part (Id, ItemId) values (20, 2)");
        new clsExport(false).ExportListOfRows(db.m_strConn, strItemId, new List<string> { "1" }, false, strDir);
        WaitFor(() => File.Exists(Path.Combine(strDir, "Part.xml")));
        Thread.Sleep(500);
        foreach (string t in new[] { "Item", "Part" })
        {
            DataTable dt = new DataTable();
            clsXml.LoadFromXmlToDataTabel(Path.Combine(strDir, t + ".xml"), ref dt);
            Assert.Equal(t == "Item" ? 1 : 10, Convert.ToInt32(Assert.Single(dt.Select()) ["Id"]));
        }
    }

    [Fact]
    public void ExportOfARowThatIsItsOwnParentEnds()
    {
        FrameWorkDb db = new FrameWorkDb("Cyc");
        string strDbId, strDir = Path.Combine(Path.GetTempPath(), "h12xml" + Guid.NewGuid().ToString("N"));
        string strNodeId = db.DescribeTable("Node", out strDbId, "Id", "ParentId");
        db.DescribeForeignKey("Node.ParentId", "Node.Id");
        db.Execute("CREATE TABLE [dbo].[Node] ([Id] [int] NOT NULL PRIMARY KEY, [ParentId] [int] NULL)");
        db.Execute("insert into Node (Id, ParentId) values (1, 1)");
        new clsExport(false).ExportListOfRows(db.m_strConn, strNodeId, new List<string> { "1" }, false, strDir);
        WaitFor(() => File.Exists(Path.Combine(strDir, "Node.xml")));
        Thread.Sleep(500);
        DataTable dt = new DataTable();
        clsXml.LoadFromXmlToDataTabel(Path.Combine(strDir, "Node.xml"), ref dt);
        Assert.Equal(1, Convert.ToInt32(Assert.Single(dt.Select())["ParentId"]));
    }
}
