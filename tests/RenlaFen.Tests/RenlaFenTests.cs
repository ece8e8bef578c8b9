using System.Collections.Generic;
using System.Windows.Forms;
using DraleDor;
using RenlaFen;
using Xunit;

public class RenlaFenTests
{
    [Fact]
    public void GeneralSettingsAreSavedReloadedAndAnnounced()
    {
        string strConn = Ui.NewDatabase("Renla");
        var gs = new clsGeneralSetting(strConn);
        foreach (string p in new[] { "4a07c1b0-e6f4-4223-9212-528896c228b8", "ae2f36a3-c06e-4c30-8c31-cf4027603a55", "587cf996-3d69-4f79-82ed-ad6b12f5f8cd",
            "cde031ae-73eb-4968-932b-df12a345266a", "5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "69be0beb-c101-4c00-99f3-cb5067f0bacd",
            "342c0211-6e0d-49d4-a366-46946009584d", "2b2a0262-6173-498d-aa83-bdc6980d12bd" })
            Assert.True(gs.NewStrSetting_WithoutEncription(p, "", 1));

        var uc = new ucGeneral(strConn);
        Form f = Ui.Host(uc);
        Ui.Get<TextBox>(uc, "txtBoxTelsaServerServiceMachineName").Text = "127.0.0.1";
        Ui.Get<TextBox>(uc, "txtBoxTelsaServerServiceMachinePassword").Text = "pw1";
        Ui.Get<TextBox>(uc, "txtBoxSQLServerName").Text = "sql1";
        Ui.Get<TextBox>(uc, "txtBoxArchiveFileServer").Text = "127.0.0.1";
        Ui.Get<TextBox>(uc, "txtBoxArchivePassword").Text = "pw2";
        Ui.Get<TextBox>(uc, "txtBoxArchivePath").Text = @"D:\Archive";
        Ui.Get<CheckBox>(uc, "chBoxPhonebook").Checked = true;
        Ui.Get<CheckBox>(uc, "chBoxIVRServer").Checked = true;
        BRIREVEL.clsTcpServer server;
        List<string> got = Ui.Listen(2021, "telsa", out server);
        try
        {
            Ui.Run(Ui.Get<Button>(uc, "btnSave").PerformClick);
            Assert.True(Ui.WaitFor(() => { lock (got) return got.Contains("UpdateSetting!"); }));
        }
        finally { server.CloseTcpConnection(); f.Close(); }

        Assert.NotEqual("pw1", gs.GetStrValue_WithoutEncription("587cf996-3d69-4f79-82ed-ad6b12f5f8cd", 1));
        var again = new ucGeneral(strConn);
        f = Ui.Host(again);
        Assert.Equal(@"127.0.0.1\", Ui.Get<TextBox>(again, "txtBoxTelsaServerServiceMachineUsername").Text);
        Assert.Equal("pw1", Ui.Get<TextBox>(again, "txtBoxTelsaServerServiceMachinePassword").Text);
        Assert.Equal("sql1", Ui.Get<TextBox>(again, "txtBoxSQLServerName").Text);
        Assert.Equal("pw2", Ui.Get<TextBox>(again, "txtBoxArchivePassword").Text);
        Assert.Equal(@"D:\Archive", Ui.Get<TextBox>(again, "txtBoxArchivePath").Text);
        Assert.True(Ui.Get<CheckBox>(again, "chBoxPhonebook").Checked && Ui.Get<CheckBox>(again, "chBoxIVRServer").Checked);
        Assert.False(Ui.Get<CheckBox>(again, "chBoxRecycle").Checked || Ui.Get<CheckBox>(again, "chBoxCartable").Checked);
        f.Close();
    }

    [Fact]
    public void TypingTheServerNameKeepsOneNameBeforeTheUsername()
    {
        var uc = new ucGeneral(Ui.NewDatabase("Renla"));
        Form f = Ui.Host(uc);
        Ui.Get<TextBox>(uc, "txtBoxTelsaServerServiceMachineUsername").Text = "admin";
        Ui.Get<TextBox>(uc, "txtBoxTelsaServerServiceMachineName").Text = "s";
        Ui.Get<TextBox>(uc, "txtBoxTelsaServerServiceMachineName").Text = "srv";
        Assert.Equal(@"srv\admin", Ui.Get<TextBox>(uc, "txtBoxTelsaServerServiceMachineUsername").Text);
        f.Close();
    }
}
