using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using TaldeNor;
using Xunit;

public class TaldeNorTests
{
    static void Raise(object o, string strHandler, Action<Form> onDialog = null)
    {
        Ui.Run(() => o.GetType().GetMethod(strHandler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, new object[] { o, EventArgs.Empty }), onDialog);
    }

    static ucRecorderServer Server(ucSetting uc)
    {
        TabControl tc = Ui.Get<TabControl>(uc, "tcRecorderServer");
        // Mono shows a page inserted at the selected index only once the selection moves
        Ui.Run(() => { tc.SelectedIndex = 1; tc.SelectedIndex = 0; });
        return tc.TabPages[0].Controls.OfType<ucRecorderServer>().Single();
    }

    [Fact]
    public void ServersAndPathsAreAddedSavedReloadedAndDeletedUnlessUsed()
    {
        string strConn = Ui.NewDatabase("Talde", true);
        string strFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TaldeNorArchive")).FullName;
        var uc = new ucSetting(strConn);
        Form f = Ui.Host(uc);
        Raise(uc, "tcRecorderServer_Click");
        ucRecorderServer rs = Server(uc);
        Assert.Equal("New Server", Ui.Get<TextBox>(rs, "txtBoxRecordServerName").Text);
        Ui.Get<FolderBrowserDialog>(rs, "folderBrowserDialog1").SelectedPath = strFolder;
        Raise(rs, "btnAdd_Click", frm => frm.DialogResult = DialogResult.OK);
        DataGridView dgv = Ui.Get<DataGridView>(rs, "dgvRecordServerPath");
        Assert.Equal(1, dgv.Rows.Count);
        Assert.Equal(strFolder, dgv.Rows[0].Cells[2].Value);
        Assert.Equal(@"New Server\Administrator", dgv.Rows[0].Cells[3].Value);
        Ui.Get<TextBox>(rs, "txtBoxRecordServerName").Text = "rec1";
        Ui.Messages.Clear();
        Raise(rs, "btnSave_Click");
        Assert.Equal(new[] { "Update successfully." }, Ui.Messages);
        f.Close();

        uc = new ucSetting(strConn);
        f = Ui.Host(uc);
        rs = Server(uc);
        Assert.Equal("rec1", Ui.Get<TextBox>(rs, "txtBoxRecordServerName").Text);
        dgv = Ui.Get<DataGridView>(rs, "dgvRecordServerPath");
        Assert.Equal(strFolder, dgv.Rows[0].Cells[2].Value);
        Assert.Equal("1", dgv.Rows[0].Cells[5].Value);
        Assert.Equal("*", dgv.Rows[0].Cells[4].Value);

        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, "create table OfflineCallInfo_202401 (TF_Id int, RecordServerID int); insert into OfflineCallInfo_202401 values (1, " + rs.m_iId + ")", ref err), err);
        Ui.Messages.Clear();
        Raise(rs, "btnDelete_Click");
        Assert.Equal(new[] { "this is used before, it cannot be deleted." }, Ui.Messages);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, "delete from OfflineCallInfo_202401", ref err), err);
        Ui.Messages.Clear();
        Raise(rs, "btnDelete_Click");
        Assert.Equal(new[] { "Deleted successfully" }, Ui.Messages);
        Assert.Equal(1, Ui.Get<TabControl>(uc, "tcRecorderServer").TabCount);
        f.Close();
    }

    [Fact]
    public void PathsStoredWithoutAPasswordAreListed()
    {
        string strConn = Ui.NewDatabase("Talde", true);
        string err = "", strServer = Guid.NewGuid().ToString(), strPath = "insert into OfflineRecordServerPath (TF_Id, Path, UserName, Password, Type, IsShadow, IsActive, RecorderServerPointer) values ('";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, "insert into OfflineRecordServers (TF_Id, ServerName, IsActive, iType) values ('" + strServer + "', 'rec1', 1, 1);"
            + strPath + Guid.NewGuid() + "', 'D:\\Rec1', 'user', '', 1, 0, 1, '" + strServer + "');"
            + strPath + Guid.NewGuid() + "', 'D:\\Rec2', 'user', '', 1, 0, 1, '" + strServer + "')", ref err), err);
        var uc = new ucSetting(strConn);
        Form f = Ui.Host(uc);
        DataGridView dgv = Ui.Get<DataGridView>(Server(uc), "dgvRecordServerPath");
        Assert.Equal(new[] { @"D:\Rec1", @"D:\Rec2" }, dgv.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[2].Value).OrderBy(v => v));
        f.Close();
    }
}
