using System;
using System.Reflection;
using System.Windows.Forms;
using CybeLia;
using Xunit;

public class CybeLiaTests
{
    static DataGridView Open(string strConn, out ucAutoOutgoingCall uc, out Form f)
    {
        uc = new ucAutoOutgoingCall(strConn);
        f = Ui.Host(uc);
        uc.LoadSetting();
        uc.LoadNewSetting();
        return Ui.Get<DataGridView>(uc, "dgvOutgoingSetting");
    }

    static void Menu(ucAutoOutgoingCall uc, string strHandler, Action<Form> onDialog = null)
    {
        Ui.Run(() => uc.GetType().GetMethod(strHandler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(uc, new object[] { uc, EventArgs.Empty }), onDialog);
    }

    [Fact]
    public void ChannelSettingsAreEditedSavedReloadedAndDeleted()
    {
        string strConn = Ui.NewDatabase("Cybe", true);
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, "insert into OfflineChannel (TF_Id, ChannelID, Name, RecordServerID, CardID, ChannelNum) values ('6d1c5b0e-0b7a-4a43-a0a1-4f5a2e7b9c01', 1, 'Line 1', 1, 1, 1); "
            + "insert into OfflineChannel (TF_Id, ChannelID, Name, RecordServerID, CardID, ChannelNum) values ('6d1c5b0e-0b7a-4a43-a0a1-4f5a2e7b9c02', 2, 'Line 2', 1, 1, 2)", ref err), err);
        ucAutoOutgoingCall uc;
        Form f;
        DataGridView dgv = Open(strConn, out uc, out f);
        Assert.Equal(2, dgv.Rows.Count);
        dgv.ClearSelection();
        dgv.Rows[0].Selected = true;
        Menu(uc, "editToolStripMenuItem_Click", frm =>
        {
            Ui.Get<TextBox>(frm, "txtBoxTimeBetween2Calls").Text = "30";
            Ui.Get<TextBox>(frm, "txtBoxTimeBeforeOnhook").Text = "20";
            Ui.Get<DataGridView>(frm, "dgvNumber").Rows.Add("0912");
            Ui.Get<DataGridView>(frm, "dgvNumber").Rows.Add("0935");
            Ui.Get<DataGridView>(frm, "dgvScheduling").Rows.Add("08:00", "12:00");
            Ui.Get<CheckBox>(frm, "chBoxActive").Checked = true;
            Ui.Get<RadioButton>(frm, "rbtnOrderByPreNumber").Checked = true;
            Ui.Click(Ui.Get<Button>(frm, "btnOK"));
        });
        Assert.True(uc.SaveSetting());
        f.Close();

        dgv = Open(strConn, out uc, out f);
        Assert.Equal(2, dgv.Rows.Count);
        Assert.Equal("Line 1", dgv.Rows[0].Cells[0].Value);
        Assert.Equal(true, dgv.Rows[0].Cells[1].Value);
        Assert.Equal("08:00-12:00", dgv.Rows[0].Cells[3].Value);
        Assert.Equal(30, dgv.Rows[0].Cells[4].Value);
        Assert.Equal("0912;0935", dgv.Rows[0].Cells[7].Value);
        Assert.Equal(ucAutoOutgoingCall.m_dgvVal_OrderByPreNumber, dgv.Rows[0].Cells[8].Value);
        Assert.Equal(false, dgv.Rows[1].Cells[1].Value);

        dgv.ClearSelection();
        dgv.Rows[0].Selected = true;
        Menu(uc, "deleteToolStripMenuItem_Click");
        Assert.Equal(1, dgv.Rows.Count);
        f.Close();
        dgv = Open(strConn, out uc, out f);
        Assert.Equal("Line 2", dgv.Rows[0].Cells[0].Value);
        Assert.Equal("", dgv.Rows[1].Cells[7].Value);
        f.Close();
    }
}
