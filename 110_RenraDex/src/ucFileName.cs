/*
 * Edits one model value as a single-line text box with a browse button for FILENAME models, or as
 * a taller multi-line box without the button for STRING models. The box starts with the model's
 * default, shown as a choice name when a choice has that value, and GetData maps a choice name
 * back to its value. A red "(def)" marker appears while the text equals the default.
 */
using LanriLio;
using static LanriLio.CXmlStructure;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace RenraDex
{
    public partial class ucFileName : UserControl
    {
        DataModel m_dataModel = new DataModel();
        public ucFileName(DataModel dataModel, Color foreColor)
        {
            InitializeComponent();
            btnBrows.Visible = (dataModel.DataType.Name.ToUpper() == "FILENAME");
            if (dataModel.DataType.Name.ToUpper() == "STRING")
            {
                txtBoxBrows.Multiline = true;
                txtBoxBrows.Size = new Size(txtBoxBrows.Width, 60);
                this.Size = new Size(this.Width, 80);
            }
            m_dataModel = dataModel;
            lblHeader.Text = dataModel.Name;
            lblHeader.ForeColor = foreColor;
            if (dataModel.DefaultValue != null && dataModel.DefaultValue.Length > 0)
            {
                string strName = dataModel.DefaultValue;
                if (dataModel.ValidDataList.Count == 0)
                {
                    txtBoxBrows.Text = dataModel.DefaultValue;
                }
                else
                {
                    // If several choices share the default value, the first one's name is shown.
                    ValidDataModel vdm = dataModel.ValidDataList.FirstOrDefault(d => d.Value == dataModel.DefaultValue);
                    if (vdm != null)
                    {
                        txtBoxBrows.Text = vdm.Name;
                    }
                    else
                    {
                        txtBoxBrows.Text = dataModel.DefaultValue;
                    }
                }
            }
        }

        private void ucFileName_Load(object sender, EventArgs e)
        {
            // The dialog opens in the dxs folder under the path CGeneral.GetTarget returns,
            // appended without adding a separator.
            openFileDialog1.InitialDirectory = CGeneral.GetTarget() + @"dxs\";
        }

        private void btnBrows_Click(object sender, EventArgs e)
        {
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // Cancel or an empty file name leaves the current text unchanged.
                if (openFileDialog1.FileName.Length > 0)
                {
                    txtBoxBrows.Text = openFileDialog1.FileName;
                }
            }
        }

        public CDataStructure GetData()
        {
            // The box text is returned under the model's name; a choice name is returned as its value.
            ValidDataModel vdm = m_dataModel.ValidDataList.FirstOrDefault(d => d.Name == txtBoxBrows.Text);
            return new CDataStructure(m_dataModel.Name, vdm != null ? vdm.Value : txtBoxBrows.Text, "", null);
        }

        public void SetData(CDataStructure data)
        {
            // The value is shown as is, not translated to a choice name; GetData maps it back only
            // if it equals some choice name.
            txtBoxBrows.Text = data.m_strValue;
        }

        private void txtBoxBrows_TextChanged(object sender, EventArgs e)
        {
            if (m_dataModel.DefaultValue != null && m_dataModel.DefaultValue.Length > 0)
            {
                // Compared against the raw default value, exactly and case-sensitively.
                if (txtBoxBrows.Text == m_dataModel.DefaultValue)
                    lblDef.Visible = true;
                else
                    lblDef.Visible = false;
            }
            else
                lblDef.Visible = false;
        }
    }
}
