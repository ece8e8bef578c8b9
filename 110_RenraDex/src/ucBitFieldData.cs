/*
 * Edits one field as a set of bit sub-fields. LoadItems builds a ucDataList, either for the
 * model's BitFieldList or for the conditional set named by a previous field's value, places it in
 * pnlMain and starts timer1. Each tick reads GetData and writes the value back into txtBoxValue as
 * hexadecimal. GetData packs the entries through CMsgPacket, but uses the typed text when there is
 * no list or any entry is empty. SetData unpacks a value into the list.
 */
using LanriLio;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using static LanriLio.CXmlStructure;

namespace RenraDex
{
    public partial class ucBitFieldData : UserControl
    {
        /// <summary>
        /// Raised after Size has been set to the list's size, so a listener can lay itself out
        /// again around this control.
        /// </summary>
        public delegate void delChangeSize();
        public event delChangeSize m_evtChangeSize;

        private DataModel m_dataModel = new DataModel();
        /// <summary>
        /// Definitions of the sub-fields on show, which GetData and SetData use to pack and unpack,
        /// so they have to match the list in m_ucBitFieldDataList.
        /// </summary>
        private List<DataModel> m_listBitFieldDataModel = new List<DataModel>();
        private ucDataList m_ucBitFieldDataList;

        public ucBitFieldData(DataModel dataModel, System.Drawing.Color foreColor)
        {
            InitializeComponent();

            m_dataModel = dataModel;

            lblHeader.Text = dataModel.Name + ":";
            this.lblHeader.ForeColor = foreColor;
        }

        public void LoadItems()
        {
            m_listBitFieldDataModel = m_dataModel.BitFieldList;
            m_ucBitFieldDataList = new ucDataList(m_dataModel.BitFieldList, -2, 0);
            m_ucBitFieldDataList.Location = new System.Drawing.Point(0, 20);
            // CreateControls comes before LoadControls, and the size is copied before
            // m_evtChangeSize is raised, so listeners see the final size.
            m_ucBitFieldDataList.CreateControls(System.Drawing.Color.Green);
            m_ucBitFieldDataList.LoadControls();
            this.Size = new System.Drawing.Size(m_ucBitFieldDataList.Width, m_ucBitFieldDataList.Height);
            m_evtChangeSize?.Invoke();
            pnlMain.Controls.Add(m_ucBitFieldDataList);
            timer1.Enabled = true;
        }

        public void LoadItems(CDataStructure previousData)
        {
            // Picks the conditional set whose Name equals the previous field's value name. With no
            // match no list is built, yet the timer still starts and GetData reads the text box
            // alone.
            ConditionalBitFeildModel dataModel = m_dataModel.ConditionalBitFieldList.FirstOrDefault(d => d.Name == previousData.m_strValueName);
            if (dataModel != null)
            {
                m_listBitFieldDataModel = dataModel.DataList;
                m_ucBitFieldDataList = new ucDataList(dataModel.DataList, -2, 0);
                m_ucBitFieldDataList.Location = new System.Drawing.Point(0, 20);
                m_ucBitFieldDataList.CreateControls(System.Drawing.Color.Green);
                m_ucBitFieldDataList.LoadControls();
                this.Size = new System.Drawing.Size(m_ucBitFieldDataList.Width, m_ucBitFieldDataList.Height);
                m_evtChangeSize?.Invoke();
                pnlMain.Controls.Add(m_ucBitFieldDataList);
            }
            timer1.Enabled = true;
        }

        public void ClearItems()
        {
            this.pnlMain.Controls.Clear();
            if (m_ucBitFieldDataList != null)
            {
                m_ucBitFieldDataList.Dispose();
                m_ucBitFieldDataList = null;
            }
            timer1.Enabled = false;
        }
        public CDataStructure GetData()
        {
            if (m_ucBitFieldDataList != null)
            {
                List<CDataStructure> listData = m_ucBitFieldDataList.GetDataList();
                // A single null entry is enough to give up packing and use the text box instead.
                for (int i = 0; i < listData.Count; i++)
                {
                    if (listData[i] == null)
                    {
                        if (txtBoxValue.Text.Length == 0)
                        {
                            return null;
                        }
                        else
                        {
                            if (txtBoxValue.Text.ToLower().StartsWith("0x"))
                            {
                                // Hex input becomes decimal text. For example "0x1F" is
                                // lower-cased to "0x1f", stripped to "1f" and parsed to 31, giving
                                // the value "31". Non-hex characters throw FormatException.
                                int nValue = int.Parse(txtBoxValue.Text.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);

                                return new CDataStructure(m_dataModel.Name, nValue.ToString(), "");
                            }
                            else
                            {
                                return new CDataStructure(m_dataModel.Name, txtBoxValue.Text, "");
                            }
                        }
                    }
                }

                // Every entry is filled, so the definitions and entries are combined into one
                // number, returned as decimal text together with the entry list.
                string strValue = CMsgPacket.ConvertListBitFeildDataToByte(m_listBitFieldDataModel, listData).ToString();
                return new CDataStructure(m_dataModel.Name, strValue, "", listData);
            }
            else
            {
                // Without a list, as when no conditional set matched, the text box is the only
                // source: empty text gives null, "0x" text is parsed as hex and anything else is
                // passed through as typed.
                if (txtBoxValue.Text.Length == 0)
                {
                    return null;
                }
                else
                {
                    if (txtBoxValue.Text.ToLower().StartsWith("0x"))
                    {
                        int nValue = int.Parse(txtBoxValue.Text.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);

                        return new CDataStructure(m_dataModel.Name, nValue.ToString(), "");
                    }
                    else
                    {
                        return new CDataStructure(m_dataModel.Name, txtBoxValue.Text, "");
                    }
                }
            }
        }
        public void SetData(CDataStructure data)
        {
            // m_strValue must be decimal text in 0–255 for Convert.ToByte, and a list must already
            // be loaded to receive the unpacked entries.
            List<CDataStructure> listStrTuple = CMsgPacket.ConvertByteToListBitFieldData(m_listBitFieldDataModel, Convert.ToByte(data.m_strValue));
            m_ucBitFieldDataList.SetListData(listStrTuple);
        }
        private void timer1_Tick(object sender, EventArgs e)
        {
            try
            {
                CDataStructure data = this.GetData();
                if (data != null)
                {
                    // Runs once a second. A value of "31" is shown as "0x1F", so decimal text
                    // typed into the box, such as "25", is rewritten as "0x19".
                    txtBoxValue.Text = "0x" + Convert.ToInt32(data.m_strValue).ToString("X");
                }
            }
            catch (FormatException)
            {
                // Incomplete or non-numeric text is left as typed until it parses.
            }
        }
    }
}
