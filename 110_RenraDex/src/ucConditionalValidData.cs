/*
 * Lets the user pick or type one field's value in a combo box. LoadItems lists the model's
 * ValidDataList names, appends the names from the conditional set chosen by the previous field's
 * value name, and preselects the default, which TextChanged marks with lblDef. GetData turns the
 * chosen name back into its value, trying the base list first and then that conditional set, and
 * passes unknown text through as the value itself. KeyDown filters typed keys by the model's
 * DataType, and a change of selection is relayed through m_eventChangeIndex.
 */
using LanriLio;
using System;
using System.Windows.Forms;
using System.Linq;
using static LanriLio.CXmlStructure;

namespace RenraDex
{
    public partial class ucConditionalValidData : UserControl
    {
        /// <summary>
        /// Raised with no arguments on each SelectedIndexChanged of the combo box.
        /// </summary>
        public delegate void delChangeIndex();
        public event delChangeIndex m_eventChangeIndex;

        DataModel m_dataModel = new DataModel();
        /// <summary>
        /// Kept by LoadItems so that GetData can find the same conditional set later. It stays null
        /// until LoadItems runs.
        /// </summary>
        CDataStructure m_PreviousData;

        public ucConditionalValidData(DataModel dataModel, System.Drawing.Color foreColor)
        {
            InitializeComponent();

            m_dataModel = dataModel;

            lblHeader.Text = dataModel.Name;
            this.lblHeader.ForeColor = foreColor;
        }

        public void LoadItems(CDataStructure previousData)
        {
            this.cmbBoxValueName.Items.Clear();
            for (int i = 0; i < m_dataModel.ValidDataList.Count; i++)
            {
                cmbBoxValueName.Items.Add(m_dataModel.ValidDataList[i].Name);
            }

            m_PreviousData = previousData;
            // Conditional names are appended after the base names. A name present in both lists
            // appears twice, and GetData then resolves it from the base list.
            ConditionalValidDataModel condDataModel = m_dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
            if (condDataModel != null)
            {
                for (int i = 0; i < condDataModel.ValidDataList.Count; i++)
                {
                    cmbBoxValueName.Items.Add(condDataModel.ValidDataList[i].Name);
                }
            }

            // Setting Text raises TextChanged, so lblDef reflects the default at once. When there
            // is no resolvable default, the box is left empty.
            cmbBoxValueName.Text = this.GetDefaultValue();
        }
        public void ClearItems()
        {
            this.cmbBoxValueName.Items.Clear();
        }
        public CDataStructure GetData()
        {
            if (this.cmbBoxValueName.Text.Length == 0)
            {
                return null;
            }
            else
            {
                // The base list wins over the conditional set. For example, with an entry of Name
                // "On" and Value "1", the text "On" gives value "1" and name "On", while a typed
                // "0x05" matches nothing and comes back as value "0x05" with an empty name.
                ValidDataModel dataModel = m_dataModel.ValidDataList.FirstOrDefault(d => d.Name == cmbBoxValueName.Text);
                if (dataModel != null)
                {
                    return new CDataStructure(m_dataModel.Name, dataModel.Value, dataModel.Name);
                }
                else
                {
                    if (m_PreviousData != null)
                    {
                        ConditionalValidDataModel condDataModel = m_dataModel.ConditionalValidDataList.FirstOrDefault(d => d.Name == m_PreviousData.m_strValueName);
                        if (condDataModel != null)
                        {
                            ValidDataModel dataModel1 = condDataModel.ValidDataList.FirstOrDefault(d => d.Name == cmbBoxValueName.Text);
                            if (dataModel1 != null)
                            {
                                return new CDataStructure(m_dataModel.Name, dataModel1.Value, dataModel1.Name);
                            }
                            else
                            {
                                return new CDataStructure(m_dataModel.Name, cmbBoxValueName.Text, "");
                            }
                        }
                        else
                        {
                            return new CDataStructure(m_dataModel.Name, cmbBoxValueName.Text, "");
                        }
                    }
                    else
                    {
                        return new CDataStructure(m_dataModel.Name, cmbBoxValueName.Text, "");
                    }
                }
            }

        }
        /// <summary>
        /// Shows the value name, not the value. Data with an empty name leaves the box blank, so
        /// GetData then returns null.
        /// </summary>
        public void SetData(CDataStructure data)
        {
            cmbBoxValueName.Text = data.m_strValueName; 
        }
        private void cmbBoxValueName_SelectedIndexChanged(object sender, EventArgs e)
        {
            m_eventChangeIndex?.Invoke();
        }
        private void cmbBoxValueName_TextChanged(object sender, EventArgs e)
        {
            lblDef.Visible = this.IsDefaultValue(cmbBoxValueName.Text);
        }

        /// <summary>
        /// DefaultValue is resolved first against entry values and only then against entry names,
        /// and only in the base list. For example, DefaultValue "2" with an entry of Name "Fast"
        /// and Value "2" marks "Fast", and a DefaultValue that matches no entry marks nothing.
        /// </summary>
        private bool IsDefaultValue(string strValue)
        {
            if (m_dataModel.DefaultValue != null && m_dataModel.DefaultValue.Length > 0)
            {
                ValidDataModel validDataModel = m_dataModel.ValidDataList.FirstOrDefault(d => d.Value == m_dataModel.DefaultValue);
                if (validDataModel != null)
                {
                    if (strValue == validDataModel.Name)
                    {
                        return true;
                    }
                }
                else
                {
                    ValidDataModel validDataModel1 = m_dataModel.ValidDataList.FirstOrDefault(d => d.Name == m_dataModel.DefaultValue);
                    if (validDataModel1 != null)
                    {
                        if (strValue == validDataModel1.Name)
                        {
                            return true;
                        }
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Uses the same resolution as IsDefaultValue and returns the entry's name for display.
        /// </summary>
        private string GetDefaultValue()
        {
            if (m_dataModel.DefaultValue != null && m_dataModel.DefaultValue.Length > 0)
            {
                ValidDataModel validDataModel = m_dataModel.ValidDataList.FirstOrDefault(d => d.Value == m_dataModel.DefaultValue);
                if (validDataModel != null)
                {
                    return validDataModel.Name;
                }
                else
                {
                    ValidDataModel validDataModel1 = m_dataModel.ValidDataList.FirstOrDefault(d => d.Name == m_dataModel.DefaultValue);
                    if (validDataModel1 != null)
                    {
                        return validDataModel1.Name;
                    }
                }
            }

            // With an empty or unresolvable default, the box starts blank and GetData returns null
            // until a value is chosen.
            return "";
        }

        /// <summary>
        /// Key rules depend on DataType name, case-insensitively. CHAR accepts any key. HEXBYTE to
        /// HEXBYTE8 accept digits, A–F and one x. Other types accept digits only. Backspace, Delete
        /// and the arrow keys pass for every type. Any rejected key clears the whole text and
        /// shows a message.
        /// </summary>
        private void cmbBoxValueName_KeyDown(object sender, KeyEventArgs e)
        {
            // Digits are checked on KeyCode, so they pass with Shift held. X and A–F are checked
            // on KeyData, which carries modifier flags, so Shift+A or Ctrl+X fall through to the
            // rejecting branch.
            if (m_dataModel.DataType.Name.ToUpper() == "CHAR"
                || e.KeyCode == Keys.Back || e.KeyCode == Keys.Delete || (e.KeyCode >= Keys.Left && e.KeyCode <= Keys.Down))
            {
            }
            else if (m_dataModel.DataType.Name.ToUpper() == "HEXBYTE" 
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE2"
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE3"
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE4"
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE5"
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE6"
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE7"
                || m_dataModel.DataType.Name.ToUpper() == "HEXBYTE8")
            {
                // An X is refused only once the text already begins with "0x". For example, in
                // "0x1" a second X clears the box, but in "12" it is accepted.
                if (e.KeyData == Keys.X)
                {
                    if (cmbBoxValueName.Text.ToLower().StartsWith("0x") && cmbBoxValueName.Text.Length >= 2)
                    {
                        cmbBoxValueName.Text = "";
                        e.SuppressKeyPress = true;
                        MessageBox.Show("wrong format");
                    }
                }
                else if ((e.KeyCode >= Keys.NumPad0 && e.KeyCode <= Keys.NumPad9) 
                    || (e.KeyCode >= Keys.D0 && e.KeyCode <= Keys.D9) 
                    || (e.KeyData >= Keys.A && e.KeyData <= Keys.F && e.KeyCode != Keys.Back))
                {
                }
                else
                {
                    cmbBoxValueName.Text = "";
                    e.SuppressKeyPress = true;
                    MessageBox.Show("wrong format");
                }
            }
            else if ((e.KeyCode >= Keys.NumPad0 && e.KeyCode <= Keys.NumPad9) || (e.KeyCode >= Keys.D0 && e.KeyCode <= Keys.D9) )
            {
            }
            else
            {
                // A rejection wipes everything typed so far, not only the refused key, and the key
                // itself is suppressed.
                cmbBoxValueName.Text = "";
                e.SuppressKeyPress = true;
                MessageBox.Show("wrong format");
            }
        }
    }
}
