/*
 * Shows a scrollable column of buttons, one for each distinct table ID, where each button gathers
 * the foreign-key columns added for its table. AddFKButton matches table IDs without regard to
 * case. The first call for an ID creates an inner button object, places it below the previous
 * button and subscribes to its event. Later calls with the same ID only append the column. A click
 * passes from the inner object's event to this control's event, carrying the reference column, the
 * table ID and name, and every column collected for that table. Clear resets the layout so the
 * next batch starts again at the top.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace TFUITable
{
    public class ucAllFKButton : UserControl
    {
        private Panel pnlFKButtons;
        
        /// <summary>
        /// Handlers receive the reference column, the table ID and name, and all foreign-key
        /// columns collected for that table.
        /// </summary>
        public delegate void delButtonClickHandler(clsColumn colRef, string strTableID, string strTableName, List<clsColumn> listcolFK);
        public event delButtonClickHandler m_eventButtonClick;

        /// <summary>
        /// Does nothing when no handler is subscribed.
        /// </summary>
        public void SetButtonClickEvent(clsColumn colRef, string strTableID, string strTableName, List<clsColumn> listcolFK)
        {
            if (m_eventButtonClick != null)
            {
                m_eventButtonClick(colRef, strTableID, strTableName, listcolFK);
            }
        }

        /// <summary>
        /// Top coordinate for the next new button; each button advances it by its height plus a
        /// 5-pixel gap, so 23-high buttons land at 0, 28, 56.
        /// </summary>
        private int m_iYLocation = 0;
        private int m_iXLocation = 2;
        /// <summary>
        /// Holds one entry per distinct table ID, in the order of first appearance.
        /// </summary>
        private List<clsButton> m_listButton = new List<clsButton>();
        private System.ComponentModel.IContainer components = null;

        public ucAllFKButton()
        {
            InitializeComponent();
            this.Dock = DockStyle.Fill;
        }

        /// <summary>
        /// Resetting the Y position makes the next added button start at the top of the panel
        /// again.
        /// </summary>
        public void Clear()
        {
            for (int i = 0; i < m_listButton.Count; i++)
            {
                m_listButton[i].m_Button.Dispose();
            }
            m_listButton.Clear();
            m_iYLocation = 0;
            pnlFKButtons.Controls.Clear();
        }

        /// <summary>
        /// Both IDs are lowercased, so "Orders" and "orders" share one button. For an existing ID,
        /// this call's reference column, name and UI name are ignored and the first call's values
        /// are kept.
        /// </summary>
        public void AddFKButton(clsColumn colRef, string strTableID, string strTableName, string strTableNameUI, clsColumn colFK)
        {
            bool bExiste = false;
            for (int i = 0; i < m_listButton.Count; i++)
            {
                if (strTableID.ToLower() == m_listButton[i].m_strTableId.ToLower())
                {
                    //existe ya en la lista
                    m_listButton[i].AddFKColumn(colFK);
                    bExiste = true;
                    break;
                }
            }
            if (!bExiste)
            {
                clsButton b = new clsButton(strTableID, strTableName, strTableNameUI, colRef);
                // Subscribing here is what lets a click on the inner button reach this control's
                // own event.
                b.m_eventButtonClick += new clsButton.delButtonClickHandler(b_m_eventButtonClick);
                b.AddFKColumn(colFK);
                m_listButton.Add(b);
                pnlFKButtons.Controls.Add(b.m_Button);
                
                b.m_Button.Location = new System.Drawing.Point(m_iXLocation, m_iYLocation);
                // The vertical position advances only when a new button is created; appending a
                // column to an existing button leaves the layout unchanged.
                m_iYLocation += b.m_Button.Height;
                m_iYLocation += 5;
            }

        }

        void b_m_eventButtonClick(clsColumn colRef, string strTableID, string strTableName, List<clsColumn> listcolFK)
        {
            SetButtonClickEvent(colRef, strTableID, strTableName, listcolFK);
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
            this.pnlFKButtons = new System.Windows.Forms.Panel();
            this.SuspendLayout();
            // 
            // pnlFKButtons
            // 
            this.pnlFKButtons.AutoScroll = true;
            this.pnlFKButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlFKButtons.Location = new System.Drawing.Point(0, 0);
            this.pnlFKButtons.Name = "pnlFKButtons";
            this.pnlFKButtons.Size = new System.Drawing.Size(129, 166);
            this.pnlFKButtons.TabIndex = 0;
            // 
            // ucAllFKButton
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnlFKButtons);
            this.Name = "ucAllFKButton";
            this.Size = new System.Drawing.Size(129, 166);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Pairs one on-screen button with its table data. Handlers receive the same list object
        /// this instance keeps filling, not a snapshot of it.
        /// </summary>
        class clsButton
        {
            public Button m_Button;
            public clsColumn m_colRef = new clsColumn();
            public string m_strTableId = "";
            public string m_strTableName = "";
            public List<clsColumn> m_listFKColumn = new List<clsColumn>();

            public delegate void delButtonClickHandler(clsColumn colRef, string strTableID, string strTableName, List<clsColumn> listcolFK);
            public event delButtonClickHandler m_eventButtonClick;

            public void SetButtonClickEvent(clsColumn colRef, string strTableID, string strTableName, List<clsColumn> listcolFK)
            {
                if (m_eventButtonClick != null)
                {
                    m_eventButtonClick(colRef, strTableID, strTableName, listcolFK);
                }
            }


            public clsButton(string strTableId, string strTableName, string strTableNameUI, clsColumn colRef)
            {
                m_strTableId = strTableId;
                m_strTableName = strTableName;
                m_colRef = colRef;
                m_Button = new Button();
                // A width of 125 at x = 2 fits inside the panel's initial width of 129.
                m_Button.Size = new System.Drawing.Size(125, 23);
                m_Button.Text = strTableNameUI;
                m_Button.Click += new EventHandler(m_Button_Click);
            }

            public void AddFKColumn(clsColumn colFK)
            {
                m_listFKColumn.Add(colFK);
            }

            /// <summary>
            /// Reports the stored values rather than the sender, so every click on this button
            /// carries its full column list.
            /// </summary>
            void m_Button_Click(object sender, EventArgs e)
            {
                SetButtonClickEvent(m_colRef, m_strTableId, m_strTableName, m_listFKColumn);
            }
        }
    }

}
