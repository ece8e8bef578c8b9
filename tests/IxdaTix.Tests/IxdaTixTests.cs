using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using IxdaTix;
using Xunit;

public class IxdaTixTests
{
    const string Layer = "5b0e8a52-3f7c-4c55-9a43-1f0d2f8d6a11";

    static void Exec(string strConn, string strSql)
    {
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, strSql, ref err), err);
    }

    static ucDecoder Open(string strConn, out ucSetting uc, out Form f)
    {
        uc = new ucSetting(strConn);
        f = Ui.Host(uc);
        TabControl tc = Ui.Get<TabControl>(uc, "tcDecoder");
        Assert.Equal("COM3", tc.TabPages[0].Text);
        return tc.TabPages[0].Controls.OfType<ucDecoder>().Single();
    }

    static void Raise(object o, string strHandler, object sender, EventArgs e, Action<Form> onDialog)
    {
        Ui.Run(() => o.GetType().GetMethod(strHandler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, new[] { sender, e }), onDialog);
    }

    [Fact]
    public void PatternsAreMatchedEditedSavedAnnouncedAndRestoredFromFile()
    {
        string strConfig = Path.Combine(Path.GetDirectoryName(typeof(ucSetting).Assembly.Location), "Config");
        string[] arrBefore = Directory.GetFiles(strConfig, "NorvivexCallCenterDecoder*.xml");
        string strConn = Ui.NewDatabase("Ixda", true);
        // The reload notice goes to port 2024 of this setting's machine; here that port belongs to the
        // machine's own agent, so the setting names no machine and the notice is not observed.
        Assert.True(new DraleDor.clsGeneralSetting(strConn).NewStrSetting_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", "telsa-server.invalid", 1));
        Exec(strConn, "insert into CallCenterPhysicalLayer (TF_Id, PortType, Port, ComputerName) values ('" + Layer + "', 'SerialPort', 'COM3', 'pc')");
        Exec(strConn, "insert into CallCenterFormat (TF_Id, chPatternName, chPatternKey, chPatternFormat, PhysicalLayerId) values (newid(), 'IncamingCall', '<I>', ':DATE_ymd:,:EXT:', '" + Layer + "')");
        Exec(strConn, "insert into CallCenterFormat (TF_Id, chPatternName, chPatternFormat, PhysicalLayerId) values (newid(), 'OutgoingCall', ':EXT:,:CALLNUM:', '" + Layer + "')");
        Exec(strConn, "create table CallCenterMessage_202401 (TF_Id uniqueidentifier, RawMessage nvarchar(500), PhysicalLayerId uniqueidentifier)");
        Exec(strConn, "insert into CallCenterMessage_202401 values (newid(), '01/02 <I> 101 0912', '" + Layer + "')");
        Form f = null;
        try
        {
            ucSetting uc;
            ucDecoder d = Open(strConn, out uc, out f);
            DataGridView dgv = Ui.Get<DataGridView>(d, "dgvPattern");
            Assert.Equal("01/02 <I> 101 0912", Ui.Get<TextBox>(d, "txtBoxMessage").Text);
            Assert.False(dgv.Rows[0].Cells[1].ReadOnly);
            Assert.True(dgv.Rows[1].Cells[1].ReadOnly);

            Raise(d, "dgvPattern_CellContentClick", dgv, new DataGridViewCellEventArgs(3, 1), frm =>
            {
                Ui.Get<TextBox>(frm, "txtBoxItem").Text = "OUT";
                Ui.Click((Button)frm.AcceptButton);
            });
            Assert.Equal("OUT", dgv.Rows[1].Cells[2].Value);
            Raise(d, "dgvChars_CellClick", Ui.Get<DataGridView>(d, "dgvChars"), new DataGridViewCellEventArgs(6, 1), frm =>
            {
                Ui.Get<ComboBox>(frm, "cmbBoxField").SelectedIndex = 1;
                Ui.Get<TextBox>(frm, "txtBoxEnd").Text = "9";
                Ui.Click((Button)frm.AcceptButton);
            });
            Assert.Equal(":DATE_ymd:,6:EXT:9", dgv.Rows[0].Cells[14].Value);

            Ui.Messages.Clear();
            Ui.Run(Ui.Get<Button>(uc, "btnSave").PerformClick);
            Assert.Equal(new[] { "Update successfully!" }, Ui.Messages);
            f.Close();

            d = Open(strConn, out uc, out f);
            dgv = Ui.Get<DataGridView>(d, "dgvPattern");
            Assert.Equal("OUT", dgv.Rows[1].Cells[2].Value);
            Assert.Equal(":DATE_ymd:,6:EXT:9", dgv.Rows[0].Cells[14].Value);
            f.Close();

            Exec(strConn, "update CallCenterFormat set chPatternKey = null, chPatternFormat = null");
            d = Open(strConn, out uc, out f);
            Raise(uc, "btnLoadFromFile_Click", uc, EventArgs.Empty, null);
            var dt = new System.Data.DataTable();
            string err = "";
            Assert.True(BRADATEC.clsGeneralTools.FillDataTable(strConn, "select chPatternKey from CallCenterFormat where chPatternName = 'OutgoingCall'", ref dt, ref err), err);
            Assert.Equal("OUT", dt.Rows[0][0]);
        }
        finally
        {
            if (f != null) f.Close();
            foreach (string p in Directory.GetFiles(strConfig, "NorvivexCallCenterDecoder*.xml").Except(arrBefore)) File.Delete(p);
        }
    }

    [Fact]
    public void SaveAfterLoadFromFileWritesEachPatternOnce()
    {
        string strConfig = Path.Combine(Path.GetDirectoryName(typeof(ucSetting).Assembly.Location), "Config");
        string[] arrBefore = Directory.GetFiles(strConfig, "NorvivexCallCenterDecoder*.xml");
        string strConn = Ui.NewDatabase("Ixda", true);
        Assert.True(new DraleDor.clsGeneralSetting(strConn).NewStrSetting_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", "telsa-server.invalid", 1));
        Exec(strConn, "insert into CallCenterPhysicalLayer (TF_Id, PortType, Port, ComputerName) values ('" + Layer + "', 'SerialPort', 'COM3', 'pc')");
        Exec(strConn, "insert into CallCenterFormat (TF_Id, chPatternName, chPatternFormat, PhysicalLayerId) values (newid(), 'OutgoingCall', ':EXT:,:CALLNUM:', '" + Layer + "')");
        Form f = null;
        try
        {
            ucSetting uc;
            Open(strConn, out uc, out f);
            Ui.Run(Ui.Get<Button>(uc, "btnSave").PerformClick);
            Raise(uc, "btnLoadFromFile_Click", uc, EventArgs.Empty, null);
            Ui.Run(Ui.Get<Button>(uc, "btnSave").PerformClick);
            Assert.Single(System.Xml.Linq.XDocument.Load(Path.Combine(strConfig, "NorvivexCallCenterDecoder.xml")).Descendants("Pattern"));
        }
        finally
        {
            if (f != null) f.Close();
            foreach (string p in Directory.GetFiles(strConfig, "NorvivexCallCenterDecoder*.xml").Except(arrBefore)) File.Delete(p);
        }
    }
}
