using LanriLio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static LanriLio.CXmlStructure;

namespace RenraDex
{
    /// <summary>
    /// One data item of a subject as entry rows stacked top to bottom. A variable item (nVariable)
    /// gets a "+" button that adds a row; every row gives one value to the packet, in row order.
    /// </summary>
    public class ucDataCollection : UserControl
    {
        public delegate void delChangeSize();
        public event delChangeSize m_evtChangeSize;

        protected DataModel m_dataModel;
        protected Color m_foreColor;
        private readonly List<Control> m_listRow = new List<Control>();
        private readonly Func<Control> m_create;
        private readonly Func<Control, CDataStructure> m_get;
        private readonly Action<Control, CDataStructure> m_set;
        private readonly Button m_btnAdd = new Button { Text = "+", Size = new Size(23, 23) };

        protected ucDataCollection(DataModel dataModel, Color foreColor, Func<Control> create, Func<Control, CDataStructure> get, Action<Control, CDataStructure> set)
        {
            m_dataModel = dataModel;
            m_foreColor = foreColor;
            m_create = create;
            m_get = get;
            m_set = set;
            m_btnAdd.Visible = dataModel.IsVariable;
            m_btnAdd.Click += (s, e) => AddRow();
            Controls.Add(m_btnAdd);
            AddRow();
        }

        private Control AddRow()
        {
            Control c = m_create();
            c.Location = new Point(0, m_listRow.Sum(r => r.Height));
            c.SizeChanged += (s, e) => Arrange();
            m_listRow.Add(c);
            Controls.Add(c);
            Arrange();
            return c;
        }

        private void Arrange()
        {
            int iY = 0;
            foreach (Control c in m_listRow)
            {
                c.Location = new Point(0, iY);
                iY += c.Height;
            }
            int iWidth = m_listRow.Max(r => r.Width);
            m_btnAdd.Location = new Point(iWidth, iY - m_btnAdd.Height);
            Size = new Size(iWidth + m_btnAdd.Width, iY);
            m_evtChangeSize?.Invoke();
        }

        public Control GetLastControl()
        {
            return m_listRow[m_listRow.Count - 1];
        }

        public List<CDataStructure> GetData()
        {
            return m_listRow.Select(m_get).Where(d => d != null).ToList();
        }

        public void SetData(List<CDataStructure> listData)
        {
            for (int i = 0; i < listData.Count; i++)
                m_set(i < m_listRow.Count ? m_listRow[i] : AddRow(), listData[i]);
        }
    }

    public class ucNormalDataCollection : ucDataCollection
    {
        public ucNormalDataCollection(DataModel dm, Color foreColor)
            : base(dm, foreColor, () => new ucFileName(dm, foreColor), c => ((ucFileName)c).GetData(), (c, d) => ((ucFileName)c).SetData(d)) { }
    }

    public class ucFileNameCollection : ucDataCollection
    {
        public ucFileNameCollection(DataModel dm, Color foreColor)
            : base(dm, foreColor, () => new ucFileName(dm, foreColor), c => ((ucFileName)c).GetData(), (c, d) => ((ucFileName)c).SetData(d)) { }
    }

    public class ucValidDataCollection : ucDataCollection
    {
        public ucValidDataCollection(DataModel dm, Color foreColor)
            : base(dm, foreColor, () => new ucValidData(dm, foreColor), c => ((ucValidData)c).GetData(), (c, d) => ((ucValidData)c).SetData(d)) { }
    }

    public class ucConditionalValidDataCollection : ucDataCollection
    {
        public ucConditionalValidDataCollection(DataModel dm, Color foreColor)
            : base(dm, foreColor, () => new ucConditionalValidData(dm, foreColor), c => ((ucConditionalValidData)c).GetData(), (c, d) => ((ucConditionalValidData)c).SetData(d)) { }
    }

    public class ucBitFieldDataCollection : ucDataCollection
    {
        public ucBitFieldDataCollection(DataModel dm, Color foreColor)
            : base(dm, foreColor, () => NewBitField(dm, foreColor), c => ((ucBitFieldData)c).GetData(), (c, d) => ((ucBitFieldData)c).SetData(d)) { }

        /// <summary>
        /// A plain bit field lists its bits at once; a conditional one waits for the preceding
        /// field's choice (ucDataList's combo manager calls LoadItems with it).
        /// </summary>
        private static Control NewBitField(DataModel dm, Color foreColor)
        {
            ucBitFieldData b = new ucBitFieldData(dm, foreColor);
            if (dm.ConditionalBitFieldList.Count == 0) b.LoadItems();
            return b;
        }
    }

    /// <summary>
    /// A choice among the item's valid values; the value sent is the chosen entry's Value, and a
    /// typed text that names no entry is sent as it is.
    /// </summary>
    public class ucValidData : UserControl
    {
        public delegate void delChangeIndex();
        public event delChangeIndex m_eventChangeIndex;

        private readonly DataModel m_dataModel;
        private readonly ComboBox cmbBoxValueName = new ComboBox { Location = new Point(120, 0), Width = 150 };

        public ucValidData(DataModel dataModel, Color foreColor)
        {
            m_dataModel = dataModel;
            Size = new Size(280, 24);
            Controls.Add(new Label { Text = dataModel.Name, ForeColor = foreColor, Location = new Point(0, 3), AutoSize = true });
            Controls.Add(cmbBoxValueName);
            cmbBoxValueName.Items.AddRange(dataModel.ValidDataList.Select(d => (object)d.Name).ToArray());
            ValidDataModel def = dataModel.ValidDataList.FirstOrDefault(d => d.Value == dataModel.DefaultValue || d.Name == dataModel.DefaultValue);
            cmbBoxValueName.Text = def != null ? def.Name : "";
            cmbBoxValueName.SelectedIndexChanged += (s, e) => m_eventChangeIndex?.Invoke();
        }

        public CDataStructure GetData()
        {
            if (cmbBoxValueName.Text.Length == 0) return null;
            ValidDataModel vd = m_dataModel.ValidDataList.FirstOrDefault(d => d.Name == cmbBoxValueName.Text);
            return vd != null ? new CDataStructure(m_dataModel.Name, vd.Value, vd.Name) : new CDataStructure(m_dataModel.Name, cmbBoxValueName.Text, "");
        }

        public void SetData(CDataStructure data)
        {
            ValidDataModel vd = m_dataModel.ValidDataList.FirstOrDefault(d => d.Value == data.m_strValue);
            cmbBoxValueName.Text = vd != null ? vd.Name : data.m_strValue;
        }
    }
}
