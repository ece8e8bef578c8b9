/*
 * Shows a read-only, top-most grid of live LED states for the subjects chosen from the first group
 * of the XML document, and refreshes it as packets arrive. Column 0 holds the subject name, and
 * each data item after it takes a triple of columns: LED image, name and a hidden value. Item n
 * therefore lives at cells 3n+1 to 3n+3. Triples are only ever appended, never removed. UpdateRow
 * matches a packet to a row by subject name, grows the columns if needed and picks each LED image
 * from range, exact or "Others" rules. A one-second timer closes the form after about five
 * minutes; closing by button or timer raises the status event with false, and StartTaskManager
 * raises it with true.
 */
using BRIREVEL;
using LanriLio;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static LanriLio.CXmlStructure;

namespace RenraDex
{
    public partial class frmTaskManager : Form
    {
        /// <summary>
        /// Raised with true by StartTaskManager and with false just before the form closes, whether
        /// the button or the timer closes it; it is a no-op when nothing is subscribed.
        /// </summary>
        public event m_delTaskManagerStatus m_evtTaskManagerStatus;
        public delegate void m_delTaskManagerStatus(bool bStatus);

        /// <summary>
        /// Source of the subjects for the rows; only GroupList[0] is ever read.
        /// </summary>
        private SubjectXmlDoc m_XmlGroupSubjects;
        string m_strIndexName;
        string m_strDynamicCaption;
        /// <summary>
        /// Stays false until the constructor has added all rows, so UpdateRow ignores packets that
        /// arrive while the grid is still being built.
        /// </summary>
        bool bReady = false;

        public frmTaskManager(SubjectXmlDoc xmlGroups,string strIndexName,string strDynamicCaption)
        {
            InitializeComponent();
            m_XmlGroupSubjects = xmlGroups;
            m_strIndexName = strIndexName;
            m_strDynamicCaption = strDynamicCaption;
            this.Text = m_strDynamicCaption + " Task Manager";
            // Only the first group is scanned. A subject gets a row when its Index.Name equals the
            // given index name and its non-question function list has an entry named exactly
            // "TaskManager"; every such match gets its own row, in list order.
            for (int j = 0; j < m_XmlGroupSubjects.GroupList[0].SubjectList.Count; j++)
            {
                if (m_XmlGroupSubjects.GroupList[0].SubjectList[j].Index.Name == m_strIndexName)
                {
                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[j].ClientReceiveNonQuestionFunctionsList.Count>0)
                    {
                        FunctionsModel m_currentFunction = m_XmlGroupSubjects.GroupList[0].SubjectList[j].ClientReceiveNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "TaskManager");
                        if (m_currentFunction != null)
                        {
                            AddRow(m_XmlGroupSubjects.GroupList[0].SubjectList[j]);
                        }
                    }                   
                }
            }

            bReady = true;
        }

        private const int c_ColName = 0;
        private const int c_ColGauge = 1;
        private const int c_ColLed = 2;

        private delegate void AddColumnToGridViewCallback(int i, bool bBitFeild);

        /// <summary>
        /// Appends one triple for item i: "led"+i (a 20-pixel image column whose null shows as no
        /// image), "data"+i and the hidden "value"+i. The names matter because the show-value
        /// checkbox finds the value columns by the substring "value".
        /// </summary>
        private void AddColumnToGridView(int i,bool bBitFeild)
        {
            // Column changes must run on the thread that owns the grid, so a call from another
            // thread is sent there with a blocking Invoke and re-enters this method.
            if (dgvTaskManager.InvokeRequired)
            {
                AddColumnToGridViewCallback d = new AddColumnToGridViewCallback(AddColumnToGridView);
                Invoke(d, new object[] { i, bBitFeild });
            }
            else
            {
                try
                {
                    DataGridViewImageColumn imgCol = new DataGridViewImageColumn();
                    imgCol.Width = 20;
                    imgCol.Name = "led" + i.ToString();
                    imgCol.DefaultCellStyle.NullValue = null;
                    dgvTaskManager.Columns.Add(imgCol);

                    DataGridViewTextBoxColumn col1 = new DataGridViewTextBoxColumn();
                    if (bBitFeild) col1.Width = 50; else col1.Width = 50;
                    col1.Name = "data" + i.ToString();
                    dgvTaskManager.Columns.Add(col1);

                    DataGridViewTextBoxColumn col2 = new DataGridViewTextBoxColumn();
                    col2.Width = 50;
                    col2.Visible = false;
                    col2.Name = "value" + i.ToString();
                    dgvTaskManager.Columns.Add(col2);
                }
                catch (Exception) { }
            }
        }      

        /// <summary>
        /// Maps a raw value to the Name of the first ValidData entry whose Value matches it
        /// exactly; with no list or no match, the raw string comes back unchanged.
        /// </summary>
        string GetValue(DataModel dataModel, string strValue)
        {
            if (dataModel.ValidDataList.Count != 0)
            {
                ValidDataModel currentValidData = dataModel.ValidDataList.FirstOrDefault(d => d.Value == strValue);
                if (currentValidData != null)
                {
                    return currentValidData.Name;
                }
            }

            return strValue;
        }
        
        /// <summary>
        /// Counters for the auto-close timer: total ticks, plus minutes and seconds for the label.
        /// </summary>
        private int m_iSecondCount = 0;
        private int m_iM = 0;
        private int m_iS = 0;

        /// <summary>
        /// Makes sure triples exist for items 0 to iDataCount-1. Columns.Count-1 is the number of
        /// triple columns already present, so triple i is added only when fewer than (i+1)*3 exist.
        /// Example: with only the name column, Count-1 = 0 &lt; 3 adds triple 0 (Count becomes 4);
        /// then 3 &lt; 6 adds triple 1. Existing triples are never removed, so a smaller count does
        /// nothing.
        /// </summary>
        private void CheckAndCreateColumn(int iDataCount,bool bBitFeild)
        {
            for (int i = 0; i < iDataCount; i++)
            {
                // Because i rises by one and each add makes three columns, triples are created in
                // order and the "led"/"data"/"value" suffix matches each triple's position.
                if ((dgvTaskManager.Columns.Count - 1) < ((i + 1) * 3))
                {
                    AddColumnToGridView(i, bBitFeild);
                }
            }
        }

        private void AddRow(SubjectModel subject)
        {
            try
            {
                // count is one past the highest DataList index that has any LED, so items without
                // LEDs before it still reserve their triple; this keeps item j at cells
                // 3j+1..3j+3.
                int count = 0;
                for (int i = 0; i < subject.DataList.Count; i++)
                {
                    if (subject.DataList[i].SW_LEDList.Count > 0)
                        count = i + 1;
                }

                CheckAndCreateColumn(count, false);

                dgvTaskManager.Rows.Add();

                dgvTaskManager.Rows[dgvTaskManager.Rows.Count - 1].Cells[0].Value = subject.Name;

                for (int j = 0; j < subject.DataList.Count; j++)
                {
                    if (subject.DataList[j].SW_LEDList.Count > 0)
                    {
                        // Before any packet, each LED item starts with the "Null" image, its name,
                        // and its trimmed default value, or "-" when the default is null or empty.
                        dgvTaskManager.Rows[dgvTaskManager.Rows.Count - 1].Cells[(j * 3) + 1].Value = FindImage("Null");
                        dgvTaskManager.Rows[dgvTaskManager.Rows.Count - 1].Cells[(j * 3) + 2].Value = subject.DataList[j].Name;
                        dgvTaskManager.Rows[dgvTaskManager.Rows.Count - 1].Cells[(j * 3) + 3].Value = (subject.DataList[j].DefaultValue != null && subject.DataList[j].DefaultValue.Length > 0) ? subject.DataList[j].DefaultValue.Trim() : "-";
                    }
                }
            }
            catch
            {

            }
        }
        
        /// <summary>
        /// Turns a color name into an image from imageList1 by fixed index; the match is
        /// case-sensitive, and "Null", an unknown name or any failure yields image 0.
        /// </summary>
        private Image FindImage(string strColorName)
        {
            try
            {
                switch (strColorName)
                {
                    case "Null":
                        return imageList1.Images[0];
                    case "Gray":
                        return imageList1.Images[1];
                    case "Blue":
                        return imageList1.Images[2];
                    case "Green":
                        return imageList1.Images[3];
                    case "Red":
                        return imageList1.Images[4];
                    case "Orange":
                        return imageList1.Images[5];
                    case "Yellow":
                        return imageList1.Images[6];
                }
            }
            catch { }

            return imageList1.Images[0];
        }

        /// <summary>
        /// Walks the LED rules in order and returns the image of the first rule that matches, so
        /// rule order decides overlaps. A rule value is either a range "a-b", checked inclusively,
        /// a single number, or "Others", which matches anything. Numbers with "0x" are read as
        /// hexadecimal, all others as decimal. A value that does not parse throws, and the catch
        /// then returns the Null image for the whole lookup, not only for that rule.
        /// </summary>
        private Image GetLedImage(List<SW_LEDModel> swLedList,int iPacketValue)
        {
            try
            {
                for (int i = 0; i < swLedList.Count; i++)
                {
                    string strColorName = swLedList[i].Name;

                    string strValue = swLedList[i].Value;

                    if (strValue == null)
                        continue;

                    // Range example: "0x10-0x1F" gives value1 = 16 and value2 = 31, so packet
                    // values 16 through 31 pick this rule's color.
                    if (strValue.Contains("-"))
                    {
                        string[] strData = strValue.Split('-');
                        int value1 = 0, value2 = 0;
                        if (strData[0].ToLower().Contains("0x"))
                        {
                            value1 = Convert.ToInt32(strData[0].ToLower().Replace("0x", ""), 16);
                        }
                        else
                        {
                            value1 = Convert.ToInt32(strData[0]);
                        }

                        if (strData[1].ToLower().Contains("0x"))
                        {
                            value2 = Convert.ToInt32(strData[1].ToLower().Replace("0x", ""), 16);
                        }
                        else
                        {
                            value2 = Convert.ToInt32(strData[1]);
                        }


                        if (iPacketValue >= value1 && iPacketValue <= value2)
                        {
                            return FindImage(strColorName);
                        }
                    }
                    else if (strValue != "Others")
                    {
                        int value = 0;
                        if (strValue.ToLower().Contains("0x"))
                        {
                            value = Convert.ToInt32(strValue.ToLower().Replace("0x", ""), 16);
                        }
                        else
                        {
                            value = Convert.ToInt32(strValue);
                        }

                        if (value == iPacketValue)
                        {
                            return FindImage(strColorName);
                        }

                    }
                    else if (strValue == "Others")
                    {
                        return FindImage(strColorName);
                    }
                }
            }
            catch { }

            return FindImage("Null");
        }

        /// <summary>
        /// Refreshes the first row whose subject name matches the packet's subject. Any exception,
        /// including one from a null name cell or a value that does not parse, is swallowed, and
        /// the rest of the update is skipped.
        /// </summary>
        public void UpdateRow(CMsgPacket packet)
        {
            try
            {
                if (bReady)
                {
                    for (int i = 0; i < dgvTaskManager.Rows.Count; i++)
                    {
                        if (dgvTaskManager.Rows[i].Cells[0].Value.ToString() == packet.m_Subject.Name)
                        {
                            int iDataCount = 0;
                            // j walks the packet's data entries while k walks the subject's data
                            // models. k advances only past a model that is not IsVariable, so a
                            // variable model is matched against each following packet entry.
                            for (int j = 0, k = 0; j < packet.m_listData.Count && k < packet.m_Subject.DataList.Count; j++)
                            {
                                // Plain entries count when their model has LEDs. For bitfield
                                // entries, each field counts only if GetListSW_Led finds LEDs for
                                // it, using the packet entry just before this one.
                                if (packet.m_listData[j].m_listBitField.Count == 0)
                                {
                                    if (packet.m_Subject.DataList[k].SW_LEDList.Count>0)
                                        iDataCount++;
                                }                           
                                else
                                {
                                    for (int l = 0; l < packet.m_listData[j].m_listBitField.Count; l++)
                                    {
                                        List<SW_LEDModel> m_lstSW_Led = GetListSW_Led(packet.m_listData[j - 1], packet.m_Subject.DataList[k], packet.m_listData[j].m_listBitField[l]);
                                        if (m_lstSW_Led.Count > 0)
                                        {
                                            iDataCount++;
                                        }
                                    }
                                }

                                if (!packet.m_Subject.DataList[k].IsVariable)
                                {
                                    k++;
                                }
                            }
                            
                            // Grows the grid to iDataCount triples before any cells are written in
                            // the second pass.
                            CheckAndCreateColumn(iDataCount, true);

                            // Second pass with the same j/k walk. Here the cell position comes
                            // from the packet index j, plus l for bitfields, and not from the
                            // count of the first pass, so each triple's position follows the
                            // packet layout.
                            for (int j = 0, k = 0; j < packet.m_listData.Count && k < packet.m_Subject.DataList.Count; j++)
                            {
                                if (packet.m_listData[j].m_listBitField.Count == 0)
                                {
                                    if (packet.m_Subject.DataList[k].SW_LEDList.Count > 0)
                                    {
                                        // Values starting with "0x" go through
                                        // CGeneral.ConvertToInt; others are parsed as decimal. The
                                        // value cell shows the value name when one is present,
                                        // otherwise the trimmed raw value.
                                        dgvTaskManager.Rows[i].Cells[(j * 3) + 1].Value = GetLedImage(packet.m_Subject.DataList[k].SW_LEDList, packet.m_listData[j].m_strValue.ToLower().StartsWith("0x") ? CGeneral.ConvertToInt(packet.m_listData[j].m_strValue) : Convert.ToInt32(packet.m_listData[j].m_strValue));
                                        dgvTaskManager.Rows[i].Cells[(j * 3) + 2].Value = packet.m_listData[j].m_strName;
                                        dgvTaskManager.Rows[i].Cells[(j * 3) + 3].Value = (packet.m_listData[j].m_strValueName.Length == 0) ? packet.m_listData[j].m_strValue.Trim() : packet.m_listData[j].m_strValueName.Trim();

                                    }
                                }
                                else
                                {
                                    for (int l = 0; l < packet.m_listData[j].m_listBitField.Count; l++)
                                    {
                                        List<SW_LEDModel> m_lstSW_Led = GetListSW_Led(packet.m_listData[j - 1], packet.m_Subject.DataList[k], packet.m_listData[j].m_listBitField[l]);
                                        if (m_lstSW_Led.Count > 0)
                                        {
                                            // Bitfield l of entry j uses the triple l places after
                                            // the entry's own, at cells 3j+1+3l through 3j+3+3l.
                                            dgvTaskManager.Rows[i].Cells[(j * 3) + 1 + (l * 3)].Value = GetLedImage(m_lstSW_Led, packet.m_listData[j].m_listBitField[l].m_strValue.ToLower().StartsWith("0x") ? CGeneral.ConvertToInt(packet.m_listData[j].m_listBitField[l].m_strValue) : Convert.ToInt32(packet.m_listData[j].m_listBitField[l].m_strValue));
                                            dgvTaskManager.Rows[i].Cells[(j * 3) + 2 + (l * 3)].Value = packet.m_listData[j].m_listBitField[l].m_strName;
                                            dgvTaskManager.Rows[i].Cells[(j * 3) + 3 + (l * 3)].Value = (packet.m_listData[j].m_listBitField[l].m_strValueName.Length == 0) ? packet.m_listData[j].m_listBitField[l].m_strValue.Trim() : packet.m_listData[j].m_listBitField[l].m_strValueName.Trim();
                                        }
                                    }
                                }

                                if (!packet.m_Subject.DataList[k].IsVariable)
                                {
                                    k++;
                                }
                            }

                            // Only the first row with this subject name is updated.
                            break;
                        }
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// A bitfield's LED rules depend on the value name of the preceding data entry. That name
        /// selects a conditional bitfield of the model, and the field's name then selects a data
        /// model inside it. If either lookup misses, an empty list comes back, which callers treat
        /// as "no LED for this field".
        /// </summary>
        List<SW_LEDModel> GetListSW_Led(CDataStructure previousData, DataModel currentDataModel, CDataStructure currentBitFeildData)
        {
            ConditionalBitFeildModel currentConditionalBitFeild = currentDataModel.ConditionalBitFieldList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
            if (currentConditionalBitFeild != null)
            {
                DataModel currentConditionalBitFeildData = currentConditionalBitFeild.DataList.FirstOrDefault(d => d.Name == currentBitFeildData.m_strName);
                if (currentConditionalBitFeildData != null)
                {
                    return currentConditionalBitFeildData.SW_LEDList;
                }
            }

            return new List<SW_LEDModel>();
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            m_evtTaskManagerStatus?.Invoke(false);
            this.Close();
        }

        /// <summary>
        /// Only raises the status event with true; the form itself is not shown or changed here.
        /// </summary>
        public void StartTaskManager()
        {
            m_evtTaskManagerStatus?.Invoke(true);
        }


        private void chBoxShowValueColumn_CheckedChanged(object sender, EventArgs e)
        {
            // Checked maximizes the window and pins the minimum and maximum size to the maximized
            // size. Unchecked returns to normal, clears both limits (0,0 means no limit) and
            // resets the size to 710x560.
            if (chBoxShowValueColumn.Checked)
            {
                this.WindowState = FormWindowState.Maximized;
                this.MinimumSize = this.Size;
                this.MaximumSize = this.Size;
            }
            else
            {
                this.WindowState = FormWindowState.Normal;
                this.MinimumSize = new Size(0, 0);
                this.MaximumSize = new Size(0, 0);
                this.Size = new Size(710, 560);
            }

            // Shows or hides every column whose name contains "value". This applies only to
            // columns that exist now, and triples added later start with their value column
            // hidden.
            for (int i = 0; i < dgvTaskManager.Columns.Count; i++)
            {
                if (dgvTaskManager.Columns[i].Name.Contains("value"))
                {
                    dgvTaskManager.Columns[i].Visible = chBoxShowValueColumn.Checked;
                }
            }
        }

        private void timerCloseForm_Tick(object sender, EventArgs e)
        {
            // The label shows the counters before this tick's increment, so it trails the elapsed
            // time by one tick and reads minutes:seconds.
            lblTime.Text = m_iM.ToString("00") + ":" + m_iS.ToString("00");

            // m_iSecondCount goes up once per tick from 0, so the test first passes on the 302nd
            // tick (count 301), about five minutes at the designer's 1000 ms interval; the label
            // then reads 05:01.
            if (m_iSecondCount > 300)
            {
                m_evtTaskManagerStatus?.Invoke(false);
                this.Close();
            }
            else
            {
                m_iSecondCount++;
                m_iS++;
            }
            // Seconds roll into minutes at 60, so the label stays in minutes:seconds form.
            if (m_iS == 60)
            {
                m_iS = 0;
                m_iM++;
            }
        }
        
    }
}
