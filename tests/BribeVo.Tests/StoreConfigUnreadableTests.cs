using System.IO;
using System.Reflection;
using System.Windows.Forms;
using BribeVo;
using Xunit;

public partial class BribeVoTests
{
    // A usual .config whose configSections block has children: the store form says it can't read it and stays open.
    [Fact]
    public void LoadFileReportsAConfigItCannotRead()
    {
        string file = Path.GetTempFileName();
        File.WriteAllText(file, "<?xml version=\"1.0\"?><configuration><configSections><section name=\"a\" type=\"b\" /></configSections>" +
            "<connectionStrings><add name=\"X\" connectionString=\"Data Source=127.0.0.1\" /></connectionStrings></configuration>");
        var f = new frmStoreNorvivexFrameConfig();
        f.Show();
        string shown = "";
        var t = new Timer { Interval = 200 };
        t.Tick += (s, e) => { foreach (Form m in Application.OpenForms) if (m.Modal) { shown = (string)m.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(m); m.Close(); break; } };
        t.Start();
        f.LoadFile(file);
        t.Stop();
        Assert.Contains("XML", shown);
        Assert.Equal(0, f.dgConnections.Rows.Count - (f.dgConnections.AllowUserToAddRows ? 1 : 0));
        Assert.False(f.IsDisposed);
        f.Close();
    }
}
