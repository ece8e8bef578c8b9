using System;
using System.Windows.Forms;

namespace BribeVo
{
    // The connection strings of the store program's configuration file, read and written through CXmlStruct.
    public class frmStoreNorvivexFrameConfig : Form
    {
        public TextBox txtFile = new TextBox { Dock = DockStyle.Top };
        public DataGridView dgConnections = new DataGridView { Dock = DockStyle.Fill, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        public Button btnOpen = new Button { Text = "...", Dock = DockStyle.Left };
        public Button btnSave = new Button { Text = "ذخیره", Dock = DockStyle.Right };
        CXmlStruct.XmlConfigurationStruct config = new CXmlStruct.XmlConfigurationStruct();

        public frmStoreNorvivexFrameConfig()
        {
            Text = "تنظیمات برنامه انبار";
            Width = 700; Height = 300;
            Panel pnl = new Panel { Dock = DockStyle.Bottom, Height = 30 };
            pnl.Controls.AddRange(new Control[] { btnOpen, btnSave });
            Controls.AddRange(new Control[] { dgConnections, txtFile, pnl });
            dgConnections.Columns.Add("name", "name");
            dgConnections.Columns.Add("connectionString", "connectionString");
            dgConnections.Columns.Add("providerName", "providerName");
            btnOpen.Click += btnOpen_Click;
            btnSave.Click += btnSave_Click;
        }

        public void btnOpen_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dlg = new OpenFileDialog { Filter = "*.config|*.config" })
                if (dlg.ShowDialog(this) == DialogResult.OK) LoadFile(dlg.FileName);
        }

        public void LoadFile(string strFileName)
        {
            txtFile.Text = strFileName;
            try
            {
                if (!CXmlStruct.Read(strFileName, ref config))
                    MessageBox.Show("فایل یافت نشد");
            }
            catch (InvalidOperationException exc) // a file that is no configuration CXmlStruct can read
            {
                MessageBox.Show(exc.Message);
                return;
            }
            dgConnections.Rows.Clear();
            foreach (CXmlStruct.XmlAddStruct add in config.ConnectionString.ListAdd)
                dgConnections.Rows.Add(add.Name, add.ConncetionString, add.ProviderName);
        }

        public void btnSave_Click(object sender, EventArgs e)
        {
            dgConnections.EndEdit();
            config.ConnectionString.ListAdd.Clear();
            foreach (DataGridViewRow row in dgConnections.Rows)
                if (!row.IsNewRow)
                    config.ConnectionString.ListAdd.Add(new CXmlStruct.XmlAddStruct { Name = (string)row.Cells[0].Value, ConncetionString = (string)row.Cells[1].Value, ProviderName = (string)row.Cells[2].Value });
            MessageBox.Show(CXmlStruct.Write(txtFile.Text, config) ? "ذخیره شد" : "خطا در ذخیره");
        }
    }
}
