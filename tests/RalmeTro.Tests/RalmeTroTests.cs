using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DraleDor;
using RalmeTro;
using Xunit;

public class RalmeTroTests
{
    static T Link<T>(ucSetting uc, string strTabs) where T : Control
    {
        return Ui.Get<TabControl>(uc, strTabs).TabPages[0].Controls.OfType<T>().Single();
    }

    static void Click(ucSetting uc, string strHandler, string strTabs = null)
    {
        Ui.Run(() => uc.GetType().GetMethod(strHandler, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(uc, new object[] { uc, EventArgs.Empty }));
        if (strTabs != null) // Mono shows a page inserted at the selected index only once the selection moves
            Ui.Run(() => { TabControl tc = Ui.Get<TabControl>(uc, strTabs); tc.SelectedIndex = 1; tc.SelectedIndex = 0; });
    }

    [Fact]
    public void LinksAreAddedSavedToDatabaseAndFileAndReloaded()
    {
        string strConfig = Path.Combine(Path.GetDirectoryName(typeof(ucSetting).Assembly.Location), "Config");
        string[] arrBefore = Directory.GetFiles(strConfig, "JalvoVex*.xml");
        string strConn = Ui.NewDatabase("Ralme", true);
        Assert.True(new clsGeneralSetting(strConn).NewStrSetting_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", "127.0.0.1", 1));
        BRIREVEL.clsTcpServer server;
        List<string> got = Ui.Listen(2023, "norvivex", out server);
        server.m_eventReceived += (c, m) => { if (m == "GetPorts?") server.SendMsgToClient(c, "PORTS:COM7|COM9"); };
        Form f = null;
        try
        {
            var uc = new ucSetting(strConn);
            f = Ui.Host(uc);
            Click(uc, "tcTcp_Click", "tcTcp");
            Click(uc, "tcSerialPort_Click", "tcSerialPort");
            ucTcp t = Link<ucTcp>(uc, "tcTcp");
            Ui.Get<TextBox>(t, "txtBoxServer").Text = "10.1.1.5";
            Ui.Get<TextBox>(t, "txtBoxPort").Text = "2301";
            ucSerialPort s = Link<ucSerialPort>(uc, "tcSerialPort");
            Assert.True(Ui.WaitFor(() => s.GetPortName() == "COM7"));
            Ui.Messages.Clear();
            Ui.Run(Ui.Get<Button>(uc, "btnSave").PerformClick);
            Assert.Equal(new[] { "Update successfully." }, Ui.Messages);
            Assert.True(Ui.WaitFor(() => { lock (got) return got.Contains("UpdateSetting!"); }));
            f.Close();

            uc = new ucSetting(strConn);
            f = Ui.Host(uc);
            Assert.Equal(2, Ui.Get<TabControl>(uc, "tcTcp").TabCount);
            t = Link<ucTcp>(uc, "tcTcp");
            Assert.Equal("10.1.1.5", t.GetServerIP());
            Assert.Equal(2301, t.GetPort());
            Assert.Equal("PCCSMDR", t.GetPassword());
            s = Link<ucSerialPort>(uc, "tcSerialPort");
            Assert.Equal(19200, s.GetBaudRate());
            Assert.Equal(2, s.GetParity());
            f.Close();

           
            string strEmpty = Ui.NewDatabase("Ralme", true);
            uc = new ucSetting(strEmpty);
            f = Ui.Host(uc);
            Click(uc, "btnLoadFromFile_Click");
            Assert.Equal("10.1.1.5", Link<ucTcp>(uc, "tcTcp").GetServerIP());
            DataCount(strEmpty, 2);
        }
        finally
        {
            if (f != null) f.Close();
            server.CloseTcpConnection();
            foreach (string p in Directory.GetFiles(strConfig, "JalvoVex*.xml").Except(arrBefore)) File.Delete(p);
        }
    }

    static void DataCount(string strConn, int n)
    {
        var dt = new System.Data.DataTable();
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(strConn, "select * from CallCenterPhysicalLayer", ref dt, ref err), err);
        Assert.Equal(n, dt.Rows.Count);
    }
}
