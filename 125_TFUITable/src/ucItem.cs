/*
 * Shows one labelled row for a single column and reads its value back as a string. The constructor
 * makes exactly one hidden editor visible, chosen by the column type and by whether the row is
 * display-only. For editable foreign-key combos, the load button queries the referenced table and
 * fills two parallel combo boxes: a narrow one holding IDs and a wide one holding display text.
 * Because both are filled row by row in the same order, choosing display text selects the ID at
 * the same index. GetItem then returns the ID for combo columns, "1" or "0" for check boxes, and
 * the text otherwise.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using BRADATEC;

namespace TFUITable
{
    public class ucItem : UserControl
    {
        private Label lblHeader;
        private Label lblValue;
        private TextBox txtBoxValue;
        private ComboBox cmbBoxValue;
        private ComboBox cmbBoxId;
        private CheckBox chBoxValue;
        private Button btnLoadCombo;

        /// <summary>
        /// Its column type decides both which editor the constructor shows and how GetItem reads
        /// the value.
        /// </summary>
        public clsColumn m_Column = new clsColumn();
        private string m_strConnectionString = "";
        private IContainer components = null;
        
        /// <summary>
        /// bValue is used only for check boxes and strValue only for text or display. strFKId is
        /// used only by display-only combos and is kept in the label's Tag so GetItem returns the
        /// ID rather than the shown text. The header falls back to m_strName when the UI name is
        /// empty.
        /// </summary>
        public ucItem(string strConnectionString, clsColumn c, bool bJustDisplay, bool bValue = false, string strValue = "", string strFKId = "")
        {
            InitializeComponent();
            m_strConnectionString = strConnectionString;
            m_Column = c;
            lblHeader.Text = m_Column.m_strUIName.Length > 0 ? m_Column.m_strUIName : m_Column.m_strName;

            switch (c.m_eColumnType)
            {
                case clsColumn.eColumnType.eCheckBox:
                    {
                        chBoxValue.Visible = true;
                        // The check box is shown in both modes; display-only mode only disables
                        // it.
                        chBoxValue.Enabled = !bJustDisplay;
                        chBoxValue.Checked = bValue;
                        break;
                    }
                case clsColumn.eColumnType.eComboBox:
                    {
                        if (bJustDisplay)
                        {
                            lblValue.Visible = true;
                            lblValue.Text = strValue;
                            lblValue.Tag = strFKId;
                        }
                        else
                        {
                            // The editable combo starts empty and gets items only when the load
                            // button is clicked.
                            cmbBoxValue.Visible = true;
                            btnLoadCombo.Visible = true;
                        }
                        break;
                    }
                case clsColumn.eColumnType.eTextBox:
                    {
                        if (bJustDisplay)
                        {
                            lblValue.Visible = true;
                            lblValue.Text = strValue;
                        }
                        else
                        {
                            txtBoxValue.Visible = true;
                            txtBoxValue.Text = strValue;
                        }
                        break;
                    }

            }
        }

        /// <summary>
        /// Display mode is recognised by the label having text. A display-only row with an empty
        /// strValue therefore falls through to the hidden editor, whose text is empty.
        /// </summary>
        public string GetItem()
        {
            switch (m_Column.m_eColumnType)
            {
                case clsColumn.eColumnType.eCheckBox:
                    {
                        if (chBoxValue.Checked)
                        {
                            return "1";
                        }
                        else
                        {
                            return "0";
                        }
                    }
                case clsColumn.eColumnType.eComboBox:
                    {
                        if (lblValue.Text.Length > 0)
                        {
                            return lblValue.Tag.ToString();
                        }
                        else
                        {
                            // Returns the ID combo's text, which follows the user's pick in
                            // cmbBoxValue through the index sync.
                            return cmbBoxId.Text;
                        }
                    }
                case clsColumn.eColumnType.eTextBox:
                    {
                        if (lblValue.Text.Length > 0)
                        {
                            return lblValue.Text;
                        }
                        else
                        {
                            return txtBoxValue.Text;
                        }
                    }
                // Any other column type yields an empty string.
                default:
                    {
                        return "";
                    }
            }
        }

        /// <summary>
        /// Holds one ID and display-text pair.
        /// </summary>
        public class clsComboItems
        {
            public clsComboItems(string strId, string strValue)
            {
                m_strValue = strValue;
                m_strId = strId;
            }
            public string m_strValue;
            public string m_strId;
        }

        /// <summary>
        /// The two combos hold matching rows at matching indexes, so copying the index selects the
        /// ID for the chosen text; an index of -1 clears both.
        /// </summary>
        private void cmbBoxValue_SelectedIndexChanged(object sender, EventArgs e)
        {
            cmbBoxId.SelectedIndex = cmbBoxValue.SelectedIndex;
        }

        /// <summary>
        /// Runs only for foreign-key columns. The query reads the key column, plus the display
        /// column when m_FKShow is set, from the referenced table. When FillDataTable returns
        /// false, the combos are left unchanged and strError is not shown.
        /// </summary>
        private void btnLoadCombo_Click(object sender, EventArgs e)
        {
            if (m_Column.m_bFk)
            {
                string strError = "";
                DataTable dtbl = new DataTable();
                string strSql = "";
                if (m_Column.m_FKShow != null)
                {
                    // Result column 0 is the key and column 1 is the text shown to the user.
                    strSql = "select " + m_Column.m_FKRef.m_strName + ", " + m_Column.m_FKShow.m_strName + " from " + m_Column.m_FKRef.m_strTableName;
                    if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dtbl, ref strError, ""))
                    {
                        for (int i = 0; i < dtbl.Rows.Count; i++)
                        {
                            cmbBoxId.Items.Add(dtbl.Rows[i][0].ToString());
                            cmbBoxValue.Items.Add(dtbl.Rows[i][1].ToString());
                        }
                    }
                }
                else 
                {
                    // Without a display column, the key value serves as both the ID and the shown
                    // text.
                    strSql = "select " + m_Column.m_FKRef.m_strName + " from " + m_Column.m_FKRef.m_strTableName;
                    if (clsGeneralTools.FillDataTable(m_strConnectionString, strSql, ref dtbl, ref strError, ""))
                    {
                        for (int i = 0; i < dtbl.Rows.Count; i++)
                        {
                            cmbBoxId.Items.Add(dtbl.Rows[i][0].ToString());
                            cmbBoxValue.Items.Add(dtbl.Rows[i][0].ToString());
                        }
                    }
                }
                
                
                
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.lblHeader = new System.Windows.Forms.Label();
            this.lblValue = new System.Windows.Forms.Label();
            this.txtBoxValue = new System.Windows.Forms.TextBox();
            this.cmbBoxValue = new System.Windows.Forms.ComboBox();
            this.cmbBoxId = new System.Windows.Forms.ComboBox();
            this.chBoxValue = new System.Windows.Forms.CheckBox();
            this.btnLoadCombo = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblHeader
            // 
            this.lblHeader.AutoSize = true;
            this.lblHeader.ForeColor = System.Drawing.Color.DarkGreen;
            this.lblHeader.Location = new System.Drawing.Point(14, 10);
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Size = new System.Drawing.Size(42, 13);
            this.lblHeader.TabIndex = 0;
            this.lblHeader.Text = "Header";
            // 
            // lblValue
            // 
            this.lblValue.AutoSize = true;
            this.lblValue.Location = new System.Drawing.Point(219, 10);
            this.lblValue.Name = "lblValue";
            this.lblValue.Size = new System.Drawing.Size(0, 13);
            this.lblValue.TabIndex = 1;
            this.lblValue.Visible = false;
            // 
            // txtBoxValue
            // 
            this.txtBoxValue.Location = new System.Drawing.Point(219, 6);
            this.txtBoxValue.Name = "txtBoxValue";
            this.txtBoxValue.Size = new System.Drawing.Size(220, 21);
            this.txtBoxValue.TabIndex = 2;
            this.txtBoxValue.Visible = false;
            // 
            // cmbBoxValue
            // 
            this.cmbBoxValue.FormattingEnabled = true;
            this.cmbBoxValue.Location = new System.Drawing.Point(219, 6);
            this.cmbBoxValue.Name = "cmbBoxValue";
            this.cmbBoxValue.Size = new System.Drawing.Size(220, 21);
            this.cmbBoxValue.TabIndex = 3;
            this.cmbBoxValue.Visible = false;
            this.cmbBoxValue.SelectedIndexChanged += new System.EventHandler(this.cmbBoxValue_SelectedIndexChanged);
            // 
            // cmbBoxId
            // 
            this.cmbBoxId.FormattingEnabled = true;
            this.cmbBoxId.Location = new System.Drawing.Point(445, 6);
            this.cmbBoxId.Name = "cmbBoxId";
            this.cmbBoxId.Size = new System.Drawing.Size(18, 21);
            this.cmbBoxId.TabIndex = 4;
            this.cmbBoxId.Visible = false;
            // 
            // chBoxValue
            // 
            this.chBoxValue.AutoSize = true;
            this.chBoxValue.Location = new System.Drawing.Point(219, 9);
            this.chBoxValue.Name = "chBoxValue";
            this.chBoxValue.Size = new System.Drawing.Size(15, 14);
            this.chBoxValue.TabIndex = 5;
            this.chBoxValue.UseVisualStyleBackColor = true;
            this.chBoxValue.Visible = false;
            // 
            // btnLoadCombo
            // 
            this.btnLoadCombo.BackgroundImage = global::TFUITable.Properties.Resources.RepeatHS;
            this.btnLoadCombo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.btnLoadCombo.Location = new System.Drawing.Point(444, 5);
            this.btnLoadCombo.Name = "btnLoadCombo";
            this.btnLoadCombo.Size = new System.Drawing.Size(25, 23);
            this.btnLoadCombo.TabIndex = 6;
            this.btnLoadCombo.UseVisualStyleBackColor = true;
            this.btnLoadCombo.Visible = false;
            this.btnLoadCombo.Click += new System.EventHandler(this.btnLoadCombo_Click);
            // 
            // ucItem
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnLoadCombo);
            this.Controls.Add(this.chBoxValue);
            this.Controls.Add(this.cmbBoxId);
            this.Controls.Add(this.cmbBoxValue);
            this.Controls.Add(this.txtBoxValue);
            this.Controls.Add(this.lblValue);
            this.Controls.Add(this.lblHeader);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Name = "ucItem";
            this.Size = new System.Drawing.Size(481, 36);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
