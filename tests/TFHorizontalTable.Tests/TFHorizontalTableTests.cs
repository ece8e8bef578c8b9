using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using TFHorizontalTable;
using Xunit;

/// <summary>Horizontal tables built from the framework tree, on the SQL Server stand-in.</summary>
public class TFHorizontalTableTests
{
    static DataTable Select(FrameWorkDb db, string strSql)
    {
        DataTable dt = new DataTable();
        string strErr = "";
        BRADATEC.clsGeneralTools.FillDataTable(db.m_strConn, strSql, ref dt, ref strErr, "");
        return dt;
    }

    /// <summary>Runs one job and waits, pumping the window's messages, until its report window says it is done.</summary>
    static void RunJob(Action<clsMain> job, clsMain main)
    {
        job(main);
        Form frm = Application.OpenForms.Cast<Form>().Last(f => f is TFUITools.frmWaitAndReport);
        ListView lv = (ListView)frm.Controls.Find("listViewDisplay", true)[0];
        for (int i = 0; i < 1200 && (lv.Items.Count == 0 || !frm.Controls.Find("btnOK", true)[0].Visible); i++)
        {
            Application.DoEvents();
            Thread.Sleep(50);
        }
    }

    [Fact]
    public void ACommandsNodesBecomeRowsOfItsHorizontalTableUntilTheTableIsDropped()
    {
        FrameWorkDb db = new FrameWorkDb("TFHorizontalTable");
        string strPerson = db.Node("Person", "", 1);
        string strAnn = db.Node("Ann", strPerson, 1);
        string strCommand = db.Node(clsUnlimitedCommand.CodeUnlimitedCommand(new List<clsUnlimitedCommand.clsDecodedUnlimitedCommandString> {
            new clsUnlimitedCommand.clsDecodedUnlimitedCommandString(ZennoLin.eCommandType.DETAIL_OF, strPerson, "Person", "", "") }), "", 1);

        RunJob(m => m.CreateUnlimitedCommandIn_TF_Sql_DataEntry(strCommand), new clsMain(db.m_strConn, true));
        DataRow r = Select(db, "select * from HZTbl_Detail_Person").Rows.Cast<DataRow>().Single();
        Assert.Equal(strAnn, r["TelsaFrameWorkId"].ToString(), StringComparer.OrdinalIgnoreCase);
        Assert.Equal("Ann", r["Data"]);

        RunJob(m => m.DeleteUnlimitedCommandTableFromSQL(strCommand), new clsMain(db.m_strConn, true));
        string strErr = "";
        Assert.False(BRADATEC.clsGeneralTools.ExecuteCommand(db.m_strConn, "select * from HZTbl_Detail_Person", ref strErr));
    }

    [Fact]
    public void AJobRunsWithoutItsReportWindow()
    {
        FrameWorkDb db = new FrameWorkDb("TFHorizontalTable");
        string strPerson = db.Node("Person", "", 1);
        db.Node("Ann", strPerson, 1);
        string strCommand = db.Node(clsUnlimitedCommand.CodeUnlimitedCommand(new List<clsUnlimitedCommand.clsDecodedUnlimitedCommandString> {
            new clsUnlimitedCommand.clsDecodedUnlimitedCommandString(ZennoLin.eCommandType.DETAIL_OF, strPerson, "Person", "", "") }), "", 1);

        new clsMain(db.m_strConn, false).CreateUnlimitedCommandIn_TF_Sql_DataEntry(strCommand);
        DataTable dt = null;
        for (int i = 0; i < 1200 && (dt = Select(db, "select * from HZTbl_Detail_Person")).Rows.Count == 0; i++)
            Thread.Sleep(50);
        Assert.Equal("Ann", dt.Rows.Cast<DataRow>().Single()["Data"]);
    }

    [Fact]
    public void ACodedCommandDecodesWithTheRelativeInPlaceOfR()
    {
        string strCoded = clsUnlimitedCommand.CodeUnlimitedCommand(new List<clsUnlimitedCommand.clsDecodedUnlimitedCommandString> {
            new clsUnlimitedCommand.clsDecodedUnlimitedCommandString(ZennoLin.eCommandType.MAINS_OF, true, "x", "y", false, "id2", "Two"),
            new clsUnlimitedCommand.clsDecodedUnlimitedCommandString(ZennoLin.eCommandType.DETAIL_OF, "id1", "One", "", "") });
        List<clsUnlimitedCommand.clsDecodedUnlimitedCommandString> list = clsUnlimitedCommand.DecodeUnlimitedCommand(strCoded + "|broken&field", "rel", "Relative Node");
        Assert.Equal(2, list.Count);
        Assert.Equal(new[] { "rel", "Relative Node", "id2", "Two" }, new[] { list[0].m_strId1, list[0].m_strId1Name, list[0].m_strId2, list[0].m_strId2Name });
        Assert.Equal(ZennoLin.eCommandType.MAINS_OF, list[0].m_eCommand);
        Assert.Equal(new[] { "id1", "One" }, new[] { list[1].m_strId1, list[1].m_strId1Name });
    }
}
