using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using BRIREVEL;
using LanriLio;
using RenraDex;
using Xunit;
using static LanriLio.CXmlStructure;
using static Ports;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

// A recorder service on loopback made of the service's own TCP servers: the information port
// answers with one card of four read voice channels; message lines are kept and can be sent.
public class ServiceFixture : IDisposable
{
    public readonly clsTcpServer Message, Info;
    public readonly int MessagePort = FreePort(), InfoPort = FreePort();
    public readonly SubjectXmlDoc Groups = new SubjectXmlDoc();
    public readonly Form Form = new Form();
    public readonly ucServer Server;

    public ServiceFixture()
    {
        string log = "";
        Assert.True(CMsgXmlReader.Read(ref log, ref Groups, "RenraDexTest"), log);
        frmMain.m_XmlGroupSubjects = Groups;
        Message = new clsTcpServer(MessagePort, "Test", "pw");
        Info = new clsTcpServer(InfoPort, "Test", "pw");
        Info.m_eventReceived += (c, m) => Info.SendMsgToAuthenticationClient(c, "PC>Info>{\"ServerName\":\"PC\",\"DeviceList\":[{\"CardJumper_UInt64\":5,\"ReadVoiceChannelCount\":4," +
            "\"ReadChannelList\":[{\"ChannelType\":\"A\"},{\"ChannelType\":\"A\"},{\"ChannelType\":\"A\"},{\"ChannelType\":\"A\"}],\"WriteChannelList\":[],\"ReadBuffChList\":[],\"WriteBuffChannelList\":[]}]}");
        Server = new ucServer(Groups, "127.0.0.1", MessagePort, InfoPort, "pw");
        Form.Controls.Add(Server);
        Form.Show();
        Server.Start();
        Pump(() => Server.m_listCards.Count > 0);
    }

    public static bool Pump(Func<bool> f)
    {
        for (int i = 0; i < 200 && !f(); i++) { Application.DoEvents(); Thread.Sleep(25); }
        return f();
    }

    public void Dispose()
    {
        Server.Stop();
        Form.Close();
        Message.CloseTcpConnection();
        Info.CloseTcpConnection();
    }
}

public class RenraDexTests : IClassFixture<ServiceFixture>
{
    readonly ServiceFixture s;
    public RenraDexTests(ServiceFixture fixture) { s = fixture; }

    static Control Find(Control c, string name) => c.Controls.Find(name, true)[0];

    [Fact]
    public void ServiceCardsAndChannelsAreShown()
    {
        ucCard card = Assert.Single(s.Server.m_listCards);
        Assert.Equal(5ul, card.m_JsonCardModel.CardJumper_UInt64);
        Assert.Equal(new[] { 0, 1, 2, 3 }, card.m_listReadVoiceChannels.Select(ch => ch.m_iChannelIndex));
    }

    // A click deselects the card, and repaints leave it deselected.
    [Fact]
    public void ClickedCardStaysDeselectedOverRepaints()
    {
        ucCard card = s.Server.m_listCards[0];
        Find(card, "panel1").Refresh();
        Assert.True(card.m_bSelected);
        typeof(ucCard).GetMethod("pictureBox1_MouseDown", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(card, new object[] { null, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0) });
        Find(card, "panel1").Refresh();
        Assert.False(card.m_bSelected);
    }

    [Fact]
    public void ServiceLedPacketColoursItsChannel()
    {
        var data = new List<CDataStructure> { new CDataStructure("Value", "4", "") };
        var packet = new CMsgPacket(null, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Service, s.Groups.GroupList, 2, 9, 5, 2, false, data);
        ucChannel ch = s.Server.m_listCards[0].m_listReadVoiceChannels[2];
        Assert.True(ServiceFixture.Pump(() => { s.Message.SendMsgToAllAuthenticationClient(packet.m_TextPacket); return Find(ch, "lblIndex").BackColor == Color.Red; }));
        Assert.NotEqual(Color.Red, Find(s.Server.m_listCards[0].m_listReadVoiceChannels[1], "lblIndex").BackColor);
    }

    // The service's packet for all channels of the card (index 254) reaches each channel, as the server hands it on.
    [Fact]
    public void ServiceLedPacketForAllChannelsColoursEach()
    {
        var data = new List<CDataStructure> { new CDataStructure("Value", "1", "") };
        var packet = new CMsgPacket(null, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Service, s.Groups.GroupList, 2, 9, 5, 254, false, data);
        CPacketFunction.ReceiveFromService(s.Server, s.Server, s.Server.m_tcp, packet, true);
        Assert.All(s.Server.m_listCards[0].m_listReadVoiceChannels, ch => Assert.Equal(Color.Green, Find(ch, "lblIndex").BackColor));
    }

    [Fact]
    public void ReportsOpenOnePopupPerSubjectAndIndex()
    {
        Func<int, string, string> report = (index, value) => new CMsgPacket(null, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Service, s.Groups.GroupList, 2, 11, 5, index, false,
            new List<CDataStructure> { new CDataStructure("Value", value, "") }).m_TextPacket;
        Func<frmReportedWindow[]> popups = () => Application.OpenForms.OfType<frmReportedWindow>().ToArray();
        Assert.True(ServiceFixture.Pump(() => { s.Message.SendMsgToAllAuthenticationClient(report(1, "7")); return popups().Length == 1; }));
        s.Message.SendMsgToAllAuthenticationClient(report(1, "8"));
        Assert.True(ServiceFixture.Pump(() => popups()[0].m_packet.m_listData[0].m_strValue == "8"));
        s.Message.SendMsgToAllAuthenticationClient(report(3, "9"));
        Assert.True(ServiceFixture.Pump(() => popups().Length == 2));
    }

    [Fact]
    public void CommandForAllChannelsIsSentOncePerChannel()
    {
        var data = new List<CDataStructure> { new CDataStructure("Value", "1", "") };
        var packet = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient, s.Groups.GroupList, 2, 9, 5, 254, false, data);
        var sent = new ConcurrentQueue<string>();
        s.Server.m_tcp.m_eventSent += m => sent.Enqueue(m);
        CPacketFunction.SendToService(s.Server.m_listCards[0], null, s.Server.m_tcp, packet, true, true);
        Assert.Equal(new[] { 0, 1, 2, 3 }, sent.Where(m => m.Contains("Led"))
            .Select(m => new CMsgPacket(null, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Client, s.Groups.GroupList, m.TrimEnd()).m_iIndexValue).OrderBy(i => i));
    }

    // A channel's OnlinePlay plays what is written so far of the recording the service names (an A-law
    // WAV with open sizes) through the wave output, which keeps what it played in WINMM_PLAY_FILE. The
    // answer for another channel, which did not ask, plays nothing.
    [Fact]
    public void OnlinePlayPlaysTheRecordingOfTheAskingChannelOnly()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()), played = Path.Combine(dir, "played.pcm");
        Directory.CreateDirectory(Path.Combine(dir, "Dump"));
        Action<byte, int> record = (b, n) =>
        {
            using (var w = new BinaryWriter(File.Create(Path.Combine(dir, "Dump", "rec" + b + ".wav")), System.Text.Encoding.ASCII))
            {
                w.Write("RIFF".ToCharArray()); w.Write(-1); w.Write("WAVEfmt ".ToCharArray()); w.Write(16); w.Write((short)6); w.Write((short)1);
                w.Write(8000); w.Write(8000); w.Write((short)1); w.Write((short)8); w.Write("data".ToCharArray()); w.Write(-1); w.Write(Enumerable.Repeat(b, n).ToArray());
            }
        };
        Func<int, string, string> answer = (index, name) => new CMsgPacket(null, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Service, s.Groups.GroupList, 2, 76, 5, index, false,
            new List<CDataStructure> { new CDataStructure("FileName", name, "") }).m_TextPacket;
        Environment.SetEnvironmentVariable("WINMM_PLAY_FILE", played);
        s.Server.SetInstallPath(dir);
        record(0x2a, 2400);
        record(0xaa, 1200);
        ContextMenuStrip menu = Find(s.Server.m_listCards[0].m_listReadVoiceChannels[2], "lblIndex").ContextMenuStrip;
        menu.Show(s.Form, Point.Empty);
        menu.Items.Cast<ToolStripItem>().First(i => i.Text == "OnlinePlay").PerformClick();
        menu.Close();
        s.Message.SendMsgToAllAuthenticationClient(answer(2, "rec42"));
        s.Message.SendMsgToAllAuthenticationClient(answer(1, "rec170"));
        Assert.True(ServiceFixture.Pump(() => File.Exists(played) && new FileInfo(played).Length == 4800));
        byte[] pcm = File.ReadAllBytes(played);
        Assert.Single(Enumerable.Range(0, 2400).Select(i => BitConverter.ToInt16(pcm, 2 * i)).Distinct());
    }

    [Fact]
    public void DataListGivesEnteredValuesInModelOrder()
    {
        SubjectModel volume = s.Groups.GroupList[0].SubjectList.First(x => x.Name == "Volume");
        var list = new ucDataList(volume.DataList, 0, 0);
        list.CreateControls(Color.Black);
        Assert.Equal("Level=5", Assert.Single(list.GetDataList().Select(d => d.m_strName + "=" + d.m_strValue)));
        list.SetListData(new List<CDataStructure> { new CDataStructure("Mode", "2", "High"), new CDataStructure("Level", "9", "") });
        Assert.Equal(new[] { "Mode=2", "Level=9" }, list.GetDataList().Select(d => d.m_strName + "=" + d.m_strValue));
    }

    [Fact]
    public void SqlLogSearchBuildsTheQueryFromTheChosenFields()
    {
        var f = new frmSqlLogSearch(s.Groups, "PC");
        f.Show();
        ((ComboBox)Find(f, "cmbBoxSender")).SelectedIndex = 2;
        ((RadioButton)Find(f, "rbtnSearchByPacket")).Checked = true;
        Find(f, "txtBoxTextPacket").Text = "Led";
        ((Button)Find(f, "btnSearch")).PerformClick();
        Assert.Equal(" SELECT * FROM tblHW64Log  WHERE  ServerName = 'PC'  and  Sender = 'Service'  and  TextPacket like '%Led%'   order by Datetime ", f.m_strSearchQuery);
    }

    [Fact]
    public void LogPanelKeepsRowsOnlyWhilePlaying()
    {
        var log = new ucLogReport(ucLogReport.enumUCMode.eLog);
        var lv = (ListView)Find(log, "lvLog");
        log.AddLog("t", "INFO", "r", "dropped");
        ((Button)Find(log, "btnPlayPause")).PerformClick();
        log.AddLog("t", "ERROR", "r", "kept");
        Assert.Equal("kept", Assert.Single(lv.Items.Cast<ListViewItem>()).SubItems[3].Text);
    }

    [Fact]
    public void SearchDownAfterClearKeepsThePanelWorking()
    {
        var log = new ucLogReport(ucLogReport.enumUCMode.eLog);
        ((Button)Find(log, "btnPlayPause")).PerformClick();
        log.AddLog("t", "INFO", "r", "one");
        log.AddLog("t", "INFO", "r", "two");
        Find(log, "txtBoxSearch").Text = "o";
        ((Button)Find(log, "btnSearch")).PerformClick();
        ((Button)Find(log, "btnClear")).PerformClick();
        ((Button)Find(log, "btnSearchDown")).PerformClick();
        Assert.Equal("0", Find(log, "lblSearchCount").Text);
    }

    static ToolStripMenuItem FilterItem(ucLogReport log, int category, string code)
    {
        var filter = (ToolStripMenuItem)typeof(ucLogReport).GetField("filteredGroupToolStripMenuItem", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(log);
        return ((ToolStripMenuItem)((ToolStripMenuItem)filter.DropDownItems[2]).DropDownItems[category]).DropDownItems.Cast<ToolStripMenuItem>().Single(m => (string)m.Tag == code);
    }

    // Volume is a Card subject (category 3) and Led a Channel subject (category 4) of group 2.
    [Fact]
    public void PacketFilterComesBackOnEveryStart()
    {
        string cfg = Path.Combine(Path.GetDirectoryName(typeof(ucLogReport).Assembly.Location), "Config", "PacketLog.cfg");
        string saved = File.Exists(cfg) ? File.ReadAllText(cfg) : null;
        try
        {
            File.Delete(cfg);
            var log = new ucLogReport(ucLogReport.enumUCMode.ePacket, s.Groups);
            ((ToolStripMenuItem)typeof(ucLogReport).GetField("gAll", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(log)).Checked = false;
            FilterItem(log, 3, "10").Checked = true;
            FilterItem(log, 4, "9").Checked = true;
            for (int start = 0; start < 2; start++)
            {
                log = new ucLogReport(ucLogReport.enumUCMode.ePacket, s.Groups);
                Assert.True(FilterItem(log, 3, "10").Checked && FilterItem(log, 4, "9").Checked && !FilterItem(log, 4, "11").Checked);
            }
        }
        finally
        {
            if (saved != null) File.WriteAllText(cfg, saved);
        }
    }

    [Fact]
    public void BitFieldTextIsKeptWhileTypedHexIsIncomplete()
    {
        var model = new DataModel { Name = "Flags", DataType = new DataTypeModel { Name = "BITFIELD_8" } };
        var field = new ucBitFieldData(model, Color.Black);
        Find(field, "txtBoxValue").Text = "0x";
        typeof(ucBitFieldData).GetMethod("timer1_Tick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(field, new object[] { null, EventArgs.Empty });
        Assert.Equal("0x", Find(field, "txtBoxValue").Text);
    }

    // Backspace, Delete and the arrow keys edit a numeric entry; any message box is closed, as a user would.
    [Fact]
    public void NumericEntryKeepsItsTextWhileEdited()
    {
        var field = new ucConditionalValidData(new DataModel { Name = "Port", DataType = new DataTypeModel { Name = "BYTE" } }, Color.Black);
        Find(field, "cmbBoxValueName").Text = "12";
        using (var t = new System.Windows.Forms.Timer { Interval = 200, Enabled = true })
        {
            t.Tick += (o, e) => { foreach (Form box in Application.OpenForms.Cast<Form>().Where(x => x.GetType().Name == "MessageBoxForm").ToList()) box.Close(); };
            foreach (Keys k in new[] { Keys.Back, Keys.Delete, Keys.Left })
                typeof(ucConditionalValidData).GetMethod("cmbBoxValueName_KeyDown", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(field, new object[] { null, new KeyEventArgs(k) });
        }
        Assert.Equal("12", Find(field, "cmbBoxValueName").Text);
    }
}

// A card's Task Manager built from the shipped schema: a row for each card task the service
// reports, and an answer packet lights the Status LED by the schema's value map.
public class TaskManagerTests
{
    [Fact]
    public void CardTasksAreListedAndAnAnswerSetsTheirLeds()
    {
        var groups = new SubjectXmlDoc();
        string log = "";
        Assert.True(CMsgXmlReader.Read(ref log, ref groups), log);
        var f = new frmTaskManager(groups, "Card", " Card 0x1");
        f.Show();
        var grid = (DataGridView)f.Controls.Find("dgvTaskManager", true)[0];
        Assert.Equal(new[] { "CardIO", "SaveCardIO", "ShowSignalCardIO" }, grid.Rows.Cast<DataGridViewRow>().Select(r => r.Cells[0].Value));
        Assert.Equal("Status", grid.Rows[0].Cells[5].Value);
        Func<string, Color> answer = status =>
        {
            f.UpdateRow(new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.Service, groups.GroupList, "Card:0x1 | Service:- | TelsaRecorder | CardIO | IO: RdVoice | Status: " + status));
            return ((Bitmap)grid.Rows[0].Cells[4].Value).GetPixel(8, 8);
        };
        Assert.Equal(Color.FromArgb(0, 200, 0), answer("On"));
        Assert.Equal(Color.FromArgb(128, 128, 128), answer("Off"));
        f.Close();
    }

    // A task's item without LEDs keeps its place, so the LED item after it gets the second columns.
    [Fact]
    public void AnItemWithoutLedsKeepsItsColumns()
    {
        var groups = new SubjectXmlDoc();
        string log = "";
        Assert.True(CMsgXmlReader.Read(ref log, ref groups, "RenraDexTest"), log);
        var f = new frmTaskManager(groups, "Card", " Card 0x5");
        f.Show();
        var grid = (DataGridView)f.Controls.Find("dgvTaskManager", true)[0];
        DataGridViewRow row = grid.Rows.Cast<DataGridViewRow>().Single(r => "Gain".Equals(r.Cells[0].Value));
        Assert.Equal("Status", row.Cells[5].Value);
        f.Close();
    }
}

public class ShowSignalTests
{
    [Fact]
    public void StreamedBytesAreDumpedSixteenToALine()
    {
        var listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        var f = new frmShowSignal("127.0.0.1", ((IPEndPoint)listener.LocalEndpoint).Port, "test", 128);
        f.Show();
        using (var c = listener.AcceptTcpClient())
        {
            byte[] hex = System.Text.Encoding.UTF8.GetBytes(string.Concat(Enumerable.Repeat("D5", 128)));
            c.GetStream().Write(hex, 0, hex.Length);
            var text = f.Controls.Find("txtStreamText", true)[0];
            Assert.True(ServiceFixture.Pump(() => text.Text.Length > 0));
            Assert.Equal(9, text.Text.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries).Length);
        }
        f.Close();
        listener.Stop();
    }
}
