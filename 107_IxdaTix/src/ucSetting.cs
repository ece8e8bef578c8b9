/*
 * Shows a settings control with one tab per physical-layer entry read from the database, each tab
 * hosting a decoder control for that entry. The constructor puts the connection string and a
 * database object into shared global state, which page loading and saving then use, so it must run
 * first. Save writes every decoder row's pattern to the database and then writes the setting file.
 * Load from File fills the decoders from the file, saves them to the database, then rebuilds the
 * tabs from the database.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace IxdaTix
{
    public class ucSetting : UserControl
    {
        private TabControl tcDecoder;
        /// <summary>
        /// Kept in step with the tab pages: decoder i sits on tab page i.
        /// </summary>
        private System.Collections.ObjectModel.Collection<ucDecoder> m_arrDecoders = new System.Collections.ObjectModel.Collection<ucDecoder>();
        private Button btnLoadFromFile;
        private Button btnSave;
        private IContainer components = null;

        public ucSetting(string strConnectionString)
        {
            this.InitializeComponent();
            // These globals are static, so each new instance replaces the values set by any
            // earlier one.
            clsGlobal.g_strConnectionString = strConnectionString;
            clsGlobal.g_Database = new clsDatabase(strConnectionString);
        }

        public void LoadPage()
        {
            // Both lists are cleared together so that the indexes of newly added tab pages match
            // the decoder indexes used below.
            this.tcDecoder.TabPages.Clear();
            this.m_arrDecoders.Clear();
            System.Collections.ObjectModel.Collection<string> arrPhysicalLayer = clsGlobal.g_Database.GetPhysiacalLayerTable();
            for (int i = 0; i < arrPhysicalLayer.Count; i++)
            {
                ucDecoder ucDecoder = new ucDecoder(arrPhysicalLayer[i]);
                ucDecoder.Init();
                this.m_arrDecoders.Add(ucDecoder);
                this.tcDecoder.TabPages.Add(clsGlobal.g_Database.GetPhysicallayerPortNumber(arrPhysicalLayer[i]));
                this.tcDecoder.TabPages[i].Controls.Add(ucDecoder);
                // Selecting each new tab leaves the last one selected; with no entries, no tab is
                // added.
                this.tcDecoder.SelectedIndex = i;

            }
        }


        private string GetConfigFileTarget()
        {
           
            return "";
        }

        private void ucSetting_Load(object sender, EventArgs e)
        {
            this.LoadPage();
        }

        private void btnLoadFromFile_Click(object sender, EventArgs e)
        {
            // The list is passed by ref so the loader may fill or replace it; the later LoadPage
            // then rebuilds the decoders from the database.
            this.m_arrDecoders.Clear();
            clsFileSetting.LoadSettingFile(GetConfigFileTarget(), ref this.m_arrDecoders);
            this.SaveInSql();
            this.LoadPage();
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // The file is written even when the database update failed, since SaveInSql reports
            // failure only through a message box.
            this.SaveInSql();
            clsFileSetting.CreateSettingFile(GetConfigFileTarget(), this.m_arrDecoders);
        }

        private void SaveInSql()
        {

            // One failed row marks the whole save as failed, but the loop still tries every
            // remaining row.
            bool bSucceed = true;
            // Every call gets this by ref, so the error shown is whatever the last call left in
            // it.
            string strEx = "";
            for (int i = 0; i < this.m_arrDecoders.Count; i++)
            {
                for (int j = 0; j < this.m_arrDecoders[i].m_arrRows.Count; j++)
                {
                    if (!clsGlobal.g_Database.UpdatePattern(this.m_arrDecoders[i].m_arrRows[j].m_strPhysicalLayerId,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchPatternName,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchPatternKey,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchPatternFormat,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchFilter,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchTransfer,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchInternal,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchIsNotAnswer,
                                                              this.m_arrDecoders[i].m_arrRows[j].m_strchRowSpliter, 
                                                              ref strEx))
                    {
                        bSucceed = false;
                    }

                }
            }
            if (bSucceed)
            {
                 MessageBox.Show("Update successfully!");
                DraleDor.clsGeneralSetting objGeneralSetting = new DraleDor.clsGeneralSetting(clsGlobal.g_strConnectionString);
                string strCallCenterServerIP = objGeneralSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);

                BRIREVEL.clsTcpClient objTcpClient = new BRIREVEL.clsTcpClient(strCallCenterServerIP, 2024, "norvivex", false);
                // These pauses run on the UI thread, blocking the control for at least 1.6 seconds
                // around the send.
                System.Threading.Thread.Sleep(800);
                objTcpClient.SendMsg("UpdateSetting!");
                System.Threading.Thread.Sleep(800);
                objTcpClient.Disconnect();
            }
            else
            {
                MessageBox.Show("error in Update! ex : " + strEx);
            }
        }


        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Lays out the controls and wires the button clicks and the Load event, which calls
        /// LoadPage.
        /// </summary>
        private void InitializeComponent()
        {
            this.tcDecoder = new System.Windows.Forms.TabControl();
            this.btnLoadFromFile = new System.Windows.Forms.Button();
            this.btnSave = new System.Windows.Forms.Button();
            this.SuspendLayout();

            this.tcDecoder.Location = new System.Drawing.Point(4, 4);
            this.tcDecoder.Name = "tcDecoder";
            this.tcDecoder.SelectedIndex = 0;
            this.tcDecoder.Size = new System.Drawing.Size(512, 325);
            this.tcDecoder.TabIndex = 0;
            // 
            // btnLoadFromFile
            // 
            this.btnLoadFromFile.Location = new System.Drawing.Point(173, 335);
            this.btnLoadFromFile.Name = "btnLoadFromFile";
            this.btnLoadFromFile.Size = new System.Drawing.Size(85, 23);
            this.btnLoadFromFile.TabIndex = 9;
            this.btnLoadFromFile.Text = "Load from File";
            this.btnLoadFromFile.UseVisualStyleBackColor = true;
            this.btnLoadFromFile.Click += new System.EventHandler(this.btnLoadFromFile_Click);
            // 
            // btnSave
            // 
            this.btnSave.Location = new System.Drawing.Point(262, 335);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(85, 23);
            this.btnSave.TabIndex = 10;
            this.btnSave.Text = "Save";
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // ucSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnLoadFromFile);
            this.Controls.Add(this.tcDecoder);
            this.Name = "ucSetting";
            this.Size = new System.Drawing.Size(520, 365);
            this.Load += new System.EventHandler(this.ucSetting_Load);
            this.ResumeLayout(false);

        }

    }
}
