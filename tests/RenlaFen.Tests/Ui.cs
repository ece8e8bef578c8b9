using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

/// <summary>Shared by the settings-control tests: a fresh database on the SQL stand-in, a window that hosts
/// a control, clicks with every message box answered and its text kept, and a server's received lines.</summary>
static class Ui
{
    public static readonly List<string> Messages = new List<string>();

    /// <summary>With bSetup, the tables of TelsaServer's setup script (it ends with DraleDor.sql's), else DraleDor.sql's alone.</summary>
    public static string NewDatabase(string strPrefix, bool bSetup = false)
    {
        string strServer = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433")
            + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
        string err = "", db = strPrefix + Guid.NewGuid().ToString("N").Substring(0, 8);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strServer, "CREATE DATABASE " + db, ref err, "master"), err);
        string strConn = strServer.Replace("master", db);
        string strBin = Path.GetDirectoryName(typeof(DraleDor.clsGeneralSetting).Assembly.Location);
        IEnumerable<string> batches = !bSetup ? new[] { File.ReadAllText(Path.Combine(strBin, "DraleDor.sql")) } // else the batches after CREATE DATABASE and USE [ElriRix]
            : File.ReadAllText(Path.Combine(strBin, "Scripts", "ElriRix", "ElriRix.sql")).Split(new[] { "GO" }, StringSplitOptions.RemoveEmptyEntries).Skip(3);
        foreach (string s in batches)
            Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(strConn, s, ref err), err);
        return strConn;
    }

    public static Form Host(Control c)
    {
        Form f = new Form { Width = 900, Height = 700 };
        c.Dock = DockStyle.Fill;
        f.Controls.Add(c);
        Run(f.Show);
        return f;
    }

    /// <summary>Runs a; any modal window it opens goes to onDialog (or is closed), and a
    /// message box's text is kept in Messages.</summary>
    public static void Run(Action a, Action<Form> onDialog = null)
    {
        var t = new System.Windows.Forms.Timer { Interval = 200 };
        t.Tick += (s, e) =>
        {
            List<Form> arrModal = Application.OpenForms.Cast<Form>().Where(x => x.Modal).ToList();
            Form box = arrModal.LastOrDefault(x => x.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance) != null);
            if (box != null)
            {
                Messages.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                box.DialogResult = DialogResult.OK;
                box.Close();
            }
            else if (arrModal.Count > 0 && onDialog != null) onDialog(arrModal.Last());
            else if (arrModal.Count > 0) arrModal.Last().Close();
        };
        t.Start();
        try { a(); for (int i = 0; i < 5; i++) { Application.DoEvents(); Thread.Sleep(20); } }
        finally { t.Stop(); t.Dispose(); }
    }

    /// <summary>Clicks once the timer's turn is over, so a window the click opens is answered too.</summary>
    public static void Click(Button b)
    {
        b.BeginInvoke((Action)b.PerformClick);
    }

    public static T Get<T>(object o, string strField)
    {
        return (T)o.GetType().GetField(strField, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);
    }

    public static bool WaitFor(Func<bool> f)
    {
        for (int i = 0; i < 100 && !f(); i++) { Application.DoEvents(); Thread.Sleep(50); }
        return f();
    }

    /// <summary>A server with the program's port and password that keeps every line it receives.</summary>
    public static List<string> Listen(int iPort, string strPassword, out BRIREVEL.clsTcpServer server)
    {
        var got = new List<string>();
        server = new BRIREVEL.clsTcpServer(iPort, "Test", strPassword);
        server.m_eventReceived += (c, m) => { lock (got) got.Add(m); };
        Thread.Sleep(300);
        return got;
    }
}
