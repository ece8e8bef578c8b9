using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using DraleDor;
using TFHorizontalTable;
using Xunit;

/// <summary>Horizontal tables built from the framework tree, on the SQL Server stand-in.</summary>
public class TFHorizontalTableTests
{
    static string Node(FrameWorkDb db, string strData, string strMaster, string strProperty = "")
    {
        string strLog = "", strId = Guid.NewGuid().ToString();
        foreach (string t in new[] { "TelsaFrameWork", "NorvivexFrameWork" })
            Assert.True(new clsTelsaFramWork(db.m_strConn).InsertIntoTelsaFrameWork(t, new clsTelsaFramWork.clsRow(strId, strData, strMaster, strProperty, "", 1, false, true, ""), ref strLog), strLog);
        return strId;
    }

    static DataTable Select(FrameWorkDb db, string strSql)
    {
        DataTable dt = new DataTable();
        string strErr = "";
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(db.m_strConn, strSql, ref dt, ref strErr, ""), strErr);
        return dt;
    }

    [Fact]
    public void CreateTablesInTFDescribesTheCommandsTableUnderTheHorizontalTableNode()
    {
        FrameWorkDb db = new FrameWorkDb("TFHorizontalTable");
        string strPerson = Node(db, "Person", "");
        Node(db, "Ann", strPerson);
        string strCommand = Node(db, clsUnlimitedCommand.CodeUnlimitedCommand(new List<clsUnlimitedCommand.clsDecodedUnlimitedCommandString> {
            new clsUnlimitedCommand.clsDecodedUnlimitedCommandString(ZennoLin.eCommandType.DETAIL_OF, strPerson, "Person", "", "") }), "");
        new clsMain(db.m_strConn, true).CreateUnlimitedCommandIn_TF_Sql_DataEntry(strCommand);
        Form frm = Application.OpenForms.Cast<Form>().Single(f => f is TFUITools.frmWaitAndReport);
        ListView lv = (ListView)frm.Controls.Find("listViewDisplay", true)[0];
        for (int i = 0; i < 1200 && (lv.Items.Count == 0 || !frm.Controls.Find("btnOK", true)[0].Visible); i++)
        {
            Application.DoEvents();
            Thread.Sleep(50);
        }
        foreach (Form f in Application.OpenForms) foreach (ListViewItem it in ((ListView)f.Controls.Find("listViewDisplay", true)[0]).Items) Console.WriteLine(it.Text + " " + string.Join(" ", it.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(x => x.Text)));
        foreach (DataRow r in Select(db, "select * from HZTbl_Detail_Person").Rows)
            Console.WriteLine(string.Join(" | ", r.ItemArray));
    }
}
