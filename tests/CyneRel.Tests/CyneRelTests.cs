using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using CyneRel;
using Xunit;

public class CyneRelTests
{
    readonly string m_strConn = Ui.NewDatabase("CyneRel");

    public CyneRelTests()
    {
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn,
            "CREATE TABLE OfflineCallInfo_202401 (TF_Id uniqueidentifier, OfflineTone int, OfflineCid int, CallNumbers nvarchar(50), CallerID nvarchar(50), PhoneBookID int, PhoneBookName nvarchar(50), IsDeleted bit, IsProcessed bit)\n" +
            "INSERT INTO OfflineCallInfo_202401 VALUES (newid(), 1, 1, '100', '555', NULL, NULL, 0, 1)\n" +
            "INSERT INTO OfflineCallInfo_202401 VALUES (newid(), 1, 2, '101', '556', 7, 'Ali', 0, 1)\n" +
            "INSERT INTO OfflineCallInfo_202401 VALUES (newid(), 1, 3, '102', '557', -1, NULL, 0, 1)\n" +
            "CREATE TABLE CallCenterMessage_202401 (TF_Id uniqueidentifier, RawMessage nvarchar(400), Ext nvarchar(10))\n" +
            "INSERT INTO CallCenterMessage_202401 VALUES (newid(), 'IN 12 0912', '12')\n" +
            "INSERT INTO CallCenterMessage_202401 VALUES (newid(), 'IN 13 0913', '13')\n" +
            "INSERT INTO TelsaFrameWork (TF_Id, Data, [Order], NoActive, IsRealObject) VALUES (newid(), 'root', 1, 0, 1)", ref err), err);
    }

    static DataTable Grid(Control uc)
    {
        return (DataTable)((DataGridView)uc.Controls.Find("dgvResult", true).Single()).DataSource;
    }

    [Fact]
    public void WindowOpensOnTheMessagesOfTheCallersConditionAndTheFrameWorkRows()
    {
        FMain f = new FMain(m_strConn, "Ext='12'", FMain.eType.eCallCenter);
        Ui.Run(f.Show);
        Assert.Equal(1, Ui.Get<TabControl>(f, "tCtrl").SelectedIndex);
        DataTable dt = Grid(Ui.Get<TabPage>(f, "tPageCallCenter").Controls.OfType<ucCallCenterMsg>().Single());
        Assert.Equal("IN 12 0912", dt.Rows.Cast<DataRow>().Single()["RawMessage"]);
        Assert.Equal("root", Grid(Ui.Get<TabPage>(f, "tPageNorvivexFRameWork").Controls[0]).Rows[0]["Data"]);
        f.Close();
    }

    static void Click(ucCallInfo uc, string strButton)
    {
        Ui.Run(Ui.Get<Button>(uc, strButton).PerformClick);
    }

    [Fact]
    public void StageQueriesRunWithTheCallersConditionAndReprocessResetsTheStage()
    {
        ucCallInfo uc = new ucCallInfo(m_strConn, "CallerID='555' or CallerID='557'");
        Form f = Ui.Host(uc);
        Assert.Equal("OfflineCallInfo_202401", Ui.Get<ComboBox>(uc, "cmbBoxTables").Text);
        Assert.Equal("CallerID='555' or ...", Ui.Get<CheckBox>(uc, "chBoxWhere").Text);
        TextBox txt = Ui.Get<TextBox>(uc, "txtBoxQuery");

        Click(uc, "btnQueryOfOfflinePhoneBook");
        Click(uc, "btnOK");
        Assert.Equal(1, Grid(uc).Rows.Count);

        Ui.Run(() => Ui.Get<CheckBox>(uc, "chBoxWhere").Checked = true);
        Assert.EndsWith(" and CallerID='555' or CallerID='557'", txt.Text);
        Click(uc, "btnReprocessOfflinePhoneBook");
        Assert.EndsWith("SET PhoneBookID = NULL  WHERE CallerID='555' or CallerID='557'", txt.Text);
        Click(uc, "btnOK");
        Assert.Equal("Is done Successfully.", Ui.Get<Label>(uc, "lblResult").Text);

        Ui.Run(() => Ui.Get<CheckBox>(uc, "chBoxWhere").Checked = false);
        Click(uc, "btnQueryOfOfflinePhoneBook");
        Click(uc, "btnOK");
        Assert.Equal(new[] { "555", "557" }, Grid(uc).Rows.Cast<DataRow>().Select(r => (string)r["CallerID"]).OrderBy(s => s));
        Ui.Run(() => { txt.Text = "select * from Missing"; Ui.Get<Button>(uc, "btnOK").PerformClick(); });
        Assert.StartsWith("Error, ", Ui.Get<Label>(uc, "lblResult").Text);
        f.Close();
    }
}
