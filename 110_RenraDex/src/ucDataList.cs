/*
 * Builds a vertical stack of editor collections from a list of data models, one collection per
 * model, chosen by the model's type name and lists, and converts between those editors and flat
 * lists of CDataStructure entries. CreateControls must run first: it fills m_listControl in model
 * order, and LoadControls, GetDataList and SetListData all walk that list. Every collection's
 * size-change event re-runs LoadControls, so a collection that grows pushes the ones below it
 * down. Conditional collections are linked to the preceding collection through clsComboManager, so
 * a selection change there reloads their choices.
 */
using LanriLio;
using static LanriLio.CXmlStructure;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace RenraDex
{
    public partial class ucDataList : UserControl
    {
        /// <summary>
        /// Created collections in model order; a bit-field model with neither list gets no entry,
        /// so indexes here can fall behind m_listDataModel.
        /// </summary>
        List<Control> m_listControl = new List<Control>();
        List<DataModel> m_listDataModel = new List<DataModel>();
        /// <summary>
        /// Origin of the first collection in LoadControls; later ones stack directly below it.
        /// </summary>
        int m_iX = 0;
        int m_iY = 0;
        public ucDataList(List<DataModel> listDataModel,int iX,int iY)
        {
            InitializeComponent();
            // The caller's list is kept by reference, not copied, so changes made to it before
            // CreateControls affect which collections are built.
            m_listDataModel = listDataModel;
            m_iX = iX;
            m_iY = iY;
        }

        private void ucDataList_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Returns the last inner control of a known collection type, used as the source that
        /// drives a following conditional collection; any other control type yields null, and
        /// clsComboManager then subscribes to nothing.
        /// </summary>
        Control GetPreviousData(Control c)
        {
            if (c is ucNormalDataCollection)
            {
                return ((ucNormalDataCollection)c).GetLastControl();
            }
            else if (c is ucFileNameCollection)
            {
                return ((ucFileNameCollection)c).GetLastControl();
            }
            else if (c is ucValidDataCollection)
            {
                return ((ucValidDataCollection)c).GetLastControl();
            }
            else if (c is ucConditionalValidDataCollection)
            {
                return ((ucConditionalValidDataCollection)c).GetLastControl();
            }
            else if (c is ucBitFieldDataCollection)
            {
                return ((ucBitFieldDataCollection)c).GetLastControl();
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Builds one collection per model, in order, adding each to both m_listControl and
        /// Controls. Type names compare case-insensitively, so "filename" and "String" both pick
        /// the file-name editor. Nothing is positioned here; positions are set only when
        /// LoadControls runs. Calling this twice appends a second set.
        /// </summary>
        public void CreateControls(Color foreColor)
        {
            foreach (DataModel dm in m_listDataModel)
            {
                if (dm.DataType.Name.ToUpper() == "FILENAME" || dm.DataType.Name.ToUpper() == "STRING")
                {
                    ucFileNameCollection filenameData = new ucFileNameCollection(dm, foreColor);
                    filenameData.m_evtChangeSize += FileNameData_m_evtChangeSize;
                    this.m_listControl.Add(filenameData);
                    this.Controls.Add(filenameData);

                }
                else if (dm.DataType.Name.ToUpper() == "BITFIELD_8")
                {
                    // A conditional bit field is checked before a plain one; a BITFIELD_8 model
                    // with both lists empty creates nothing, and SetListData skips it the same way
                    // so indexes stay aligned.
                    if (dm.ConditionalBitFieldList.Count > 0)
                    {
                        ucBitFieldDataCollection bitfieldData = new ucBitFieldDataCollection(dm, foreColor);
                        bitfieldData.m_evtChangeSize += BitFieldData_m_evtChangeSize;
                        this.m_listControl.Add(bitfieldData);
                        this.Controls.Add(bitfieldData);
                        // The new control is already last, so Count - 2 is the preceding
                        // collection, and its last control drives this one. A conditional entry
                        // with no entry before it gets no source. The manager is not stored; the
                        // source's event subscription keeps it reachable.
                        clsComboManager csm = new clsComboManager(m_listControl.Count > 1 ? GetPreviousData(m_listControl[m_listControl.Count - 2]) : null, bitfieldData.GetLastControl());
                    }
                    else if (dm.BitFieldList.Count > 0)
                    {
                        ucBitFieldDataCollection bitfieldData = new ucBitFieldDataCollection(dm, foreColor);
                        bitfieldData.m_evtChangeSize += BitFieldData_m_evtChangeSize;
                        this.m_listControl.Add(bitfieldData);
                        this.Controls.Add(bitfieldData);
                    }
                }
                else
                {
                    // Plain choices are used only when there are no conditional choices; any
                    // conditional choice makes the next branch win even if ValidDataList is also
                    // filled. With neither list, the model gets a free-form editor.
                    if (dm.ValidDataList.Count != 0 && dm.ConditionalValidDataList.Count == 0)
                    {
                        ucValidDataCollection validData = new ucValidDataCollection(dm, foreColor);
                        validData.m_evtChangeSize += ValidData_m_evtChangeSize;
                        this.m_listControl.Add(validData);
                        this.Controls.Add(validData);
                    }
                    else if (dm.ConditionalValidDataList.Count != 0)
                    {
                        ucConditionalValidDataCollection cvdv = new ucConditionalValidDataCollection(dm, foreColor);
                        cvdv.m_evtChangeSize += ConditionalValidData_m_evtChangeSize;
                        this.m_listControl.Add(cvdv);
                        this.Controls.Add(cvdv);
                        // Linked to the preceding collection the same way as the conditional bit
                        // field above.
                        clsComboManager csm = new clsComboManager(m_listControl.Count > 1 ? GetPreviousData(m_listControl[m_listControl.Count - 2]) : null, cvdv.GetLastControl());
                    }
                    else
                    {
                        ucNormalDataCollection ndc = new ucNormalDataCollection(dm, foreColor);
                        ndc.m_evtChangeSize += NormalData_m_evtChangeSize;
                        this.m_listControl.Add(ndc);
                        this.Controls.Add(ndc);
                    }

                }
            }

        }

        /// <summary>
        /// Each size-change handler re-stacks every collection, since one collection changing
        /// height moves all that follow it.
        /// </summary>
        private void NormalData_m_evtChangeSize()
        {
            LoadControls();
        }

        private void ConditionalValidData_m_evtChangeSize()
        {
            LoadControls();
        }

        private void ValidData_m_evtChangeSize()
        {
            LoadControls();
        }

        private void BitFieldData_m_evtChangeSize()
        {
            LoadControls();
        }

        private void FileNameData_m_evtChangeSize()
        {
            LoadControls();
        }

        /// <summary>
        /// Places collections top to bottom from (m_iX, m_iY) with no gap, then sets this control's
        /// height to 60 plus the last bottom edge, keeping the width. With origin (0, 0) and
        /// heights 23 and 80, they land at y 0 and y 23 and the height becomes 163. With no
        /// collections the size is left unchanged.
        /// </summary>
        public void LoadControls()
        {
            int iX = m_iX;
            int iY = m_iY;

            foreach (Control c in m_listControl)
            {
                c.Location = new Point(iX, iY);

                iY = iY + c.Size.Height;

                this.Size = new Size(this.Size.Width, 60 + iY);
            }

        }

        /// <summary>
        /// Concatenates each collection's entries in display order, so the result is grouped by
        /// model in the order SetListData expects. Controls of other types add nothing.
        /// </summary>
        public List<CDataStructure> GetDataList()
        {
            List<CDataStructure> listData = new List<CDataStructure>();
            for (int i = 0; i < m_listControl.Count; i++)
            {
                if (m_listControl[i] is ucNormalDataCollection)
                {
                    foreach (CDataStructure d in ((ucNormalDataCollection)m_listControl[i]).GetData())
                    {
                        listData.Add(d);
                    }
                }
                else if (m_listControl[i] is ucFileNameCollection)
                {
                    foreach (CDataStructure d in ((ucFileNameCollection)m_listControl[i]).GetData())
                    {
                        listData.Add(d);
                    }
                }
                else if (m_listControl[i] is ucValidDataCollection)
                {
                    foreach (CDataStructure d in ((ucValidDataCollection)m_listControl[i]).GetData())
                    {
                        listData.Add(d);
                    }
                }
                else if (m_listControl[i] is ucConditionalValidDataCollection)
                {
                    foreach (CDataStructure d in ((ucConditionalValidDataCollection)m_listControl[i]).GetData())
                    {
                        listData.Add(d);
                    }
                }
                else if (m_listControl[i] is ucBitFieldDataCollection)
                {
                    foreach (CDataStructure d in ((ucBitFieldDataCollection)m_listControl[i]).GetData())
                    {
                        listData.Add(d);
                    }
                }
            }
            return listData;
        }

        /// <summary>
        /// Hands each model the run of consecutive entries, starting at the current position, whose
        /// m_strName equals the model's name, so the list must be grouped in model order as
        /// GetDataList produces it. A model whose name does not match the next entry gets an empty
        /// list and consumes nothing. CreateControls must have run first, since iControlIndex
        /// indexes m_listControl directly.
        /// </summary>
        public void SetListData(List<CDataStructure> listData)
        {
            int i = 0;
            int iControlIndex = 0;
            foreach (DataModel dm in m_listDataModel)
            {
                List<CDataStructure> listCurData = new List<CDataStructure>();
                // With models A then B, entries A, A, B give A two entries and B one; entries B, A
                // give A an empty list, B the first entry, and the trailing A is never used.
                while (i < listData.Count && listData[i].m_strName == dm.Name)
                {
                    listCurData.Add(listData[i]);
                    i++;
                }
                // Entries are consumed before this skip, so a bit-field model without a control
                // still advances i, while iControlIndex stays put because CreateControls made no
                // control for it.
                if (dm.DataType.Name.ToUpper() == "BITFIELD_8" && dm.ConditionalBitFieldList.Count == 0 && dm.BitFieldList.Count == 0)
                {
                    continue;
                }
                if (m_listControl[iControlIndex] is ucNormalDataCollection)
                {
                    ((ucNormalDataCollection)m_listControl[iControlIndex]).SetData(listCurData);
                }
                else if (m_listControl[iControlIndex] is ucFileNameCollection)
                {
                    ((ucFileNameCollection)m_listControl[iControlIndex]).SetData(listCurData);
                }
                else if (m_listControl[iControlIndex] is ucValidDataCollection)
                {
                    ((ucValidDataCollection)m_listControl[iControlIndex]).SetData(listCurData);
                }
                else if (m_listControl[iControlIndex] is ucConditionalValidDataCollection)
                {
                    ((ucConditionalValidDataCollection)m_listControl[iControlIndex]).SetData(listCurData);
                }
                else if (m_listControl[iControlIndex] is ucBitFieldDataCollection)
                {
                    ((ucBitFieldDataCollection)m_listControl[iControlIndex]).SetData(listCurData);
                }
                iControlIndex++;
            }

        }

        /// <summary>
        /// Links a source choice control to a destination: when the source's selected index
        /// changes, the destination's items are cleared and reloaded from the source's current
        /// data. Only ucValidData and ucConditionalValidData sources are subscribed, so a null or
        /// other source means the destination is never refreshed. Only ucBitFieldData and
        /// ucConditionalValidData destinations react.
        /// </summary>
        class clsComboManager
        {
            Control m_ctrlSrc = null;
            Control m_ctrlDes = null;
            public clsComboManager(Control ctrlSrc, Control ctrlDes)
            {
                m_ctrlSrc = ctrlSrc;
                if (m_ctrlSrc is ucValidData)
                {
                    ((ucValidData)m_ctrlSrc).m_eventChangeIndex += ucValidData_m_eventChangeIndex;
                }
                else if (m_ctrlSrc is ucConditionalValidData)
                {
                    ((ucConditionalValidData)m_ctrlSrc).m_eventChangeIndex += ucConditionalValidData_m_eventChangeIndex;
                }

                m_ctrlDes = ctrlDes;
            }

            private void ucConditionalValidData_m_eventChangeIndex()
            {
                if (m_ctrlDes is ucBitFieldData)
                {
                    ((ucBitFieldData)m_ctrlDes).ClearItems();
                    ((ucBitFieldData)m_ctrlDes).LoadItems(((ucConditionalValidData)m_ctrlSrc).GetData());
                }
                else if (m_ctrlDes is ucConditionalValidData)
                {
                    ((ucConditionalValidData)m_ctrlDes).ClearItems();
                    ((ucConditionalValidData)m_ctrlDes).LoadItems(((ucConditionalValidData)m_ctrlSrc).GetData());
                }

            }

            private void ucValidData_m_eventChangeIndex()
            {
                if (m_ctrlDes is ucBitFieldData)
                {
                    ((ucBitFieldData)m_ctrlDes).ClearItems();
                    ((ucBitFieldData)m_ctrlDes).LoadItems(((ucValidData)m_ctrlSrc).GetData());
                }
                else if (m_ctrlDes is ucConditionalValidData)
                {
                    ((ucConditionalValidData)m_ctrlDes).ClearItems();
                    ((ucConditionalValidData)m_ctrlDes).LoadItems(((ucValidData)m_ctrlSrc).GetData());
                }
            }
        }
    }
}
