/*
 * Builds a single XML package from one or two text firmware files chosen in a small Windows Forms
 * window. The browse buttons fill path boxes from shared open and save dialogs, and the checkbox
 * turns the second-file controls on or off through UpdateEnable2kFw. On build, each input line is
 * copied verbatim into its own LINE element. The lines go under IMAGE_512 and, when enabled,
 * IMAGE_2K, each tagged with the typed version text, all inside an NX2LP_IMAGE_DB root. A
 * successful write shows a message and closes the window, which ends the program.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Xml;
using System.IO;

namespace BldNx2
{
    public class Form1 : System.Windows.Forms.Form
    {
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label Label2kBppFwFile;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox FileNm512Box;
        private System.Windows.Forms.TextBox FileNm2KBox;
        private System.Windows.Forms.TextBox FileNmNx2Box;
        private System.Windows.Forms.Button Browse512Btn;
        private System.Windows.Forms.Button Browse2KBtn;
        private System.Windows.Forms.Button BldBtn;
        private System.Windows.Forms.OpenFileDialog FOpenDlg;
        private System.Windows.Forms.Button BrowseDestBtn;
        private System.Windows.Forms.SaveFileDialog FSaveDlg;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox Ver512Box;
        private System.Windows.Forms.TextBox Ver2KBox;
        private System.Windows.Forms.Label Lbl2kVersion;
        private System.Windows.Forms.CheckBox Enable2kFw;
        private System.ComponentModel.Container components = null;

        public Form1()
        {
            InitializeComponent();

            // Runs after InitializeComponent so the 2K controls start in step with the checkbox;
            // the designer never sets Checked, so they start disabled.
            UpdateEnable2kFw();
        }

        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.label1 = new System.Windows.Forms.Label();
            this.Label2kBppFwFile = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.FileNm512Box = new System.Windows.Forms.TextBox();
            this.FileNm2KBox = new System.Windows.Forms.TextBox();
            this.FileNmNx2Box = new System.Windows.Forms.TextBox();
            this.Browse512Btn = new System.Windows.Forms.Button();
            this.Browse2KBtn = new System.Windows.Forms.Button();
            this.BldBtn = new System.Windows.Forms.Button();
            this.FOpenDlg = new System.Windows.Forms.OpenFileDialog();
            this.BrowseDestBtn = new System.Windows.Forms.Button();
            this.FSaveDlg = new System.Windows.Forms.SaveFileDialog();
            this.label4 = new System.Windows.Forms.Label();
            this.Ver512Box = new System.Windows.Forms.TextBox();
            this.Ver2KBox = new System.Windows.Forms.TextBox();
            this.Lbl2kVersion = new System.Windows.Forms.Label();
            this.Enable2kFw = new System.Windows.Forms.CheckBox();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(24, 30);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(112, 17);
            this.label1.TabIndex = 0;
            this.label1.Text = "512 Bpp FW File";
            this.label1.TextAlign = System.Drawing.ContentAlignment.BottomRight;
            // 
            // Label2kBppFwFile
            // 
            this.Label2kBppFwFile.AutoSize = true;
            this.Label2kBppFwFile.Location = new System.Drawing.Point(10, 131);
            this.Label2kBppFwFile.Name = "Label2kBppFwFile";
            this.Label2kBppFwFile.Size = new System.Drawing.Size(126, 17);
            this.Label2kBppFwFile.TabIndex = 1;
            this.Label2kBppFwFile.Text = "2K/4K Bpp FW File";
            this.Label2kBppFwFile.TextAlign = System.Drawing.ContentAlignment.BottomRight;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(59, 207);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(77, 17);
            this.label3.TabIndex = 2;
            this.label3.Text = "Output File";
            this.label3.TextAlign = System.Drawing.ContentAlignment.BottomRight;
            // 
            // FileNm512Box
            // 
            this.FileNm512Box.Location = new System.Drawing.Point(147, 27);
            this.FileNm512Box.Name = "FileNm512Box";
            this.FileNm512Box.Size = new System.Drawing.Size(278, 22);
            this.FileNm512Box.TabIndex = 3;
            this.FileNm512Box.Text = "inand_fw.hex";
            // 
            // FileNm2KBox
            // 
            this.FileNm2KBox.Location = new System.Drawing.Point(147, 128);
            this.FileNm2KBox.Name = "FileNm2KBox";
            this.FileNm2KBox.Size = new System.Drawing.Size(278, 22);
            this.FileNm2KBox.TabIndex = 4;
            this.FileNm2KBox.Text = "nand_mc2k.hex";
            // 
            // FileNmNx2Box
            // 
            this.FileNmNx2Box.Location = new System.Drawing.Point(147, 204);
            this.FileNmNx2Box.Name = "FileNmNx2Box";
            this.FileNmNx2Box.Size = new System.Drawing.Size(278, 22);
            this.FileNmNx2Box.TabIndex = 5;
            this.FileNmNx2Box.Text = "Default.nx2";
            // 
            // Browse512Btn
            // 
            this.Browse512Btn.Location = new System.Drawing.Point(444, 25);
            this.Browse512Btn.Name = "Browse512Btn";
            this.Browse512Btn.Size = new System.Drawing.Size(90, 27);
            this.Browse512Btn.TabIndex = 6;
            this.Browse512Btn.Text = "Browse . . .";
            this.Browse512Btn.Click += new System.EventHandler(this.Browse512Btn_Click);
            // 
            // Browse2KBtn
            // 
            this.Browse2KBtn.Location = new System.Drawing.Point(444, 126);
            this.Browse2KBtn.Name = "Browse2KBtn";
            this.Browse2KBtn.Size = new System.Drawing.Size(90, 26);
            this.Browse2KBtn.TabIndex = 7;
            this.Browse2KBtn.Text = "Browse . . .";
            this.Browse2KBtn.Click += new System.EventHandler(this.Browse2KBtn_Click);
            // 
            // BldBtn
            // 
            this.BldBtn.Location = new System.Drawing.Point(232, 250);
            this.BldBtn.Name = "BldBtn";
            this.BldBtn.Size = new System.Drawing.Size(90, 26);
            this.BldBtn.TabIndex = 8;
            this.BldBtn.Text = "Build File";
            this.BldBtn.Click += new System.EventHandler(this.BldBtn_Click);
            // 
            // FOpenDlg
            // 
            this.FOpenDlg.Filter = "Intel Hex Files (*.hex) | *.hex";
            this.FOpenDlg.RestoreDirectory = true;
            // 
            // BrowseDestBtn
            // 
            this.BrowseDestBtn.Location = new System.Drawing.Point(444, 202);
            this.BrowseDestBtn.Name = "BrowseDestBtn";
            this.BrowseDestBtn.Size = new System.Drawing.Size(90, 27);
            this.BrowseDestBtn.TabIndex = 9;
            this.BrowseDestBtn.Text = "Browse . . .";
            this.BrowseDestBtn.Click += new System.EventHandler(this.BrowseDestBtn_Click);
            // 
            // FSaveDlg
            // 
            this.FSaveDlg.Filter = "NX2LP Config Files (*.nx2) | *.nx2";
            this.FSaveDlg.RestoreDirectory = true;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(80, 58);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(56, 17);
            this.label4.TabIndex = 10;
            this.label4.Text = "Version";
            this.label4.TextAlign = System.Drawing.ContentAlignment.BottomRight;
            // 
            // Ver512Box
            // 
            this.Ver512Box.Location = new System.Drawing.Point(147, 55);
            this.Ver512Box.Name = "Ver512Box";
            this.Ver512Box.Size = new System.Drawing.Size(115, 22);
            this.Ver512Box.TabIndex = 11;
            // 
            // Ver2KBox
            // 
            this.Ver2KBox.Location = new System.Drawing.Point(147, 158);
            this.Ver2KBox.Name = "Ver2KBox";
            this.Ver2KBox.Size = new System.Drawing.Size(115, 22);
            this.Ver2KBox.TabIndex = 12;
            // 
            // Lbl2kVersion
            // 
            this.Lbl2kVersion.AutoSize = true;
            this.Lbl2kVersion.Location = new System.Drawing.Point(80, 161);
            this.Lbl2kVersion.Name = "Lbl2kVersion";
            this.Lbl2kVersion.Size = new System.Drawing.Size(56, 17);
            this.Lbl2kVersion.TabIndex = 13;
            this.Lbl2kVersion.Text = "Version";
            this.Lbl2kVersion.TextAlign = System.Drawing.ContentAlignment.BottomRight;
            // 
            // Enable2kFw
            // 
            this.Enable2kFw.AutoSize = true;
            this.Enable2kFw.Location = new System.Drawing.Point(147, 92);
            this.Enable2kFw.Name = "Enable2kFw";
            this.Enable2kFw.Size = new System.Drawing.Size(177, 21);
            this.Enable2kFw.TabIndex = 14;
            this.Enable2kFw.Text = "Add 2K/4K Bpp FW File";
            this.Enable2kFw.UseVisualStyleBackColor = true;
            this.Enable2kFw.CheckedChanged += new System.EventHandler(this.Enable2kFw_CheckedChanged);
            // 
            // Form1
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
            this.ClientSize = new System.Drawing.Size(555, 294);
            this.Controls.Add(this.Enable2kFw);
            this.Controls.Add(this.Lbl2kVersion);
            this.Controls.Add(this.Ver2KBox);
            this.Controls.Add(this.Ver512Box);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.BrowseDestBtn);
            this.Controls.Add(this.BldBtn);
            this.Controls.Add(this.Browse2KBtn);
            this.Controls.Add(this.Browse512Btn);
            this.Controls.Add(this.FileNmNx2Box);
            this.Controls.Add(this.FileNm2KBox);
            this.Controls.Add(this.FileNm512Box);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.Label2kBppFwFile);
            this.Controls.Add(this.label1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "Form1";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "NX2LP Firmware Packager";
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        /// <summary>
        /// Windows Forms needs a single-threaded apartment for the common file dialogs; Form1 is
        /// the main form, so closing it ends Application.Run.
        /// </summary>
        [STAThread]
        static void Main() 
        {
            Application.Run(new Form1());
        }

        private void Browse512Btn_Click(object sender, System.EventArgs e)
        {
            // Both open buttons share FOpenDlg, so the title is reset before each ShowDialog to
            // say which file is being picked.
            FOpenDlg.Title = "Select 512 byte per page file";
            if( FOpenDlg.ShowDialog() == DialogResult.OK)
            {
                FileNm512Box.Text = FOpenDlg.FileName;
                // Places the caret after the last character of the chosen path; a cancelled dialog
                // leaves the box unchanged.
                FileNm512Box.SelectionStart = FileNm512Box.Text.Length;
            }
        }

        private void Browse2KBtn_Click(object sender, System.EventArgs e)
        {
            FOpenDlg.Title = "Select 2K/4K byte per page file";
            if( FOpenDlg.ShowDialog() == DialogResult.OK)
            {
                FileNm2KBox.Text = FOpenDlg.FileName;
                FileNm2KBox.SelectionStart = FileNm2KBox.Text.Length;
            }
        }

        private void BrowseDestBtn_Click(object sender, System.EventArgs e)
        {
            FSaveDlg.Title = "Specify the output file";
            if( FSaveDlg.ShowDialog() == DialogResult.OK)
            {
                FileNmNx2Box.Text = FSaveDlg.FileName;
                FileNmNx2Box.SelectionStart = FileNmNx2Box.Text.Length;
            }
        }

        /// <summary>
        /// Validates in order: the 512 file must exist, the 2K file only if the checkbox is set,
        /// then the output file's read-only flag. Any failure returns before a file is opened.
        /// Relative names such as the default ones resolve against the current working directory.
        /// </summary>
        private void BldBtn_Click(object sender, System.EventArgs e)
        {
            string str;

            // Check if 512 BPP File exists.
            if (!File.Exists(FileNm512Box.Text))
            {
                MessageBox.Show(FileNm512Box.Text + " not found.", "File Error");
                return;
            }

            // Check if 2K/4K BPP File exists.
            if (Enable2kFw.Checked && !File.Exists(FileNm2KBox.Text))
            {
                MessageBox.Show(FileNm2KBox.Text + " not found.", "File Error");
                return;
            }

            // Check the file readonly attribute
            FileInfo pf = new FileInfo(FileNmNx2Box.Text);
            // A missing output file needs no check; the writer creates it, and an existing one is
            // overwritten.
            if (pf.Exists)
            {
                if (pf.IsReadOnly)
                {
                    string msg = "The destination file: '{0}', is read-only."
                        + "\r\nDo you want to continue with the build?"
                        + "\r\n\r\nAnswer Yes to allow " 
                        + " the tool to perform the action. Answering No will suspend the operation";
                    DialogResult r = MessageBox.Show(String.Format(msg,pf.FullName), "Insufficient File Permission", 
                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning);

                    // Clears the read-only attribute on disk before writing; answering No returns
                    // without touching the file.
                    if (r == DialogResult.Yes) pf.IsReadOnly = false;
                    else return;
                }
            }

            // Create a text file type XmlTextWriter
            XmlTextWriter xmlWrt = new XmlTextWriter(pf.FullName, null);

            // The finally block disposes the writer even when reading an input throws, but the
            // exception still propagates. The success message and Close are then skipped.
            try
            { 
                // Set property for formatting 
                xmlWrt.Indentation=5; 
                xmlWrt.Formatting=Formatting.Indented; 
 
                // Start building the XML file
                // Use .WriteStartDocument with a "true" flag to "standalone" to have it make a full doc
                xmlWrt.WriteStartDocument(true);
                xmlWrt.WriteComment(" Created by BldNx2.exe "); 
                xmlWrt.WriteStartElement("NX2LP_IMAGE_DB"); 
 
                // Add the 512 BPP Element Section
                xmlWrt.WriteStartElement("IMAGE_512");
                // The version text is written as typed, possibly empty; the writer escapes XML
                // special characters in it.
                xmlWrt.WriteAttributeString("version",Ver512Box.Text);

                // Each ReadLine result, without its line terminator, becomes one LINE element in
                // file order. A two-line file gives two LINE children; an empty file leaves
                // IMAGE_512 with none.
                for (StreamReader sr = new StreamReader(FileNm512Box.Text); 
                    (str = sr.ReadLine())!= null; )
                {
                    xmlWrt.WriteElementString("LINE",str);
                }
                // Close the 512 Section Element
                xmlWrt.WriteEndElement();

                // Add the 2K/4K Element Section
                if (Enable2kFw.Checked)
                {
                    // Only written when the checkbox is set; otherwise the 2K path and version
                    // boxes are ignored, even if they name a missing file.
                    xmlWrt.WriteStartElement("IMAGE_2K");
                    xmlWrt.WriteAttributeString("version",Ver2KBox.Text);

                    for (StreamReader sr=new StreamReader(FileNm2KBox.Text); 
                        (str = sr.ReadLine())!= null; )
                    {
                        xmlWrt.WriteElementString("LINE",str);
                    }
                    // Close the 2K Section
                    xmlWrt.WriteEndElement();
                }
                // Close the XML Document
                xmlWrt.WriteEndElement();
                // Pushes buffered output to the file before the finally block disposes the writer.
                xmlWrt.Flush();
        }
            finally
            {
                // Close the writer
                if (xmlWrt != null) ((IDisposable)xmlWrt).Dispose();
            }
            // Reports the text box value as typed, not the resolved full path used for writing.
            MessageBox.Show("Created " + FileNmNx2Box.Text, "Success!");
            // Closing the main form ends the program after a build.
            Close();
        }

        private void Enable2kFw_CheckedChanged(object sender, System.EventArgs e)
        {
            UpdateEnable2kFw();
        }

        void UpdateEnable2kFw()
        {
            // All five 2K controls follow the checkbox; disabling them keeps their text, which is
            // simply not used by the build.
            Label2kBppFwFile.Enabled = Enable2kFw.Checked;
            Lbl2kVersion.Enabled = Enable2kFw.Checked;
            FileNm2KBox.Enabled = Enable2kFw.Checked;
            Ver2KBox.Enabled = Enable2kFw.Checked;
            Browse2KBtn.Enabled = Enable2kFw.Checked;
        }
    }
}
