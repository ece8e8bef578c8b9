/*
 * Builds a scrolling panel of controls for one framework id from that id's child rows, which it
 * reads through clsTFMng. The panel holds a tool strip of buttons, then a stack of group boxes,
 * then a stack of tab controls. The shared iY cursor places each new group box or tab control
 * below the previous ones, so LoadUC must run once after construction. Each group box and tab page
 * gets a content control from DoFunction, which picks a builder from clsTFMng.GetContentType. It
 * also gets a nested UCContainer loaded with the child's id, so the layout recurses down the child
 * tree. Tool strip buttons build their content only when clicked and show it in a modal frm.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using TFUITable;
using TFUISetting;

namespace TFUIIDEApp
{
    public partial class UCContainer : UserControl  
    {
        /// <summary>
        /// Kinds of content returned by clsTFMng.GetContentType and dispatched in DoFunction.
        /// </summary>
        public enum enumContentType { eNone = 0, eDll_Function = 1, eDll_Control = 2, eTable = 3, eSetting = 4 };
        /// <summary>
        /// Passed to every nested UCContainer and to every content control this container builds.
        /// </summary>
        string m_strConnectionString;
        clsTFMng m_TF;

        /// <summary>
        /// Vertical layout cursor. It starts at 20 and grows by the tool strip height, and by each
        /// placed control's height plus 10 in SetLocation. Example: a tool strip of 80 moves it to
        /// 100, and a 500-high group box placed at 100 moves it to 610.
        /// </summary>
        int iY = 20;

        /// <summary>
        /// Records of the controls created by the Load methods; the shown code only adds to these
        /// lists.
        /// </summary>
        List<ToolStripButton> m_listToolStripButton=new List<ToolStripButton>();
        List<GroupBox> m_listGroupBox = new List<GroupBox>();
        List<TabControl> m_listTab = new List<TabControl>();
        /// <summary>
        /// Creates its own clsTFMng on the same connection string, so each nested container runs
        /// its own queries.
        /// </summary>
        public UCContainer(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;

            InitializeComponent();
            // Fills its parent, whether that is a form, a group box panel or a tab page.
            this.Dock = DockStyle.Fill;

            m_TF = new clsTFMng(strConnectionString);
        }
        /// <summary>
        /// The order matters because the tool strip reserves height in iY before group boxes and
        /// tabs are placed below it.
        /// </summary>
        public void LoadUC(string strTFId)
        {
            LoadToolStrip(strTFId);
            LoadGroupBox(strTFId);
            LoadTab(strTFId);
        }
        /// <summary>
        /// Creates the strip only when the id has at least one button row, and adds one fixed-size
        /// button per row.
        /// </summary>
        void LoadToolStrip(string strTFId)
        {
            List < DraleDor.clsSharedColumnTelsaFrameWork_CacheRow > lToolStripButton = m_TF.GetToolStripButton(strTFId);
            if (lToolStripButton.Count > 0)
            {

                ToolStrip ts = new ToolStrip();

                // AutoSize is turned off so that the fixed height of 80 holds; the strip takes the
                // default top docking of a ToolStrip.
                ts.AutoSize=false;
                ts.Height = 80;
                iY += ts.Height;

                this.Controls.Add(ts);

                for (int iloop = 0; iloop < lToolStripButton.Count; iloop++)
                {
                    ToolStripButton tsb = new ToolStripButton();
                    tsb.AutoSize = false;
                    tsb.Height = 77;
                    tsb.Width = 80;
                    tsb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
                    tsb.TextImageRelation = TextImageRelation.ImageAboveText;
                    tsb.ImageScaling = ToolStripItemImageScaling.None;

                    // The row id stored in Tag is what tsb_Click reads back to build this button's
                    // content.
                    tsb.Tag = lToolStripButton[iloop].m_strId;
                    tsb.Click += new EventHandler(tsb_Click);
                    tsb.Text = GetText(lToolStripButton[iloop].m_strId, lToolStripButton[iloop].m_strData);
                    // GetIconPath returns "" when no icon name is stored. The file check leaves
                    // the button without an image when the named file is absent.
                    string str = m_TF.GetIconPath(lToolStripButton[iloop].m_strId);
                    if (str.Length != 0)
                    {
                        if (System.IO.File.Exists(str))
                        {
                            tsb.Image = Image.FromFile(str);
                        }
                    }
                    ts.Items.Add(tsb);

                    m_listToolStripButton.Add(tsb);
                }
            }
        }
        /// <summary>
        /// Returns the executing assembly's directory ending in a backslash; the DLL file names
        /// from GetSelfData are appended to it.
        /// </summary>
        string GetTarget()
        {
            string strTarget = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
            if (!strTarget.EndsWith("\\"))
                strTarget += "\\";
            return strTarget;
        }
        /// <summary>
        /// Content is built again on every click, and ShowDialog blocks until the dialog is closed.
        /// </summary>
        private void tsb_Click(object sender, EventArgs e)
        {
            ToolStripButton tsb = sender as ToolStripButton;
            string strTFid=tsb.Tag.ToString();

            frm f = new frm();
            f.Controls.Add(DoFunction(strTFid));
            f.ShowDialog();
        }

        /// <summary>
        /// Each group box row gets a box holding an auto-scrolling panel. The box is sized from
        /// stored values, or defaults to the container width minus 20 by 500, and then stacked.
        /// </summary>
        void LoadGroupBox(string strTFId)
        {
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lGoupBox = m_TF.GetGroupBox(strTFId);
            for (int iLoop = 0; iLoop < lGoupBox.Count; iLoop++)
            {
                GroupBox gb = new GroupBox();
                Panel p = new Panel();

                this.Controls.Add(gb);
                gb.Controls.Add(p);

                m_listGroupBox.Add(gb);

                gb.Tag = lGoupBox[iLoop].m_strId;
                p.Dock = DockStyle.Fill;
                p.AutoScroll = true;
                // SetSize must run before SetLocation, because SetLocation advances iY by the
                // control's current height.
                SetSize(gb, lGoupBox[iLoop].m_strId, this.Width-20, 500);
                SetLocation(gb);
                SetText(gb, GetText(lGoupBox[iLoop].m_strId, lGoupBox[iLoop].m_strData));

                // The content control fills the panel through Dock Fill; the Location set below
                // does not decide its bounds while docked.
                Control ctrl = DoFunction(lGoupBox[iLoop].m_strId);
                if (ctrl != null)
                {
                    ctrl.Dock=DockStyle.Fill;
                    ctrl.Location = new Point(15, 15);
                    p.Controls.Add(ctrl);
                }

                // A nested container lays out this group box's own child rows, which repeats the
                // whole structure one level down.
                UCContainer uc = new UCContainer(m_strConnectionString);
                uc.LoadUC(lGoupBox[iLoop].m_strId);
                p.Controls.Add(uc);
            }
        }
        /// <summary>
        /// Each tab row becomes a TabControl, sized and stacked like a group box. Each of its
        /// tab-page rows becomes a page that holds a content control and a nested container.
        /// </summary>
        void LoadTab(string strTFId)
        {
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lTab = m_TF.GetTab(strTFId);
            for (int iWhile = 0; iWhile < lTab.Count; iWhile++)
            {
                TabControl tcm = new TabControl();
                m_listTab.Add(tcm);

                this.Controls.Add(tcm);

                // Size is set before location for the same iY reason as in LoadGroupBox.
                SetSize(tcm, lTab[iWhile].m_strId, this.Width - 20, 500);
                SetLocation(tcm);
                tcm.Tag = lTab[iWhile].m_strId;

                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> lTabPage = m_TF.GetTabPage(lTab[iWhile].m_strId);
                for (int iTabPage = 0; iTabPage < lTabPage.Count; iTabPage++)
                {
                    TabPage tm = new TabPage();

                    SetText(tm, GetText(lTabPage[iTabPage].m_strId, lTabPage[iTabPage].m_strData));
                    tcm.TabPages.Add(tm);

                    Control ctrl = DoFunction(lTabPage[iTabPage].m_strId);
                    if (ctrl != null)
                    {
                        ctrl.Dock = DockStyle.Fill;
                        ctrl.Location = new Point(15, 15);
                        tm.Controls.Add(ctrl);
                    }

                    UCContainer uc = new UCContainer(m_strConnectionString);
                    uc.LoadUC(lTabPage[iTabPage].m_strId);
                    tm.Controls.Add(uc);
                }
            }
        }

        /// <summary>
        /// Places the control at x 10 on the current cursor, then moves the cursor past it with a
        /// gap of 10. Example: iY 100 and height 500 give location (10,100) and then iY 610.
        /// </summary>
        void SetLocation(Control c)
        {
            c.Location = new Point(10, iY);
            iY+=c.Size.Height;
            iY += 10;
        }
        /// <summary>
        /// Uses the stored size, or falls back to the given defaults.
        /// </summary>
        void SetSize(Control c, string strTFId, int idefaultWidth, int iDefaultHeigt)
        {
            c.Size = m_TF.GetSize(strTFId, idefaultWidth, iDefaultHeigt);
        }

        void SetText(Control c, string strText)
        {
            c.Text = strText;
        }
        /// <summary>
        /// Returns the first non-empty of GetFarsi, GetEnglish and the row's own data. Example: no
        /// GetFarsi value but GetEnglish "Orders" gives "Orders".
        /// </summary>
        string GetText(string strTFId, string strData)
        {
            string strFarsi = m_TF.GetFarsi(strTFId);
            if (strFarsi.Length == 0)
            {
                string strEnglish = m_TF.GetEnglish(strTFId);
                if (strEnglish.Length == 0)
                {
                    strFarsi = strData;
                }
                else
                    strFarsi = strEnglish;
            }
            return strFarsi;
        }

        /// <summary>
        /// GetContentType writes the id of the content row into strFunctionTFId, and the builders
        /// work on that id, not on strTFId. eNone and any unmatched value give null.
        /// </summary>
        Control DoFunction(string strTFId)
        {
            string strFunctionTFId="";
            enumContentType et=m_TF.GetContentType(strTFId,ref strFunctionTFId);
            switch (et)
            {
                case enumContentType.eNone:
                    return null;
                case enumContentType.eDll_Function:
                    return DoDllFunction(strFunctionTFId);
                case enumContentType.eDll_Control:
                    return DoDllControl(strFunctionTFId);
                case enumContentType.eSetting:
                    return DoSetting(strFunctionTFId);
                case enumContentType.eTable:
                    return DoTable(strFunctionTFId);
            }
            return null;
        }
        
        /// <summary>
        /// Loads the DLL named by the content row's data and creates every exported type that has a
        /// parameterless constructor. It calls each one's MainFunc with the connection string. Any
        /// type that throws is skipped, and the result is always null, so nothing is placed on
        /// screen.
        /// </summary>
        Control DoDllFunction(string strTFId)
        {
            string strDllFileName = GetTarget() + m_TF.GetSelfData(strTFId);
            System.Reflection.Assembly dllAssembly = System.Reflection.Assembly.LoadFile(strDllFileName);

            Type[] teExportedTypes = dllAssembly.GetExportedTypes();
            foreach (Type te in teExportedTypes)
            {
                try
                {
                    object obj = Activator.CreateInstance(te);
                    te.InvokeMember("MainFunc", System.Reflection.BindingFlags.InvokeMethod, null, obj, new Object[] { m_strConnectionString });
                }
                catch
                {
                }
            }
            return null;
        }
        /// <summary>
        /// Looks up the type whose full name is exactly "ucMain" and constructs it with the
        /// connection string. The result must derive from Control for the cast to succeed.
        /// </summary>
        Control DoDllControl(string strTFId)
        {
            string strDllFileName = GetTarget() + m_TF.GetSelfData(strTFId);
            System.Reflection.Assembly dllAssembly = System.Reflection.Assembly.LoadFile(strDllFileName);
            string strClassName = "ucMain";
            Type myClass = dllAssembly.GetType(strClassName);
            return (Control)Activator.CreateInstance(myClass, m_strConnectionString);
        }

        Control DoTable(string strTFId)
        {
            return new ucTable(m_strConnectionString, new clsInput(strTFId));
        }
        /// <summary>
        /// The setting table is sized 30 pixels smaller than this container on each axis and is
        /// forced to left-to-right.
        /// </summary>
        Control DoSetting(string strTFId)
        {
            TFUISetting.clsMain clsMain = new TFUISetting.clsMain (m_strConnectionString);
            ucTable c= clsMain.CreateSetting(strTFId, this.Width - 30, this.Height- 30);
            c.RightToLeft = System.Windows.Forms.RightToLeft.No;
            return c ;
        }

        /// <summary>
        /// Wired to Load in the designer; it does nothing.
        /// </summary>
        private void UCContainer_Load(object sender, EventArgs e)
        {

        }
    }
}
