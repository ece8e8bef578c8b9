/*
 * Lets the user pick predefined comment lines and edit free text for one sale record, then saves
 * the text and collects the IDs of the picked lines. LoadInfo runs from the Load event. It fills a
 * checkable list from tblSTORE_DynamicComments and ticks rows according to the three checkboxes on
 * FormSellFacture.globalForm. It fills the text box from the record's stored Comments or, when
 * there are none, from per-product comments of the sell and return grids. When the sell form's
 * bleLoadDescForm flag is set, the ticks are replaced by the IDs stored on the record. The confirm
 * button writes the text back, gathers ticked IDs into arSaveDescItem and exposes this instance
 * through the static globalFormDescript before closing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Data.SqlClient;
using DevComponents.DotNetBar;

namespace ZalreVan
{
    public class FormDescription : DevComponents.DotNetBar.Office2007Form
    {

        /// <summary>
        /// Assigned only in the confirm handler, after the text and IDs are stored, so it points at
        /// the last confirmed instance.
        /// </summary>
        public static FormDescription globalFormDescript;

        #region definition


        /// <summary>
        /// Decimal IDs of the ticked comment items, appended on confirm; nothing in this class
        /// clears it.
        /// </summary>
        public System.Collections.ArrayList arSaveDescItem = new System.Collections.ArrayList();


        /// <summary>
        /// Record number used both to read the stored Comments and to write them back.
        /// </summary>
        private int m_iFactorNo = 0;
        
        /// <summary>
        /// Copy of the text box contents, set only after the update succeeds.
        /// </summary>
        public string strCommentsSave;

        /// <summary>
        /// Scratch item reused while LoadInfo builds the list; each row gets a fresh instance.
        /// </summary>
        public System.Windows.Forms.ListViewItem lv = new System.Windows.Forms.ListViewItem();

        private System.Windows.Forms.ColumnHeader columnHeader1;
        public DevComponents.DotNetBar.Controls.TextBoxX textBoxXComments;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonComments;
        private DevComponents.DotNetBar.LabelX labelX1;
        public System.Windows.Forms.ListView listView;
        private DevComponents.DotNetBar.ButtonX buttonXSellGridEdit;
        private System.Windows.Forms.CheckBox chBoxAll;

        private System.ComponentModel.IContainer components = null;
        #endregion

        /// <summary>
        /// Writes the shared static connection string before anything else, so LoadInfo and the
        /// confirm handler query with it.
        /// </summary>
        public FormDescription(string con, int iFactorNo)
        {
            clsGlobal.g_strConnectionString = con;
            InitializeComponent();
            m_iFactorNo = iFactorNo;
        }
        /// <summary>
        /// Every branch reads FormSellFacture.globalForm, so the sell form must exist before this
        /// runs.
        /// </summary>
        public void LoadInfo() 
        {
            System.Data.DataSet Ds = new System.Data.DataSet();
            
            DataTable Dttemp = new DataTable("DynamicComments1");

            System.Data.SqlClient.SqlDataAdapter daLoadAll = new System.Data.SqlClient.SqlDataAdapter("SELECT [ID],[Comment],[SellFacture],[PreFacture],[SooryFacture] FROM tblSTORE_DynamicComments "
                                                                                                     ,clsGlobal.g_strConnectionString);
            daLoadAll.Fill(Dttemp);
            Ds.Tables.Add(Dttemp);
            listView.Items.Clear();
             



            // Each row becomes one item labeled with its Comment column. The three checks run in
            // order, so when several sell-form boxes are ticked the last one decides; for example,
            // Sell and Virtual both ticked take column 4. A DBNull flag fails the Boolean cast.
            for (int i = 0; i < Dttemp.Rows.Count; i++)
            {                
                    lv = new System.Windows.Forms.ListViewItem(Dttemp.Rows[i].ItemArray[1].ToString());
                    if (FormSellFacture.globalForm.checkBoxXSell.Checked)
                    {
                        if ((Boolean)Dttemp.Rows[i].ItemArray[2] == true)
                        {
                            lv.Checked = true;
                        }
                        else
                        {
                            lv.Checked=false ;
                        }
                    }
                    if (FormSellFacture.globalForm.checkBoxXPre.Checked)
                    {
                        if ((Boolean)Dttemp.Rows[i].ItemArray[3] == true)
                        {                            
                            lv.Checked = true;
                        }
                        else
                        {
                            lv.Checked = false;
                        }
                    }
                    if (FormSellFacture.globalForm.checkBoxXVirtual.Checked)
                    {
                        if ((Boolean)Dttemp.Rows[i].ItemArray[4] == true)
                        {
                            lv.Checked = true;
                        }
                        else
                        {
                            lv.Checked = false;
                        }
                    }
                    listView.Items.Add(lv);
            }
            // Empty by default; "-" is the marker for a record with no stored comment, which
            // triggers the rebuild below.
            string sTemp = "";
            string strSql = "select * from tblSTORE_SellFacture where FactureNO=" + m_iFactorNo.ToString();
            DataTable dt = new DataTable();
            System.Data.SqlClient.SqlDataAdapter da = new System.Data.SqlClient.SqlDataAdapter(strSql,clsGlobal.g_strConnectionString);
            // Any failure in this query is swallowed and leaves sTemp empty, which skips the
            // rebuild.
            try
            {
                da.Fill(dt);
                if (dt.Rows.Count > 0)
                {
                    // A NULL Comments column is treated like a missing row: both end as "-".
                    sTemp = dt.Rows[0]["Comments"] == DBNull.Value ? "-" : dt.Rows[0]["Comments"].ToString();                
                    textBoxXComments.Text = sTemp;
                }
                else
                {
                    sTemp = "-";                    
                }
            }
            catch
            { }            
            if (sTemp == "-") //This is first time open Win. for set comments
            {
                DataTable tblTemp = new DataTable();  //Temp table of CompPro Group
                //Load comments from CompProd  
                for (int i = 0; i < FormSellFacture.globalForm.dataGridViewXSell.Rows.Count; i++)
                {
                    try
                    {

                        System.Data.SqlClient.SqlDataAdapter adapt = new System.Data.SqlClient.SqlDataAdapter("select * from tblIMS_GroupComponentProduct where chName=@chName",clsGlobal.g_strConnectionString);
                        adapt.SelectCommand.Parameters.AddWithValue("@chName", FormSellFacture.globalForm.dataGridViewXSell.Rows[i].Cells[0].Value.ToString());
                        // Fill appends to the same tblTemp on each pass, so row i lines up with
                        // grid row i only while each product name matches exactly one row. Any
                        // index or null failure is swallowed and that grid row is skipped.
                        adapt.Fill(tblTemp);
                        // Column 8 of the product row holds the text. It is skipped when empty,
                        // and from the second row on also when sTemp already contains it, so a
                        // repeated product comment appears once.
                        if (tblTemp.Rows[i].ItemArray[8].ToString() != "" && tblTemp.Rows[i].ItemArray[8] != null)
                        {
                            if (sTemp.Contains(tblTemp.Rows[i].ItemArray[8].ToString()) && i!=0)
                            {
                                continue;
                            }
                            // A CRLF separates entries only after the first row and only once the
                            // text box already shows text.
                            if (textBoxXComments.Text.Length > 0 && i!=0)
                                sTemp += "\r\n";
                            sTemp += tblTemp.Rows[i].ItemArray[8].ToString();
                            textBoxXComments.Text = sTemp;
                        }
                    }
                    catch { }
                }
                //Load comment from Cust Return
                tblTemp = new DataTable();
                for (int i = 0; i < FormSellFacture.globalForm.dataGridViewXReturn.Rows.Count; i++)
                {
                    try
                    {

                        // Return rows fill a fresh tblTemp and restart i at 0, so row i here points
                        // at the return product's row.
                        System.Data.SqlClient.SqlDataAdapter adapt = new System.Data.SqlClient.SqlDataAdapter("select * from tblIMS_GroupComponentProduct where chName=@chName",clsGlobal.g_strConnectionString);                        
                        adapt.SelectCommand.Parameters.AddWithValue("@chName", FormSellFacture.globalForm.dataGridViewXReturn.Rows[i].Cells[0].Value.ToString());
                        adapt.Fill(tblTemp);
                        // Same empty and duplicate rules as the sell grid. sTemp carries over, so
                        // a comment already added from the sell grid is not repeated, except for
                        // the first return row.
                        if (tblTemp.Rows[i].ItemArray[8].ToString() != "" && tblTemp.Rows[i].ItemArray[8] != null)
                        {
                            if (sTemp.Contains(tblTemp.Rows[i].ItemArray[8].ToString()) && i != 0)
                            {
                                continue;
                            }
                            if (textBoxXComments.Text.Length > 0 && i != 0)
                                sTemp += "\r\n";
                            sTemp += tblTemp.Rows[i].ItemArray[8].ToString();
                            textBoxXComments.Text = sTemp;
                        }
                        
                    }
                    catch { }
                }

            }

            // When the sell form requests it, ticks come from the record's stored ID list instead
            // of the flag columns.
            if (FormSellFacture.globalForm.bleLoadDescForm == true)
            {

                

                DataTable tblDescDetail = new DataTable();  //Desc Detail Temp table

                DataTable tblDescIDs = new DataTable();  //DescIDs Temp table
               

                //Uncheck All Selected Items
                while (listView.CheckedItems.Count > 0)
                {
                    // Always takes index 0 because unticking removes the item from CheckedItems; a
                    // foreach over the changing collection would throw.
                    listView.CheckedItems[0].Checked = false;
                }

                System.Data.SqlClient.SqlDataAdapter adapt = new System.Data.SqlClient.SqlDataAdapter("select [DynamicCommentIDs],Comments from tblSTORE_SellFacture where FactureNO= @FactureNO",clsGlobal.g_strConnectionString);
                // Keyed by the sell form's FactureNO text box rather than m_iFactorNo.
                adapt.SelectCommand.Parameters.AddWithValue("@FactureNO", FormSellFacture.globalForm.textBoxXFactureNO.Text);
                adapt.Fill(tblDescIDs);
                // Holds one slot per stored ID; unused slots stay 0 and are skipped below.
                decimal[] temp = new decimal[tblDescIDs.Rows[0].ItemArray[0].ToString().Split(',').Length];
                string strReader="";
                int iCounter = 0;
                string strReaderLine = tblDescIDs.Rows[0].ItemArray[0].ToString();
                // Characters collect in strReader and are converted only at a comma, so a value
                // after the last comma is never stored. For example, "3,7," gives temp [3,7,0] and
                // "3,7" gives [3,0].
                for (int i = 0; i < strReaderLine.Length; i++)
                {
                    char cTemp = strReaderLine[i];
                    if (cTemp == ',')
                    {
                        temp[iCounter] = Convert.ToDecimal(strReader);
                        iCounter++;
                        strReader = "";
                    }

                    else
                        strReader += cTemp.ToString();
                }
                //Set Desc of Sell Gride
                foreach (decimal _loopVariable in temp)
                {
                    // Zero slots are left unconverted and are skipped here.
                    if (_loopVariable > 0)
                    {
                        // The detail table is reused, so it is cleared before each ID's query.
                        tblDescDetail.Rows.Clear();
                        System.Data.SqlClient.SqlDataAdapter adapt1 = new System.Data.SqlClient.SqlDataAdapter("SELECT * FROM tblSTORE_DynamicComments where ID=" + _loopVariable.ToString(),clsGlobal.g_strConnectionString);
                        adapt1.Fill(tblDescDetail);
                        if (tblDescDetail.Rows.Count == 0)
                        {
                            // The ID no longer exists in the definitions; a message is shown and
                            // the loop moves on.
                            MessageBox.Show("توضیحات فاکتور و پیش فاکتور مربوط به این سند از تعاریف پایه حذف شده است");
                            continue;

                        }
                        // FindItemWithText returns the first list item whose text starts with the
                        // row's third-column value.
                        listView.FindItemWithText(tblDescDetail.Rows[0].ItemArray[2].ToString()).Checked = true;  
                    }
                }


            }
        }

        #region Event Handler
        private void FormDescription_Load(object sender, EventArgs e)
        {
            // Builds the list and the comment text each time the form loads.
            LoadInfo();
        }
        private void buttonXSellGridEdit_Click(object sender, EventArgs e)
        {            
            SqlCommand sqlCom = new SqlCommand();
            // FactureNO comes from m_iFactorNo; the comment text is passed as a parameter.
            sqlCom.CommandText = "update tblSTORE_SellFacture set Comments=@Comments where FactureNO=" + m_iFactorNo.ToString();
            sqlCom.Parameters.AddWithValue("@Comments", this.textBoxXComments.Text);
            sqlCom.Connection = new SqlConnection(clsGlobal.g_strConnectionString);
            try
            {
                sqlCom.Connection.Open();
                sqlCom.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                // On failure the handler returns early: the form stays open, and no text or IDs
                // are stored.
                MessageBox.Show("ثبت انجام نشد\n" + ex.Message);
                return;
            }
            strCommentsSave = this.textBoxXComments.Text;

            System.Data.DataTable DatatableTemp = new System.Data.DataTable();            
            foreach (System.Windows.Forms.ListViewItem l in this.listView.CheckedItems)
            {
                DatatableTemp.Rows.Clear();
                // Looks up the ID by substring match on the item's text. Only the first returned
                // row is used, and its ID must come back as decimal for the cast.
                System.Data.SqlClient.SqlDataAdapter DaID2 = new System.Data.SqlClient.SqlDataAdapter("SELECT ID FROM tblSTORE_DynamicComments where comment LIKE '%' + @comment + '%'", clsGlobal.g_strConnectionString);
                DaID2.SelectCommand.Parameters.AddWithValue("@comment", l.Text);
                DaID2.Fill(DatatableTemp);
                decimal issID2 = (decimal)DatatableTemp.Rows[0].ItemArray[0];
                arSaveDescItem.Add(issID2);


            }
           // Publishes this instance and raises the sell form's flag only after the update and the
           // ID collection both finish, then closes.
           globalFormDescript=this;
           FormSellFacture.globalForm.bleBtnDescription = true;
            this.Close();
        }
        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {
            for (int i = 0; i < listView.Items.Count; i++)
            {
                // Copies the box's state to every item, so it both ticks all and unticks all.
                listView.Items[i].Checked = chBoxAll.Checked;
            }
        }
        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: a checkable single-column list, the multiline comments box, two labels,
        /// the confirm button and the select-all box, laid out right to left.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormDescription));
            this.listView = new System.Windows.Forms.ListView();
            this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.textBoxXComments = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXCompanyPersonComments = new DevComponents.DotNetBar.LabelX();
            this.labelX1 = new DevComponents.DotNetBar.LabelX();
            this.buttonXSellGridEdit = new DevComponents.DotNetBar.ButtonX();
            this.chBoxAll = new System.Windows.Forms.CheckBox();
            this.SuspendLayout();
            // 
            // listView
            // 
            this.listView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.listView.CheckBoxes = true;
            this.listView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeader1});
            this.listView.ForeColor = System.Drawing.SystemColors.WindowText;
            this.listView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.listView.Location = new System.Drawing.Point(12, 43);
            this.listView.Name = "listView";
            this.listView.RightToLeftLayout = true;
            this.listView.ShowItemToolTips = true;
            this.listView.Size = new System.Drawing.Size(627, 344);
            this.listView.TabIndex = 15;
            this.listView.UseCompatibleStateImageBehavior = false;
            this.listView.View = System.Windows.Forms.View.Details;
            // 
            // columnHeader1
            // 
            this.columnHeader1.Width = 600;
            // 
            // textBoxXComments
            // 
            this.textBoxXComments.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXComments.Border.Class = "TextBoxBorder";
            this.textBoxXComments.Location = new System.Drawing.Point(12, 393);
            this.textBoxXComments.Multiline = true;
            this.textBoxXComments.Name = "textBoxXComments";
            this.textBoxXComments.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.textBoxXComments.Size = new System.Drawing.Size(627, 78);
            this.textBoxXComments.TabIndex = 16;
            // 
            // labelXCompanyPersonComments
            // 
            this.labelXCompanyPersonComments.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonComments.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonComments.Location = new System.Drawing.Point(645, 48);
            this.labelXCompanyPersonComments.Name = "labelXCompanyPersonComments";
            this.labelXCompanyPersonComments.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonComments.Size = new System.Drawing.Size(53, 14);
            this.labelXCompanyPersonComments.TabIndex = 17;
            this.labelXCompanyPersonComments.Text = " توضیحات :";
            // 
            // labelX1
            // 
            this.labelX1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelX1.BackColor = System.Drawing.Color.Transparent;
            this.labelX1.Location = new System.Drawing.Point(645, 394);
            this.labelX1.Name = "labelX1";
            this.labelX1.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX1.Size = new System.Drawing.Size(53, 14);
            this.labelX1.TabIndex = 18;
            this.labelX1.Text = " توضیحات :";
            // 
            // buttonXSellGridEdit
            // 
            this.buttonXSellGridEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXSellGridEdit.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonXSellGridEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.buttonXSellGridEdit.Location = new System.Drawing.Point(645, 317);
            this.buttonXSellGridEdit.Name = "buttonXSellGridEdit";
            this.buttonXSellGridEdit.Size = new System.Drawing.Size(40, 25);
            this.buttonXSellGridEdit.TabIndex = 19;
            this.buttonXSellGridEdit.Text = "تائید";
            this.buttonXSellGridEdit.Click += new System.EventHandler(this.buttonXSellGridEdit_Click);
            // 
            // chBoxAll
            // 
            this.chBoxAll.AutoSize = true;
            this.chBoxAll.Location = new System.Drawing.Point(588, 19);
            this.chBoxAll.Name = "chBoxAll";
            this.chBoxAll.Size = new System.Drawing.Size(47, 17);
            this.chBoxAll.TabIndex = 20;
            this.chBoxAll.Text = "همه";
            this.chBoxAll.UseVisualStyleBackColor = true;
            this.chBoxAll.CheckedChanged += new System.EventHandler(this.checkBox1_CheckedChanged);
            // 
            // FormDescription
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(697, 483);
            this.Controls.Add(this.chBoxAll);
            this.Controls.Add(this.buttonXSellGridEdit);
            this.Controls.Add(this.labelX1);
            this.Controls.Add(this.labelXCompanyPersonComments);
            this.Controls.Add(this.textBoxXComments);
            this.Controls.Add(this.listView);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormDescription";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.Text = "توضیحات";
            this.Load += new System.EventHandler(this.FormDescription_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }        
}
