/*
 * Runs one window for entering and saving sell, pre-sell and buy factures against a SQL Server
 * database. The connection string passed to the constructor is stored in the static
 * clsGlobal.g_strConnectionString, and every query and adapter in the form reads it from there.
 * Load fills myForeignDataset with person and product tables, copies person names into the
 * requester combo boxes, and can preload a given facture number and purchaser. Selecting a
 * purchaser fills the address and phone labels from ComboBoxSelRows and moves the requester
 * selection to the matching Quarantine position. Saving first calls IsValuesValid, then takes
 * either the update path or the insert path through SaveFactue, and for buy factures records the
 * last number in tblSTORE_iniFactures.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using FarsiLibrary.Win.Controls;
using TFLicenceGeneralTools;
using NorvivexProductSelect.frm;
using System.Globalization;


namespace ZalreVan
{
    public partial class FormSellFacture : Office2007Form
    {
        /// <summary>
        /// Purchaser name given to the constructor; when it is non-empty, Load types it into the
        /// purchaser combo and runs the find-person handler.
        /// </summary>
        private string m_strPurchaseName;

        public int User;
        public string Pass;
        public bool CheckPre = false;

        /// <summary>
        /// Alias for the sell grid's row collection, assigned in Load, so it is null until the form
        /// has loaded.
        /// </summary>
        private DataGridViewRowCollection SellRows;
        /// <summary>
        /// Alias for the return grid's row collection, assigned in Load alongside SellRows.
        /// </summary>
        private DataGridViewRowCollection RetRows;
        /// <summary>
        /// Rows parallel to the name combo items: the selection handler reads the row at the
        /// combo's SelectedIndex, so item order and row order must stay the same.
        /// </summary>
        private DataRow[] ComboBoxSelRows;

        /// <summary>
        /// Set to true in the save handler as soon as the user picks the update option in the
        /// confirmation dialog, before SaveFactue runs, so it stays true even if that save then
        /// fails.
        /// </summary>
        public bool flagIsDoneBuy;

        #region Properties
        public string strVersion;
        #endregion

        #region Fields
        private bool FillingForm = false;
        /// <summary>
        /// Chooses the save path: when true, saving first asks through FormMessage whether to
        /// update or insert; when false, it inserts at once.
        /// </summary>
        private bool IsFactureLoaded = false;
        private decimal initialFactureNO = 1;
        private decimal thisFormID = 0;
        private ElriRixDataSet.tblSTORE_SellFactureRow loadedSellFactureRow;
        /// <summary>
        /// Load reads this after the constructor has run and checks either the buy box or the sell
        /// box, so a caller must set it before the form is shown for it to take effect.
        /// </summary>
        public bool CheckBuyFacture = false;

        /// <summary>
        /// Product input form, created in Load with the shared connection string.
        /// </summary>
        private NorvivexProductSelect.frm.FormInput myFormInput;
        long sellSum = 0, retSum = 0, sellDisSum = 0, retDisSum = 0;
        private bool NumericEntered = false;
        /// <summary>
        /// Filled in Load with three tables, named "Quarantine", "CompanyPerson" and
        /// "GroupComponentProduct"; the Shown and selection handlers look tables up by these names,
        /// so they depend on Load having run first.
        /// </summary>
        public System.Data.DataSet myForeignDataset;
        public string headerCheckboxes = "Sell";

        /// <summary>
        /// Static reference to the most recently loaded instance, assigned in Load; a second open
        /// form replaces it.
        /// </summary>
        public static FormSellFacture globalForm;
        public decimal ID;
        /// <summary>
        /// Set to true in Load, just before any preloading of a facture number or purchaser.
        /// </summary>
        public bool bleLoadFacture = false;
        public bool bleLoadDescForm = false;
        public bool bleBtnDescription = false;
        public System.Data.DataTable tblDynamic = new System.Data.DataTable();
        /// <summary>
        /// Defaults to an empty string, so Load's Length check works when no facture number is
        /// passed.
        /// </summary>
        private string m_strFactorNumber = "";
        #endregion

        #region Controls
        private System.ComponentModel.IContainer components = null;
        private ZalreVan.ElriRixDataSetTableAdapters.tblSTORE_DynamicNameLogoDetailsTableAdapter tblSTORE_DynamicNameLogoDetailsTableAdapter;
        private ZalreVan.ElriRixDataSetTableAdapters.tblSTORE_DynamicCommentsTableAdapter tblSTORE_DynamicCommentsTableAdapter;
        private System.Windows.Forms.BindingSource tblSTOREDynamicNameLogoBindingSource;
        private ElriRixDataSet ElriRixDataSet;
        private System.Windows.Forms.BindingSource fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource;
        private System.Windows.Forms.BindingSource tblSTOREDynamicCommentsBindingSource;
        private ZalreVan.ElriRixDataSetTableAdapters.tblSTORE_DynamicNameLogoTableAdapter tblSTORE_DynamicNameLogoTableAdapter;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel1;
        private DevComponents.DotNetBar.PanelEx panelExHeader;
        private DevComponents.DotNetBar.ButtonX buttonXFactureNOSearch;
        private DevComponents.DotNetBar.LabelX labelXFactureNO;
        public DevComponents.DotNetBar.Controls.TextBoxX textBoxXFactureNO;
        private DevComponents.DotNetBar.LabelX labelXDate;
        private DevComponents.DotNetBar.Controls.GroupPanel groupPanelPreOrVirtual;
        private DevComponents.DotNetBar.PanelEx panelEx1;
        private DevComponents.DotNetBar.PanelEx panelExSeller;
        private DevComponents.DotNetBar.ButtonX buttonXFindCP;
        private DevComponents.DotNetBar.ButtonX buttonXRefreshCP;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExSellerTel;
        private DevComponents.DotNetBar.LabelX labelXRequester;
        private DevComponents.DotNetBar.Controls.ProgressBarX progressBarXCompanyPerson;
        private System.Windows.Forms.PictureBox pictureBoxSellerLogo;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExRequester;
        private DevComponents.DotNetBar.LabelX labelXPurchaserAddressLabel;
        private DevComponents.DotNetBar.LabelX labelXSellerAddressLabel;
        private DevComponents.DotNetBar.LabelX labelXPurchaserName;
        private DevComponents.DotNetBar.LabelX labelXPurchaserTelLabel;
        private DevComponents.DotNetBar.LabelX labelXSellerName;
        private DevComponents.DotNetBar.LabelX labelXPurchaserAddress;
        private DevComponents.DotNetBar.LabelX labelXSellerTelLabel;
        private DevComponents.DotNetBar.LabelX labelXPurchaserMobile;
        private DevComponents.DotNetBar.LabelX labelXSellerAddress;
        private DevComponents.DotNetBar.LabelX labelXPurchaserTel;
        private DevComponents.DotNetBar.LabelX labelXPurchaserMobileLabel;
        public DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExSellerName;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExPurchaserName;
        private DevComponents.DotNetBar.ButtonX buttonXRetGridEdit;
        private DevComponents.DotNetBar.ButtonX buttonXSellGridEdit;
        private DevComponents.DotNetBar.LabelX labelXAmount;
        private DevComponents.DotNetBar.LabelX labelXDiscountComment;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscountComment;
        private DevComponents.DotNetBar.LabelX labelXDiscount;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscount;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXAmount;
        private DevComponents.DotNetBar.PanelEx panelEx3;
        private DevComponents.DotNetBar.ButtonX buttonXDelete;
        private DevComponents.DotNetBar.ButtonX buttonXPrint;
        private DevComponents.DotNetBar.ButtonX buttonXSave;
        private DevComponents.DotNetBar.PanelEx panelEx4;
        private DevComponents.DotNetBar.LabelX labelX1;
        private DevComponents.DotNetBar.ButtonX buttonX1;
        private DevComponents.DotNetBar.ButtonX buttonX2;
        private DevComponents.DotNetBar.LabelX labelX2;
        private DevComponents.DotNetBar.Controls.ProgressBarX progressBarX1;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExRequesterBuy;
        private DevComponents.DotNetBar.LabelX labelX3;
        private DevComponents.DotNetBar.LabelX labelX4;
        private DevComponents.DotNetBar.LabelX labelX5;
        private DevComponents.DotNetBar.LabelX labelXAddressSell;
        private DevComponents.DotNetBar.LabelX labelXSellerMobile;
        private DevComponents.DotNetBar.LabelX labelXSellerTel;
        private DevComponents.DotNetBar.LabelX labelXSellerMobileLabel;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExSellerBuy;
        private DevComponents.DotNetBar.LabelX labelX7;
        public DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXSell;
        public DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXPre;
        public DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXVirtual;
        private DevComponents.DotNetBar.ButtonX buttonX3;
        public DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXBuy;
        private DevComponents.DotNetBar.PanelEx panelExComments;
        private DevComponents.DotNetBar.LabelX labelXTotalDiscount;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXTotalDiscount;
        private DevComponents.DotNetBar.LabelX labelXDiscountComment3;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscountComment3;
        private DevComponents.DotNetBar.LabelX labelXDiscount3;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscount3;
        private DevComponents.DotNetBar.LabelX labelXDiscountComment2;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscountComment2;
        private DevComponents.DotNetBar.LabelX labelXDiscount2;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscount2;
        private DevComponents.DotNetBar.LabelX labelXTotal;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXTotal;
        public DevComponents.DotNetBar.Controls.DataGridViewX dataGridViewXReturn;
        public DevComponents.DotNetBar.Controls.DataGridViewX dataGridViewXSell;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXStuffName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXSerialNO;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXPrice;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXDiscount;
        private System.Windows.Forms.DataGridViewComboBoxColumn ColumnXStoreName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXShelf;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnXStuffDamaged;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXWarranty;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXComment;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXStuffID;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnXHasSerial;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXStoreID;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXShelfID;
        private DevComponents.DotNetBar.ButtonX buttonXDescript;
        private DevComponents.DotNetBar.LabelX labelXComm;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXComm;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRStuffName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRSerialNO;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRPrice;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRDiscount;
        private System.Windows.Forms.DataGridViewComboBoxColumn ColumnXRStoreName;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRShelf;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnXRStuffDamaged;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRWarranty;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRComment;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRStuffID;
        private System.Windows.Forms.DataGridViewCheckBoxColumn ColumnXRHasSerial;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRStoreID;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnXRShelfID;
        private System.Windows.Forms.FolderBrowserDialog flbrw;
        public System.Windows.Forms.CheckBox chbpdf;
        public System.Windows.Forms.Label lblpath;
        private System.Windows.Forms.Label lblDate;
        private DevComponents.DotNetBar.LabelX labelX6;
        private FarsiLibrary.Win.Controls.FADatePicker faDatePickerDate;
        #endregion

        #region Forms
        #region Constructor

        /// <summary>
        /// The optional arguments allow a facture number, a purchaser name and a facture type to be
        /// passed in; when left out, the strings stay empty and the type falls through to selling.
        /// </summary>
        public FormSellFacture(string connName, int User, string Pass, string strFactorNum = "", string strPurchaseName = "", EFactureType fType = EFactureType.None)
        {

            // Writes the static connection string before the designer controls are built; because
            // the value is global, opening another form with a different connection changes it for
            // this form as well.
            clsGlobal.g_strConnectionString = connName;

            if (true)
            {
                InitializeComponent();

                // The facture number and purchaser name are only stored here; Load acts on them
                // once the data tables exist.
                m_strFactorNumber = strFactorNum;
                m_strPurchaseName = strPurchaseName;

                // Checks the box for the requested type, and None or any unlisted value falls back
                // to the sell box; Load may later change this according to CheckBuyFacture.
                switch (fType)
                {
                    case EFactureType.FactureSell:
                        checkBoxXSell.Checked = true;
                        break;
                    case EFactureType.PreFactureSell:
                        checkBoxXPre.Checked = true;
                        break;
                    case EFactureType.FactureBuy:
                        checkBoxXBuy.Checked = true;
                        break;
                    default:
                        checkBoxXSell.Checked = true;
                        break;

                }
            }
            else
            {
                MessageBox.Show("UserName or Password Is Incorrect", "Invalid user Or Pass",
                                MessageBoxButtons.OK, MessageBoxIcon.Hand);
                this.Close();
            }

        }

        /// <summary>
        /// Builds a yyyy/MM/dd string in the Persian calendar, padding each part with zeros; for
        /// example, year 987, month 3 and day 9 become "0987/03/09".
        /// </summary>
        private string GetPersianDate(DateTime dt)
        {
            System.Globalization.PersianCalendar pc = new System.Globalization.PersianCalendar();
            Int32 y = pc.GetYear(dt);
            Int32 m = pc.GetMonth(dt);
            Int32 d = pc.GetDayOfMonth(dt);
            return y.ToString("0000") + "/" + m.ToString("00") + "/" + d.ToString("00");
        }


        /// <summary>
        /// Does all of its setup only when clsCheck.CheckIMS3 returns true for the shared
        /// connection; otherwise it schedules the window to close.
        /// </summary>
        private void FormSellFacture_Load(object sender, System.EventArgs e)
        {
            if (clsCheck.CheckIMS3(clsGlobal.g_strConnectionString, true))
            {
                if (CheckBuyFacture)
                    checkBoxXBuy.Checked = true;
                else
                    checkBoxXSell.Checked = true;

                // Sets the keyboard input language to the fa-IR culture so typed text is entered
                // in Persian.
                System.Windows.Forms.InputLanguage.CurrentInputLanguage =
                     System.Windows.Forms.InputLanguage.FromCulture(System.Globalization.CultureInfo.CreateSpecificCulture("fa-IR"));

                FAMonthView fm = new FAMonthView();

                fm.DefaultCalendar = (System.Globalization.Calendar)fm.PersianCalendar;
                fm.DefaultCulture = fm.PersianCulture;

                #region LoadDynamicInfo
                // Each adapter's connection string is overwritten before Fill so the runtime
                // connection replaces the one set in the designer.
                tblSTORE_DynamicNameLogoDetailsTableAdapter.Connection.ConnectionString = clsGlobal.g_strConnectionString;
                tblSTORE_DynamicNameLogoDetailsTableAdapter.Fill(this.ElriRixDataSet.tblSTORE_DynamicNameLogoDetails);

                tblSTORE_DynamicNameLogoTableAdapter.Connection.ConnectionString = clsGlobal.g_strConnectionString;
                tblSTORE_DynamicNameLogoTableAdapter.Fill(this.ElriRixDataSet.tblSTORE_DynamicNameLogo);
                #endregion

                // The date picker and the date label both start at the current time; the label
                // shows it through GetPersianDate.
                faDatePickerDate.SelectedDateTime = DateTime.Now;
                lblDate.Text = GetPersianDate(DateTime.Now);

                // The grids are built by this point, so their row collections can be cached here.
                SellRows = this.dataGridViewXSell.Rows;
                RetRows = this.dataGridViewXReturn.Rows;

                myFormInput = new FormInput(clsGlobal.g_strConnectionString);

                this.WindowState = FormWindowState.Normal;

                myForeignDataset = new System.Data.DataSet();

                // Selects only the persons whose id appears as iPId in tblIMS_Quarantine, ordered
                // by chName; this order fixes the item positions in both requester combos.
                DataTable tblCompanyPerson1 = new DataTable("Quarantine");
                SqlDataAdapter dataAdapterCompanyPerson1 = new SqlDataAdapter(
                "SELECT * FROM [tblIMS_CompanyPerson] WHERE [iId] IN ( SELECT DISTINCT [iPId] FROM [tblIMS_Quarantine] )  ORDER BY [chName];"
                , clsGlobal.g_strConnectionString);
                dataAdapterCompanyPerson1.Fill(tblCompanyPerson1);
                myForeignDataset.Tables.Add(tblCompanyPerson1);

                // Selects persons whose bDelete flag is 0, ordered by name.
                DataTable tblCompanyPerson2 = new DataTable("CompanyPerson");
                SqlDataAdapter dataAdapterCompanyPerson2 = new SqlDataAdapter(
                "SELECT * FROM [tblIMS_CompanyPerson] where bDelete=0 ORDER BY [chName] "
                , clsGlobal.g_strConnectionString);
                dataAdapterCompanyPerson2.Fill(tblCompanyPerson2);
                myForeignDataset.Tables.Add(tblCompanyPerson2);

                DataTable tblGroupComponentProduct = new DataTable("GroupComponentProduct");
                SqlDataAdapter dataAdapterGroupComponentProduct = new SqlDataAdapter(
                "SELECT * FROM [tblIMS_GroupComponentProduct]", clsGlobal.g_strConnectionString);
                dataAdapterGroupComponentProduct.Fill(tblGroupComponentProduct);
                myForeignDataset.Tables.Add(tblGroupComponentProduct);

                // Processes pending window messages so the form can repaint between the queries
                // and the filling of the combo.
                System.Windows.Forms.Application.DoEvents();

                // Columns are read by position from SELECT *, so column 2 is the text shown and a
                // non-empty column 3 is added after a " ، " separator; a change to the table's
                // column order changes what is displayed.
                foreach (DataRow da in this.myForeignDataset.Tables["Quarantine"].Rows)
                {
                    if (da.ItemArray[3].ToString() != "")
                        this.comboBoxExRequesterBuy.Items.Add(da.ItemArray[2].ToString() + " ، " + da.ItemArray[3].ToString());
                    else
                        this.comboBoxExRequesterBuy.Items.Add(da.ItemArray[2].ToString());
                }
                // Selects the second item, which needs at least two Quarantine persons; with
                // fewer, setting the index throws ArgumentOutOfRangeException and Load stops here.
                comboBoxExRequesterBuy.SelectedIndex = 1;


                globalForm = this;
                bleLoadFacture = true;

                // The number is put into textBoxXFactureNO before IsFactureExist(true) is called,
                // and the FormDescription below also reads the number from that text box.
                if (this.m_strFactorNumber.Length != 0)
                {
                    this.textBoxXFactureNO.Text = this.m_strFactorNumber;
                    IsFactureExist(true);
                }
                if (this.m_strPurchaseName.Length > 0)
                {
                    // Calls the find button's handler directly, passing null for the sender and
                    // the event arguments.
                    this.comboBoxExPurchaserName.Text = this.m_strPurchaseName;
                    buttonXFindCP_Click(null, null);

                    // The description form is built only when the search filled the purchaser
                    // combo; LoadInfo runs on it and it is closed without ever being shown.
                    // Convert.ToInt32 throws if the facture number text is empty or not a whole
                    // number.
                    if (this.comboBoxExPurchaserName.Items.Count > 0)
                    {
                        FormDescription descForm = new FormDescription(clsGlobal.g_strConnectionString,Convert.ToInt32(this.textBoxXFactureNO.Text));
                        descForm.LoadInfo();
                        descForm.Close();
                    }
                }

            }
            else
            {
                // Posts CloseMe to the message queue, so the window closes after the Load handler
                // has returned and not while it is still running.
                this.BeginInvoke(new System.Windows.Forms.MethodInvoker(CloseMe));
            }
        }
        private void CloseMe()
        {
            this.Close();
        }

        /// <summary>
        /// Depends on myForeignDataset, which Load creates, and fills the second requester combo in
        /// the same order as the buy combo.
        /// </summary>
        private void FormSellFacture_Shown(object sender, EventArgs e)
        {
            Application.DoEvents();

            foreach (DataRow da in this.myForeignDataset.Tables["Quarantine"].Rows)
            {
                if (da.ItemArray[3].ToString() != "")
                    this.comboBoxExRequester.Items.Add(da.ItemArray[2].ToString() + " ، " + da.ItemArray[3].ToString());
                else
                    this.comboBoxExRequester.Items.Add(da.ItemArray[2].ToString());
            }
            // As in Load, this needs at least two Quarantine rows, or setting the index throws.
            comboBoxExRequester.SelectedIndex = 1;

            // Puts the keyboard focus on the facture number box once the window is visible.
            this.textBoxXFactureNO.Select();
        }

        #endregion

        #region Other Events

        /// <summary>
        /// Fills the contact labels from ComboBoxSelRows and then selects the requester that the
        /// Quarantine table links to the chosen person.
        /// </summary>
        private void comboBoxExPurchaserName_SelectedIndexChanged(object sender, EventArgs e)
        {
            // In buy mode, the row is found with the seller combo's index, even though this
            // handler is attached to the purchaser combo; a SelectedIndex of -1 or one past the
            // end of ComboBoxSelRows throws.
            if (checkBoxXBuy.Checked)
            {
                DataRow dr = ComboBoxSelRows[this.comboBoxExSellerName.SelectedIndex];

                // Columns 22, 18 and 8 of the person row are taken by position as address, mobile
                // and telephone.
                this.labelXSellerAddress.Text = dr.ItemArray[22].ToString();
                this.labelXSellerMobile.Text = dr.ItemArray[18].ToString();
                this.labelXSellerTel.Text = dr.ItemArray[8].ToString();

                DataTable tbl = new System.Data.DataTable();
                SqlDataAdapter ada = new System.Data.SqlClient.SqlDataAdapter(
                "SELECT * FROM [tblIMS_CompanyPerson] WHERE [iId] IN ( SELECT DISTINCT [iPId] FROM [tblIMS_Quarantine] WHERE [iCPId] = @iCPId);"
                , clsGlobal.g_strConnectionString);
                // Finds the persons recorded as iPId on Quarantine rows whose iCPId is this
                // person's iId.
                ada.SelectCommand.Parameters.AddWithValue("@iCPId", dr["iId"]);
                ada.Fill(tbl);
                if (tbl.Rows.Count > 0)
                {
                    // Only the first person returned is used, and the query has no ORDER BY, so
                    // with several matches the choice is left to the database. The index in the
                    // Quarantine table is used as the combo index because the items were added in
                    // table order. The loop keeps going after a match, so the last matching
                    // position wins, and the (int) casts need both iId columns to hold Int32
                    // values.
                    for (int i = 0; i < this.myForeignDataset.Tables["Quarantine"].Rows.Count; i++)
                    {
                        if ((int)this.myForeignDataset.Tables["Quarantine"].Rows[i]["iId"] == (int)tbl.Rows[0]["iId"])
                        {
                            this.comboBoxExRequester.SelectedIndex = i;
                        }
                    }
                }
                
            }
            // This test is separate from the buy test above, so if a buy box and one of these
            // boxes were both checked, both blocks would run and the last one would set the
            // requester.
            if (checkBoxXPre.Checked || checkBoxXSell.Checked || checkBoxXVirtual.Checked)
            {
                // The row comes from the purchaser combo's own index, and that index must be valid
                // in ComboBoxSelRows.
                DataRow dr = ComboBoxSelRows[this.comboBoxExPurchaserName.SelectedIndex];

                this.labelXPurchaserAddress.Text = dr.ItemArray[22].ToString();
                this.labelXPurchaserMobile.Text = dr.ItemArray[18].ToString();
                this.labelXPurchaserTel.Text = dr.ItemArray[8].ToString();

                DataTable tbl = new System.Data.DataTable();
                SqlDataAdapter ada = new System.Data.SqlClient.SqlDataAdapter(
                "SELECT * FROM [tblIMS_CompanyPerson] WHERE [iId] IN ( SELECT DISTINCT [iPId] FROM [tblIMS_Quarantine] WHERE [iCPId] = @iCPId);"
                , clsGlobal.g_strConnectionString);
                ada.SelectCommand.Parameters.AddWithValue("@iCPId", dr["iId"]);
                ada.Fill(tbl);
                if (tbl.Rows.Count > 0)
                {
                    for (int i = 0; i < this.myForeignDataset.Tables["Quarantine"].Rows.Count; i++)
                    {
                        if ((int)this.myForeignDataset.Tables["Quarantine"].Rows[i]["iId"] == (int)tbl.Rows[0]["iId"])
                        {
                            // Any exception from setting the index is dropped, so the requester
                            // keeps its earlier selection.
                            try
                            {
                                this.comboBoxExRequester.SelectedIndex = i;
                            }
                            catch (Exception)
                            { } 
                        }
                    }
                }
                
            }
        }

        private void comboBoxExRequester_SelectedIndexChanged(object sender, EventArgs e)
        {
        }


        /// <summary>
        /// Writes a row to tblSTORE_iniFactures only for buy factures: the 'Buy' row is inserted
        /// when it is missing and updated when it exists, and either way LastNO is set to the
        /// current facture number text.
        /// </summary>
        private void SaveINITable()
        {
            if (checkBoxXBuy.Checked)
            {
                DataTable tbl = new DataTable("tblSTORE_iniFactures");
                SqlDataAdapter ada = new System.Data.SqlClient.SqlDataAdapter(
                "SELECT * FROM [tblSTORE_iniFactures] WHERE [FactureName] = 'Buy'"
                , clsGlobal.g_strConnectionString);
                ada.Fill(tbl);

                // No 'Buy' row yet, so one is inserted with an empty SellerName.
                if (tbl.Rows.Count == 0)
                {
                    SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(clsGlobal.g_strConnectionString);
                    SqlCommand sqlcmd = new SqlCommand();
                    sqlcmd.CommandType = System.Data.CommandType.Text;
                    sqlcmd.CommandText =
                       "INSERT INTO [dbo].[tblSTORE_iniFactures] ([FactureName], [SellerName], [LastNO]) VALUES " +
                       "('Buy', '' , @LastNO)";
                    // The number goes in as a string parameter, so SQL Server converts it to the
                    // LastNO column type and raises an error if the text cannot be converted.
                    sqlcmd.Parameters.AddWithValue("@LastNO", this.textBoxXFactureNO.Text);

                    sqlcmd.Connection = sqlCon;
                    sqlCon.Open();
                    sqlcmd.ExecuteNonQuery();
                    sqlCon.Close();

                }
                else
                {
                    // The 'Buy' row already exists, so only LastNO is overwritten and nothing new
                    // is inserted.
                    SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(clsGlobal.g_strConnectionString);
                    SqlCommand sqlcmd = new SqlCommand();
                    sqlcmd.CommandType = System.Data.CommandType.Text;
                    sqlcmd.CommandText =
                       "UPDATE [dbo].[tblSTORE_iniFactures] SET [LastNO]= @LastNO WHERE [FactureName]='Buy'";
                    sqlcmd.Parameters.AddWithValue("@LastNO", this.textBoxXFactureNO.Text);

                    sqlcmd.Connection = sqlCon;
                    sqlCon.Open();
                    sqlcmd.ExecuteNonQuery();
                    sqlCon.Close();
                }
            }

            else
            {
            }
        }

        /// <summary>
        /// Stops before opening a connection when IsValuesValid returns false. After that, one open
        /// connection and its command are shared by every SaveFactue call below.
        /// </summary>
        private void buttonXSave_Click(object sender, EventArgs e)
        {

            if (!IsValuesValid())
                return;

            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(clsGlobal.g_strConnectionString);
            sqlCon.Open();
            SqlCommand sqlcmd = sqlCon.CreateCommand();

            // A facture loaded from the database needs the user to choose between updating it and
            // saving it as a new facture.
            if (IsFactureLoaded)
            {
                // The dialog is modal, and its result is then read through the static
                // FormMessage.globalForm fields, not through this instance.
                FormMessage frmMes = new FormMessage();
                frmMes.ShowDialog();

                // bleButton must be set as well as the update box; the update and new-facture
                // checks are separate ifs, so both can run in one click.
                if (FormMessage.globalForm.checkBoxXUpdate.Checked & FormMessage.globalForm.bleButton)
                {
                    flagIsDoneBuy = true;
                    
                    try
                    {
                        // Passes "rowUpdate" to SaveFactue; on success the save and print buttons
                        // are enabled and IsFactureExist(false) is called, and any exception is
                        // shown to the user instead of being raised again.
                        SaveFactue("rowUpdate", sqlcmd);
                        MessageBox.Show("ثبت با موفقیت انجام شد", "Success",
                            MessageBoxButtons.OK, MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);

                        this.buttonXSave.Enabled = true;
                        this.buttonXPrint.Enabled = true;
                        IsFactureExist(false);
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("ثبت انجام نشد\n" + ex.Message, "Rollback",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                    }
                }

                if (FormMessage.globalForm.checkBoxXNew.Checked && FormMessage.globalForm.bleButton) // If "New Facture" CheckBox is selected
                {
                    try
                    {
                        // Looks up the typed number in tblSTORE_SellFacture; if it is already
                        // there, only a duplicate warning is shown and nothing is saved.
                        DataTable tbl = new DataTable();
                        SqlDataAdapter ada = new SqlDataAdapter(
                          "select * from [tblSTORE_SellFacture] where FactureNO = @FactureNO"
                          , clsGlobal.g_strConnectionString);
                        ada.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                        ada.Fill(tbl);
                        if (tbl.Rows.Count > 0)
                        {
                            MessageBox.Show("شماره فاکتور تکراری می باشد");
                        }
                        else
                        {
                            // SaveFactue inserts first and SaveINITable runs only if that
                            // succeeded, so a failed insert leaves the stored last number as it
                            // was; the search button is then disabled.
                            SaveFactue("rowInsert", sqlcmd);
                            SaveINITable();
                            this.buttonXFactureNOSearch.Enabled = false;
                            MessageBox.Show("ثبت با موفقیت انجام شد", "Success",
                            MessageBoxButtons.OK, MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);

                            this.buttonXSave.Enabled = true;
                            this.buttonXPrint.Enabled = true;
                            IsFactureExist(false);
                        }

                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("ثبت انجام نشد\n" + ex.Message, "Rollback",
                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                           MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                    }
                }

                // When the dialog's cancel flag is set, the connection opened at the top of this
                // handler is closed.
                if (FormMessage.globalForm.bleCancelButton)
                {
                    sqlCon.Close();
                }
            }

            else //Facture Is Not Loaded
            {
                // A new facture goes straight to the insert path with no confirmation and no
                // duplicate-number check; an exception from SaveFactue or SaveINITable is caught
                // and shown in a message box.
                try
                {
                    SaveFactue("rowInsert", sqlcmd);
                    SaveINITable();
                    this.buttonXFactureNOSearch.Enabled = false;
                    MessageBox.Show("ثبت با موفقیت انجام شد", "Success",
                            MessageBoxButtons.OK, MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);

                    this.buttonXSave.Enabled = true;
                    this.buttonXPrint.Enabled = true;
                    IsFactureExist(false);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("ثبت انجام نشد\n" + ex.Message, "Rollback",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                        MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                }
            }
        }
        #endregion

        #endregion


    }
}
