using LanriLio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using static LanriLio.CXmlShortcut;
using SubjectModel = LanriLio.CXmlStructure.SubjectModel;

namespace RenraDex
{
    /// <summary>
    /// Asks for the data items of one subject before it is sent. The config reply for the subject
    /// (Update) fills the entries with the card's current values while the dialog is open.
    /// </summary>
    public class frmGetDataList : Form
    {
        public delegate void delClose(frmGetDataList f);
        public event delClose m_evtClose;
        public SubjectModel m_Subject;
        public List<CDataStructure> m_listData = new List<CDataStructure>();
        private readonly ucDataList m_ucDataList;

        public frmGetDataList(SubjectModel subject)
        {
            m_Subject = subject;
            Text = subject.Name;
            AutoScroll = true;
            m_ucDataList = new ucDataList(subject.DataList, 0, 0) { Location = new Point(5, 5) };
            m_ucDataList.CreateControls(Color.Blue);
            m_ucDataList.LoadControls();
            Controls.Add(m_ucDataList);
            Button btnOk = new Button { Text = "Ok", DialogResult = DialogResult.OK, Location = new Point(5, m_ucDataList.Bottom) };
            Button btnCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(90, m_ucDataList.Bottom) };
            btnOk.Click += (s, e) => m_listData = m_ucDataList.GetDataList();
            Controls.Add(btnOk);
            Controls.Add(btnCancel);
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            ClientSize = new Size(Math.Max(300, m_ucDataList.Width + 10), btnOk.Bottom + 5);
            FormClosed += (s, e) => m_evtClose?.Invoke(this);
        }

        public void Update(CMsgPacket packet)
        {
            m_ucDataList.SetListData(packet.m_listData);
        }
    }

    /// <summary>
    /// A popup for one reported subject and index: each report replaces the list of its data.
    /// </summary>
    public class frmReportedWindow : Form
    {
        public delegate void delClose(frmReportedWindow sender);
        public event delClose m_eventClose;
        public CMsgPacket m_packet;
        private readonly ListView lvData = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };

        public frmReportedWindow(string strServer, CMsgPacket packet)
        {
            m_packet = packet;
            Text = strServer + " - " + packet.m_Subject.Name + " " + packet.m_Subject.Index.Name + " " + CGeneral.ConvertToHex(packet.m_iCardJumper) + " " + packet.m_iIndexValue;
            TopMost = true;
            Size = new Size(400, 250);
            lvData.Columns.Add("Name", 150);
            lvData.Columns.Add("Value", 200);
            Controls.Add(lvData);
            FormClosed += (s, e) => m_eventClose?.Invoke(this);
        }

        public void UpdateWindow(CMsgPacket packet)
        {
            m_packet = packet;
            lvData.Items.Clear();
            foreach (CDataStructure d in packet.m_listData)
                lvData.Items.Add(new ListViewItem(new[] { d.m_strName, d.m_strValueName.Length > 0 ? d.m_strValueName : d.m_strValue }));
        }
    }

    /// <summary>
    /// Name and image of a shortcut group; the image is copied into the shortcut image folder.
    /// </summary>
    public class frmGroupInfo : Form
    {
        public GroupModel m_model;
        private readonly TextBox txtBoxName = new TextBox { Location = new Point(80, 10), Width = 200 };
        private readonly TextBox txtBoxImage = new TextBox { Location = new Point(80, 40), Width = 170, ReadOnly = true };

        public frmGroupInfo(string strImageDirectory, int iOrder, GroupModel model)
        {
            m_model = model ?? new GroupModel();
            m_model.Order = iOrder;
            Text = "Group";
            ClientSize = new Size(300, 110);
            txtBoxName.Text = m_model.Name;
            txtBoxImage.Text = m_model.Image;
            Button btnBrows = new Button { Text = "...", Location = new Point(255, 39), Width = 25 };
            Button btnOk = new Button { Text = "Ok", DialogResult = DialogResult.OK, Location = new Point(80, 75) };
            btnBrows.Click += (s, e) =>
            {
                OpenFileDialog dlg = new OpenFileDialog { Filter = "Images|*.png;*.jpg;*.bmp;*.ico;*.gif" };
                if (dlg.ShowDialog() == DialogResult.OK)
                {
                    txtBoxImage.Text = Path.GetFileName(dlg.FileName);
                    if (!File.Exists(strImageDirectory + txtBoxImage.Text)) File.Copy(dlg.FileName, strImageDirectory + txtBoxImage.Text);
                }
            };
            btnOk.Click += (s, e) => { m_model.Name = txtBoxName.Text; m_model.Image = txtBoxImage.Text; };
            Controls.AddRange(new Control[] { new Label { Text = "Name", Location = new Point(10, 13) }, txtBoxName,
                new Label { Text = "Image", Location = new Point(10, 43) }, txtBoxImage, btnBrows, btnOk });
            AcceptButton = btnOk;
        }
    }
}
