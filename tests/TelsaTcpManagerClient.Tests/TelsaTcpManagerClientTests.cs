using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Xunit;

public class TelsaTcpManagerClientTests
{
    const string TcpSenderPort = "0a8c0ef8-52d6-45d3-8588-5697d825a979";
    readonly string m_strConn = Ui.NewDatabase("TelsaTcp", true);

    List<string[]> Open()
    {
        new TelsaTcpManagerClient.CMain().MainFunc(m_strConn);
        Form f = Application.OpenForms.Cast<Form>().Last(x => x.GetType().Name == "FMain");
        return Ui.Get<ListView>(f, "lvPorts").Items.Cast<ListViewItem>().Select(i => i.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text).ToArray()).ToList();
    }

    [Fact]
    public void PortsOfTheProjectsAreListedAndOneOpensItsConsole()
    {
        Assert.True(new DraleDor.clsGeneralSetting(m_strConn).NewStrSetting_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", "127.0.0.1", 1));
        Tf.Property(m_strConn, FrameWorkDb.Node(m_strConn, "TelsaServer", ""), TcpSenderPort, "37632");
        BRIREVEL.clsTcpServer server;
        Ui.Listen(37632, "<tcp-password>", out server);
        try
        {
            Assert.Equal(new[] { "127.0.0.1", "TelsaServer", "37632" }, Open().Single());
            Form f = Application.OpenForms.Cast<Form>().Last(x => x.GetType().Name == "FMain");
            Ui.Run(() => { Ui.Get<ListView>(f, "lvPorts").Items[0].Selected = true; Ui.Get<Button>(f, "btnConnect").PerformClick(); });
            Form console = Application.OpenForms.OfType<BRIREVEL.frmTcpDisplay>().Single();
            Assert.Equal("TelsaServer", console.Text);
            Assert.True(Ui.WaitFor(() => server.GetClientList().Count == 1));
            console.Close();
            f.Close();
        }
        finally { server.CloseTcpConnection(); }
    }

    [Fact]
    public void HardwareProjectsGetOneEntryPerActiveRecorderServer()
    {
        string err = "";
        string a = Guid.NewGuid().ToString(), b = Guid.NewGuid().ToString(), c = Guid.NewGuid().ToString();
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn,
            "INSERT INTO OfflineRecordServers (TF_Id, ServerName) VALUES ('" + a + "', 'RecA')\n" +
            "INSERT INTO OfflineRecordServers (TF_Id, ServerName) VALUES ('" + b + "', 'RecB')\n" +
            "INSERT INTO OfflineRecordServers (TF_Id, ServerName) VALUES ('" + c + "', 'RecC')\n" +
            "INSERT INTO OfflineRecordServerPath (TF_Id, IsActive, RecorderServerPointer) VALUES (newid(), 1, '" + a + "')\n" +
            "INSERT INTO OfflineRecordServerPath (TF_Id, IsActive, RecorderServerPointer) VALUES (newid(), 1, '" + a + "')\n" +
            "INSERT INTO OfflineRecordServerPath (TF_Id, IsActive, RecorderServerPointer) VALUES (newid(), 1, '" + b + "')\n" +
            "INSERT INTO OfflineRecordServerPath (TF_Id, IsActive, RecorderServerPointer) VALUES (newid(), 0, '" + c + "')", ref err), err);
        Tf.Property(m_strConn, FrameWorkDb.Node(m_strConn, "TelsaHW", ""), TcpSenderPort, "3001", "3002");

        List<string[]> rows = Open();
        Application.OpenForms.Cast<Form>().Last(x => x.GetType().Name == "FMain").Close();
        Assert.Equal(new[] { "RecA TelsaHW 3001", "RecA TelsaHW 3002", "RecB TelsaHW 3001", "RecB TelsaHW 3002" }, rows.Select(r => string.Join(" ", r)).OrderBy(s => s));
    }
}
