using System;
using System.Linq;
using System.Windows.Forms;
using BrabeZa;
using DraleDor;
using Xunit;

/// <summary>The call popup of a logged-in user, fed by a popup relay on TCP 3022 as SyraFen (050) sends its events.</summary>
public class BrabeZaTests
{
    const string User = "u-1", Header = "rs-1$127.0.0.1$Reception$Card:0x1 | Channel:2 | TelsaRecorder | ";

    static frmPopup[] Popups() => Application.OpenForms.OfType<frmPopup>().ToArray();

    /// <summary>Starts the user's popup manager as its host does, against a server on the port of the mode setting (1: recorder relay, 2: call centre).</summary>
    static clsMng Start(int iMode, out BRIREVEL.clsTcpServer server)
    {
        string strConn = Ui.NewDatabase("Bra");
        clsGeneralSetting s = new clsGeneralSetting(strConn);
        Assert.True(s.NewStrSetting_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", "127.0.0.1", 1));
        Assert.True(s.NewIntSetting("b075e31c-51b2-4278-b71f-0718e062d116", iMode, 1));
        string err = "", strColumns = "CallNumbers, CallerID, OfflineTone, OfflineCid, CallCenterTone, CallCenterCid, PRINumber, PRICallerID, PRISubscriber";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, "create table tblIMS_PersonnelInternalTel (iUserId int, chTel nvarchar(20)); insert into tblIMS_PersonnelInternalTel values (1, '101')", ref err), err);
        // The number's calls: one in the current month's table (the plain name) and one in each month's table; and another number's call.
        foreach (string strTable in new[] { "", "_140308", "_140309" })
            Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, "create table OfflineCallInfo" + strTable + " (Duration int, " + strColumns.Replace(",", " nvarchar(20),") + " nvarchar(20)); "
                + "insert into OfflineCallInfo" + strTable + " (Duration, " + (strTable == "_140309" ? "PRICallerID" : "CallerID") + ") values (" + (strTable.Length + 40) + ", '02188776655'); "
                + "insert into OfflineCallInfo" + strTable + " (Duration, CallerID) values (5, '0912')", ref err), err);
        server = new BRIREVEL.clsTcpServer(iMode == 1 ? 3022 : 4023);
        clsMng mng = new clsMng(strConn, User, 1, "");
        mng.Show();
        mng.Start();
        BRIREVEL.clsTcpServer s2 = server;
        Assert.True(Ui.WaitFor(() => Ui.Get<System.Collections.IList>(s2, "m_ClientList").Count == 1));
        return mng;
    }

    [Fact]
    public void ACallEventFromTheRelayPopsAWindowThatShowsTheNumberAndClosesWithTheCall()
    {
        BRIREVEL.clsTcpServer relay;
        clsMng mng = Start(1, out relay);
        try
        {
            relay.SendMsgToAllAuthenticationClient(Header + "CallWindow | Status: Open");
            Assert.True(Ui.WaitFor(() => Popups().Length == 1));
            frmPopup f = Popups()[0];
            Assert.Equal("Reception", Ui.Get<Label>(f, "lblChannelName1").Text);
            relay.SendMsgToAllAuthenticationClient(Header + "Number | Type: DTMF_CID | Digit: 02188776655");
            Assert.True(Ui.WaitFor(() => Ui.Get<Label>(f, "lblNumber1").Text == "DTMF_CID : 02188776655"));
            // Its information window counts the number's calls of every month.
            Ui.Run(Ui.Get<Button>(f, "btnInformation").PerformClick);
            frmInformation info = Application.OpenForms.OfType<frmInformation>().Single();
            Assert.True(Ui.WaitFor(() => Ui.Get<Label>(info, "lblSumOfNumberInAllMonth").Text == "00:01:34"));
            Assert.Equal("1 2", Ui.Get<Label>(info, "lblNumberOFNumberInCurrentMonth").Text + " " + Ui.Get<Label>(info, "lblNumberOfNumberInAllMonths").Text);
            info.Close();
            relay.SendMsgToAllAuthenticationClient(Header + "CallWindow | Status: Close");
            Assert.True(Ui.WaitFor(() => Popups().Length == 0));
        }
        finally
        {
            mng.Close();
            relay.CloseTcpConnection();
        }
    }

    [Fact]
    public void CallCentreEventsPopOnlyForTheUsersExtensionUntilTheCallEnds()
    {
        BRIREVEL.clsTcpServer link;
        clsMng mng = Start(2, out link);
        Func<string, string, string, string> line = (strExt, strAnswer, strRing) => "Id = L1 | Name = COM1 | Date = 20240315 | Time = 102830 | Co = 6 | Ext = " + strExt
            + " | CallNumber =  | CallerId = 02188776655 | Duration = 0 | Ring = 0 | Direction = 0 | Internal = No | TR = No | NA = No | AN = " + strAnswer + " | RC = " + strRing + " | D0 = No | Phonbook = 7-Ali-100-eTel";
        try
        {
            link.SendMsgToAllAuthenticationClient(line("102", "No", "Yes"));
            link.SendMsgToAllAuthenticationClient(line("101", "No", "Yes"));
            Assert.True(Ui.WaitFor(() => Popups().Length == 1));
            frmPopup f = Popups()[0];
            Assert.Equal("Ext: 101", Ui.Get<Label>(f, "lblChannelName2").Text);
            Assert.Equal("100% eTel : Ali", Ui.Get<Label>(f, "lblPhoneBook").Text);
            link.SendMsgToAllAuthenticationClient(line("101", "Yes", "No"));
            link.SendMsgToAllAuthenticationClient(line("101", "No", "No"));
            Assert.True(Ui.WaitFor(() => Popups().Length == 0));
            // The user's switch turns the popups off.
            Assert.True(new clsGeneralSetting(clsMng.m_strConnectionString).NewIntSetting("6ed8463f-73e3-4807-a738-c786ef1bee27", 0, User, 1));
            link.SendMsgToAllAuthenticationClient(line("101", "No", "Yes"));
            Assert.False(Ui.WaitFor(() => Popups().Length > 0));
        }
        finally
        {
            mng.Close();
            link.CloseTcpConnection();
        }
    }
}
