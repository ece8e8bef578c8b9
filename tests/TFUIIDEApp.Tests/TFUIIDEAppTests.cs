using System;
using System.Linq;
using System.Windows.Forms;
using Xunit;

/// <summary>The control a framework item of type "DLL user control" names: the type ucMain of this test assembly.</summary>
public class ucMain : UserControl
{
    public readonly string m_strConnectionString;
    public ucMain(string strConnectionString) { m_strConnectionString = strConnectionString; }
}

public class TFUIIDEAppTests
{
    const string Farsi = "2821fc02-abea-4eac-ae5f-5469d30fb604", English = "e982074a-54ca-4de7-b6b0-8d77bc4668bd",
        Height = "dcd9b66b-d245-49b2-b2cb-844a4123f66f", Width = "fe5fd523-62bf-4b52-9fd5-ac10a889a595",
        ToolStripButton = "826cfaf2-a5cc-4cb7-b6d4-5d7285954f69", GroupBox = "9eea143f-582f-4331-8f41-191d5b826f23",
        Tab = "921160c7-ed01-42cc-be7b-7c84821110d5", TabPage = "9386f3a3-e3e9-46cd-b515-25b63d989b78",
        Content = "3c729959-0790-4f26-a887-88b26b79ed88", Dll = "9db00b7a-c12f-480d-9b52-e433e5939ee1", DllControl = "a83656cc-16b8-4755-9f5e-236e6ef77225",
        Setting = "f2691329-fae3-40a2-be7f-66b1ed8044f2";
    readonly string m_strConn = Ui.NewDatabase("TFUIIDEApp");
    readonly string m_strRoot;

    public TFUIIDEAppTests()
    {
        FrameWorkDb.Node(m_strConn, "DLL", "", 1, "", Dll);
        FrameWorkDb.Node(m_strConn, "DLL user control", "", 2, "", DllControl);
        FrameWorkDb.Node(m_strConn, "Setting", "", 3, "", Setting);
        m_strRoot = FrameWorkDb.Node(m_strConn, "IDE", "");
        Tf.Property(m_strConn, m_strRoot, English, "Manager");
        Tf.Property(m_strConn, m_strRoot, Height, "420");
        Tf.Property(m_strConn, m_strRoot, Width, "abc");
    }

    /// <summary>Gives strItem as content a file node strFile tagged strType.</summary>
    void File(string strItem, string strFile, string strType)
    {
        string strFileId = Tf.Property(m_strConn, strItem, Content, strFile)[0];
        Tf.Property(m_strConn, strFileId, strType);
    }

    static Form Ide()
    {
        return Application.OpenForms.Cast<Form>().Last(f => f is TFUIIDEApp.frmIDE);
    }

    [Fact]
    public void ToolbarButtonRunsTheDllPlugInNamedInTheFrameWork()
    {
        string strButton = Tf.Property(m_strConn, m_strRoot, ToolStripButton, "tcp")[0];
        Tf.Property(m_strConn, strButton, Farsi, "پورت‌ها");
        File(strButton, "TelsaTcpManagerClient.dll", Dll);

        Ui.Run(() => new TFUIIDEApp.clsMain(m_strConn, m_strRoot));
        Form f = Ide();
        Assert.Equal("Manager", f.Text);
        Assert.Equal(RightToLeft.No, f.RightToLeft);
        Assert.Equal(420, f.Height);
        ToolStripItem tsb = f.Controls[0].Controls.OfType<ToolStrip>().Single().Items.Cast<ToolStripItem>().Single();
        Assert.Equal("پورت‌ها", tsb.Text);

        Ui.Run(tsb.PerformClick);
        Form plugIn = Application.OpenForms.Cast<Form>().Single(x => x.GetType().FullName == "TelsaTcpManagerClient.FMain");
        plugIn.Close();
        f.Close();
    }

    [Fact]
    public void GroupBoxesStackBelowTheToolbarAndAboveTabsWithTheirContent()
    {
        string strBox = Tf.Property(m_strConn, m_strRoot, GroupBox, "box")[0];
        Tf.Property(m_strConn, strBox, Height, "150");
        File(strBox, "TFUIIDEApp.Tests.dll", DllControl);
        string strTab = Tf.Property(m_strConn, m_strRoot, Tab, "tabs")[0];
        string strPage = Tf.Property(m_strConn, strTab, TabPage, "first page", "second page")[1];
        string strSetting = Tf.Property(m_strConn, FrameWorkDb.Node(m_strConn, "settings", ""), Setting, "backup")[0];
        FrameWorkDb.Node(m_strConn, "", FrameWorkDb.Node(m_strConn, "", strPage, 1, Content), 1, "", null, strSetting);
        Tf.Property(m_strConn, m_strRoot, ToolStripButton, "empty");

        Ui.Run(() => new TFUIIDEApp.clsMain(m_strConn, m_strRoot));
        Form f = Ide();
        Control uc = f.Controls[0];
        GroupBox gb = uc.Controls.OfType<GroupBox>().Single();
        Assert.Equal("box", gb.Text);
        Assert.Equal(100, gb.Top);
        Control ctrl = gb.Controls[0].Controls[0];
        Assert.Equal("ucMain", ctrl.GetType().Name);
        Assert.Equal(m_strConn, ctrl.GetType().GetField("m_strConnectionString").GetValue(ctrl));
        TabControl tc = uc.Controls.OfType<TabControl>().Single();
        Assert.Equal(260, tc.Top);
        Assert.Equal(new[] { "first page", "second page" }, tc.TabPages.Cast<TabPage>().Select(p => p.Text));
        Assert.IsType<TFUITable.ucTable>(tc.TabPages[1].Controls[0]);
        f.Close();
    }
}
