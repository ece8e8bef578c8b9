using System.Drawing;
using DevComponents.DotNetBar;

namespace ZalreVan
{
    partial class FormSellFacture
    {
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormSellFacture));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyleReturn = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyleSell = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            this.tblSTORE_DynamicNameLogoDetailsTableAdapter = new ZalreVan.ElriRixDataSetTableAdapters.tblSTORE_DynamicNameLogoDetailsTableAdapter();
            this.tblSTORE_DynamicCommentsTableAdapter = new ZalreVan.ElriRixDataSetTableAdapters.tblSTORE_DynamicCommentsTableAdapter();
            this.tblSTOREDynamicNameLogoBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.ElriRixDataSet = new ZalreVan.ElriRixDataSet();
            this.fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.tblSTOREDynamicCommentsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.tblSTORE_DynamicNameLogoTableAdapter = new ZalreVan.ElriRixDataSetTableAdapters.tblSTORE_DynamicNameLogoTableAdapter();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panelEx4 = new DevComponents.DotNetBar.PanelEx();
            this.labelX1 = new DevComponents.DotNetBar.LabelX();
            this.buttonX1 = new DevComponents.DotNetBar.ButtonX();
            this.buttonX2 = new DevComponents.DotNetBar.ButtonX();
            this.labelX2 = new DevComponents.DotNetBar.LabelX();
            this.progressBarX1 = new DevComponents.DotNetBar.Controls.ProgressBarX();
            this.comboBoxExRequesterBuy = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.labelX3 = new DevComponents.DotNetBar.LabelX();
            this.labelX4 = new DevComponents.DotNetBar.LabelX();
            this.labelX5 = new DevComponents.DotNetBar.LabelX();
            this.labelXAddressSell = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerMobile = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerTel = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerMobileLabel = new DevComponents.DotNetBar.LabelX();
            this.comboBoxExSellerBuy = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.panelEx1 = new DevComponents.DotNetBar.PanelEx();
            this.textBoxXAmount = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXAmount = new DevComponents.DotNetBar.LabelX();
            this.labelXDiscountComment = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscountComment = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscount = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscount = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.buttonXRetGridEdit = new DevComponents.DotNetBar.ButtonX();
            this.dataGridViewXReturn = new DevComponents.DotNetBar.Controls.DataGridViewX();
            this.ColumnXRStuffName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRSerialNO = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRPrice = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRDiscount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRStoreName = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.ColumnXRShelf = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRStuffDamaged = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnXRWarranty = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRComment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRStuffID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRHasSerial = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnXRStoreID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXRShelfID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.buttonXSellGridEdit = new DevComponents.DotNetBar.ButtonX();
            this.dataGridViewXSell = new DevComponents.DotNetBar.Controls.DataGridViewX();
            this.ColumnXStuffName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXSerialNO = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXPrice = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXDiscount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXStoreName = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.ColumnXShelf = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXStuffDamaged = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnXWarranty = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXComment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXStuffID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXHasSerial = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ColumnXStoreID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnXShelfID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panelExComments = new DevComponents.DotNetBar.PanelEx();
            this.lblpath = new System.Windows.Forms.Label();
            this.chbpdf = new System.Windows.Forms.CheckBox();
            this.buttonXDescript = new DevComponents.DotNetBar.ButtonX();
            this.labelXTotalDiscount = new DevComponents.DotNetBar.LabelX();
            this.textBoxXTotalDiscount = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscountComment3 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscountComment3 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscount3 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscount3 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscountComment2 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscountComment2 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscount2 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscount2 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXTotal = new DevComponents.DotNetBar.LabelX();
            this.textBoxXTotal = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.panelEx3 = new DevComponents.DotNetBar.PanelEx();
            this.labelXComm = new DevComponents.DotNetBar.LabelX();
            this.textBoxXComm = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.buttonX3 = new DevComponents.DotNetBar.ButtonX();
            this.buttonXDelete = new DevComponents.DotNetBar.ButtonX();
            this.buttonXPrint = new DevComponents.DotNetBar.ButtonX();
            this.buttonXSave = new DevComponents.DotNetBar.ButtonX();
            this.panelExSeller = new DevComponents.DotNetBar.PanelEx();
            this.lblDate = new System.Windows.Forms.Label();
            this.labelX6 = new DevComponents.DotNetBar.LabelX();
            this.labelX7 = new DevComponents.DotNetBar.LabelX();
            this.buttonXFindCP = new DevComponents.DotNetBar.ButtonX();
            this.buttonXRefreshCP = new DevComponents.DotNetBar.ButtonX();
            this.comboBoxExSellerTel = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.labelXRequester = new DevComponents.DotNetBar.LabelX();
            this.progressBarXCompanyPerson = new DevComponents.DotNetBar.Controls.ProgressBarX();
            this.pictureBoxSellerLogo = new System.Windows.Forms.PictureBox();
            this.comboBoxExRequester = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.labelXPurchaserAddressLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerAddressLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXPurchaserName = new DevComponents.DotNetBar.LabelX();
            this.labelXPurchaserTelLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerName = new DevComponents.DotNetBar.LabelX();
            this.labelXPurchaserAddress = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerTelLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXPurchaserMobile = new DevComponents.DotNetBar.LabelX();
            this.labelXSellerAddress = new DevComponents.DotNetBar.LabelX();
            this.labelXPurchaserTel = new DevComponents.DotNetBar.LabelX();
            this.labelXPurchaserMobileLabel = new DevComponents.DotNetBar.LabelX();
            this.comboBoxExSellerName = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.comboBoxExPurchaserName = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panelExHeader = new DevComponents.DotNetBar.PanelEx();
            this.groupPanelPreOrVirtual = new DevComponents.DotNetBar.Controls.GroupPanel();
            this.checkBoxXSell = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.checkBoxXPre = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.checkBoxXVirtual = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.checkBoxXBuy = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.buttonXFactureNOSearch = new DevComponents.DotNetBar.ButtonX();
            this.labelXFactureNO = new DevComponents.DotNetBar.LabelX();
            this.textBoxXFactureNO = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.faDatePickerDate = new FarsiLibrary.Win.Controls.FADatePicker();
            this.labelXDate = new DevComponents.DotNetBar.LabelX();
            this.flbrw = new System.Windows.Forms.FolderBrowserDialog();
            ((System.ComponentModel.ISupportInitialize)(this.tblSTOREDynamicNameLogoBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ElriRixDataSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tblSTOREDynamicCommentsBindingSource)).BeginInit();
            this.tableLayoutPanel1.SuspendLayout();
            this.panelEx4.SuspendLayout();
            this.panelEx1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXReturn)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXSell)).BeginInit();
            this.panelExComments.SuspendLayout();
            this.panelEx3.SuspendLayout();
            this.panelExSeller.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxSellerLogo)).BeginInit();
            this.panel1.SuspendLayout();
            this.panelExHeader.SuspendLayout();
            this.groupPanelPreOrVirtual.SuspendLayout();
            this.SuspendLayout();
            // 
            // tblSTORE_DynamicNameLogoDetailsTableAdapter
            // 
            this.tblSTORE_DynamicNameLogoDetailsTableAdapter.ClearBeforeFill = true;
            // 
            // tblSTORE_DynamicCommentsTableAdapter
            // 
            this.tblSTORE_DynamicCommentsTableAdapter.ClearBeforeFill = true;
            // 
            // tblSTOREDynamicNameLogoBindingSource
            // 
            this.tblSTOREDynamicNameLogoBindingSource.DataMember = "tblSTORE_DynamicNameLogo";
            this.tblSTOREDynamicNameLogoBindingSource.DataSource = this.ElriRixDataSet;
            // 
            // ElriRixDataSet
            // 
            this.ElriRixDataSet.DataSetName = "ElriRixDataSet";
            this.ElriRixDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource
            // 
            this.fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource.DataMember = "FK_tblSTORE_DynamicNameLogoDetails_tblSTORE_DynamicNameLogo";
            this.fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource.DataSource = this.tblSTOREDynamicNameLogoBindingSource;
            // 
            // tblSTOREDynamicCommentsBindingSource
            // 
            this.tblSTOREDynamicCommentsBindingSource.DataMember = "tblSTORE_DynamicComments";
            // 
            // tblSTORE_DynamicNameLogoTableAdapter
            // 
            this.tblSTORE_DynamicNameLogoTableAdapter.ClearBeforeFill = true;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.panelEx4, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.panelEx1, 0, 3);
            this.tableLayoutPanel1.Controls.Add(this.panelExComments, 0, 4);
            this.tableLayoutPanel1.Controls.Add(this.panelEx3, 0, 5);
            this.tableLayoutPanel1.Controls.Add(this.panelExSeller, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 7;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.489796F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.35867F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 0F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.53606F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.22455F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.32738F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 2.835252F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(730, 513);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // panelEx4
            // 
            this.panelEx4.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelEx4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelEx4.Controls.Add(this.labelX1);
            this.panelEx4.Controls.Add(this.buttonX1);
            this.panelEx4.Controls.Add(this.buttonX2);
            this.panelEx4.Controls.Add(this.labelX2);
            this.panelEx4.Controls.Add(this.progressBarX1);
            this.panelEx4.Controls.Add(this.comboBoxExRequesterBuy);
            this.panelEx4.Controls.Add(this.labelX3);
            this.panelEx4.Controls.Add(this.labelX4);
            this.panelEx4.Controls.Add(this.labelX5);
            this.panelEx4.Controls.Add(this.labelXAddressSell);
            this.panelEx4.Controls.Add(this.labelXSellerMobile);
            this.panelEx4.Controls.Add(this.labelXSellerTel);
            this.panelEx4.Controls.Add(this.labelXSellerMobileLabel);
            this.panelEx4.Controls.Add(this.comboBoxExSellerBuy);
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx4.Location = new System.Drawing.Point(3, 202);
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.Size = new System.Drawing.Size(724, 1);
            this.panelEx4.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelEx4.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panelEx4.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panelEx4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panelEx4.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panelEx4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panelEx4.Style.GradientAngle = 90;
            this.panelEx4.TabIndex = 70;
            // 
            // labelX1
            // 
            this.labelX1.AutoSize = true;
            this.labelX1.BackColor = System.Drawing.Color.Transparent;
            this.labelX1.Location = new System.Drawing.Point(288, 71);
            this.labelX1.Name = "labelX1";
            this.labelX1.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX1.Size = new System.Drawing.Size(64, 14);
            this.labelX1.TabIndex = 10;
            this.labelX1.Text = " تلفن همراه :";
            // 
            // buttonX1
            // 
            this.buttonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb;
            this.buttonX1.Image = ((System.Drawing.Image)(resources.GetObject("buttonX1.Image")));
            this.buttonX1.ImageFixedSize = new System.Drawing.Size(15, 15);
            this.buttonX1.Location = new System.Drawing.Point(190, 33);
            this.buttonX1.Name = "buttonX1";
            this.buttonX1.Size = new System.Drawing.Size(24, 20);
            this.buttonX1.TabIndex = 3;
            this.buttonX1.Tooltip = "جستجو";
            this.buttonX1.Click += new System.EventHandler(this.buttonX1_Click);
            // 
            // buttonX2
            // 
            this.buttonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb;
            this.buttonX2.Image = ((System.Drawing.Image)(resources.GetObject("buttonX2.Image")));
            this.buttonX2.ImageFixedSize = new System.Drawing.Size(15, 15);
            this.buttonX2.Location = new System.Drawing.Point(165, 33);
            this.buttonX2.Name = "buttonX2";
            this.buttonX2.Size = new System.Drawing.Size(24, 20);
            this.buttonX2.TabIndex = 4;
            this.buttonX2.Tooltip = "بازیابی تمامی رکوردها";
            this.buttonX2.Click += new System.EventHandler(this.buttonX2_Click);
            // 
            // labelX2
            // 
            this.labelX2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelX2.BackColor = System.Drawing.Color.Transparent;
            this.labelX2.Location = new System.Drawing.Point(597, 9);
            this.labelX2.Name = "labelX2";
            this.labelX2.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX2.Size = new System.Drawing.Size(119, 14);
            this.labelX2.TabIndex = 0;
            this.labelX2.Text = " پرسنل درخواست کننده :";
            // 
            // progressBarX1
            // 
            this.progressBarX1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.progressBarX1.BackColor = System.Drawing.Color.Transparent;
            this.progressBarX1.Location = new System.Drawing.Point(220, 32);
            this.progressBarX1.Name = "progressBarX1";
            this.progressBarX1.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.progressBarX1.Size = new System.Drawing.Size(394, 20);
            this.progressBarX1.TabIndex = 12;
            this.progressBarX1.Text = "Reading From CompanyPerson Table, Please Wait...";
            this.progressBarX1.TextVisible = true;
            this.progressBarX1.Value = 50;
            this.progressBarX1.Visible = false;
            // 
            // comboBoxExRequesterBuy
            // 
            this.comboBoxExRequesterBuy.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExRequesterBuy.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExRequesterBuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxExRequesterBuy.FormattingEnabled = true;
            this.comboBoxExRequesterBuy.ItemHeight = 14;
            this.comboBoxExRequesterBuy.Location = new System.Drawing.Point(164, 6);
            this.comboBoxExRequesterBuy.Name = "comboBoxExRequesterBuy";
            this.comboBoxExRequesterBuy.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExRequesterBuy.Size = new System.Drawing.Size(432, 20);
            this.comboBoxExRequesterBuy.TabIndex = 1;
            this.comboBoxExRequesterBuy.SelectedIndexChanged += new System.EventHandler(this.comboBoxExRequesterBuy_SelectedIndexChanged);
            // 
            // labelX3
            // 
            this.labelX3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelX3.AutoSize = true;
            this.labelX3.BackColor = System.Drawing.Color.Transparent;
            this.labelX3.Location = new System.Drawing.Point(654, 53);
            this.labelX3.Name = "labelX3";
            this.labelX3.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX3.Size = new System.Drawing.Size(45, 14);
            this.labelX3.TabIndex = 7;
            this.labelX3.Text = " نشانی :";
            // 
            // labelX4
            // 
            this.labelX4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelX4.AutoSize = true;
            this.labelX4.BackColor = System.Drawing.Color.Transparent;
            this.labelX4.Location = new System.Drawing.Point(646, 33);
            this.labelX4.Name = "labelX4";
            this.labelX4.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX4.Size = new System.Drawing.Size(49, 14);
            this.labelX4.TabIndex = 6;
            this.labelX4.Text = "فروشنده :";
            // 
            // labelX5
            // 
            this.labelX5.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelX5.AutoSize = true;
            this.labelX5.BackColor = System.Drawing.Color.Transparent;
            this.labelX5.Location = new System.Drawing.Point(661, 70);
            this.labelX5.Name = "labelX5";
            this.labelX5.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX5.Size = new System.Drawing.Size(34, 14);
            this.labelX5.TabIndex = 5;
            this.labelX5.Text = " تلفن :";
            // 
            // labelXAddressSell
            // 
            this.labelXAddressSell.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXAddressSell.BackColor = System.Drawing.Color.Transparent;
            this.labelXAddressSell.Location = new System.Drawing.Point(149, 53);
            this.labelXAddressSell.Name = "labelXAddressSell";
            this.labelXAddressSell.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXAddressSell.Size = new System.Drawing.Size(495, 14);
            this.labelXAddressSell.TabIndex = 5;
            this.labelXAddressSell.Text = "...";
            // 
            // labelXSellerMobile
            // 
            this.labelXSellerMobile.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerMobile.Location = new System.Drawing.Point(66, 71);
            this.labelXSellerMobile.Name = "labelXSellerMobile";
            this.labelXSellerMobile.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerMobile.Size = new System.Drawing.Size(216, 14);
            this.labelXSellerMobile.TabIndex = 11;
            this.labelXSellerMobile.Text = "...";
            // 
            // labelXSellerTel
            // 
            this.labelXSellerTel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXSellerTel.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerTel.Location = new System.Drawing.Point(358, 71);
            this.labelXSellerTel.Name = "labelXSellerTel";
            this.labelXSellerTel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerTel.Size = new System.Drawing.Size(286, 14);
            this.labelXSellerTel.TabIndex = 9;
            this.labelXSellerTel.Text = "...";
            // 
            // labelXSellerMobileLabel
            // 
            this.labelXSellerMobileLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXSellerMobileLabel.AutoSize = true;
            this.labelXSellerMobileLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerMobileLabel.Location = new System.Drawing.Point(442, 70);
            this.labelXSellerMobileLabel.Name = "labelXSellerMobileLabel";
            this.labelXSellerMobileLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerMobileLabel.Size = new System.Drawing.Size(64, 14);
            this.labelXSellerMobileLabel.TabIndex = 8;
            this.labelXSellerMobileLabel.Text = " تلفن همراه :";
            // 
            // comboBoxExSellerBuy
            // 
            this.comboBoxExSellerBuy.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExSellerBuy.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExSellerBuy.FormattingEnabled = true;
            this.comboBoxExSellerBuy.ItemHeight = 14;
            this.comboBoxExSellerBuy.Location = new System.Drawing.Point(221, 33);
            this.comboBoxExSellerBuy.Name = "comboBoxExSellerBuy";
            this.comboBoxExSellerBuy.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExSellerBuy.Size = new System.Drawing.Size(407, 20);
            this.comboBoxExSellerBuy.Sorted = true;
            this.comboBoxExSellerBuy.TabIndex = 33;
            this.comboBoxExSellerBuy.SelectedIndexChanged += new System.EventHandler(this.comboBoxExPurchaserNameBuy_SelectedIndexChanged);
            // 
            // panelEx1
            // 
            this.panelEx1.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelEx1.Controls.Add(this.textBoxXAmount);
            this.panelEx1.Controls.Add(this.labelXAmount);
            this.panelEx1.Controls.Add(this.labelXDiscountComment);
            this.panelEx1.Controls.Add(this.textBoxXDiscountComment);
            this.panelEx1.Controls.Add(this.labelXDiscount);
            this.panelEx1.Controls.Add(this.textBoxXDiscount);
            this.panelEx1.Controls.Add(this.buttonXRetGridEdit);
            this.panelEx1.Controls.Add(this.dataGridViewXReturn);
            this.panelEx1.Controls.Add(this.buttonXSellGridEdit);
            this.panelEx1.Controls.Add(this.dataGridViewXSell);
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx1.Location = new System.Drawing.Point(3, 202);
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.Size = new System.Drawing.Size(724, 125);
            this.panelEx1.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panelEx1.Style.GradientAngle = 90;
            this.panelEx1.TabIndex = 3;
            // 
            // textBoxXAmount
            // 
            this.textBoxXAmount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXAmount.Border.Class = "TextBoxBorder";
            this.textBoxXAmount.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXAmount.Location = new System.Drawing.Point(9, 99);
            this.textBoxXAmount.MaxLength = 25;
            this.textBoxXAmount.Name = "textBoxXAmount";
            this.textBoxXAmount.ReadOnly = true;
            this.textBoxXAmount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.textBoxXAmount.Size = new System.Drawing.Size(115, 20);
            this.textBoxXAmount.TabIndex = 9;
            this.textBoxXAmount.Text = "0";
            // 
            // labelXAmount
            // 
            this.labelXAmount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelXAmount.BackColor = System.Drawing.Color.Transparent;
            this.labelXAmount.Location = new System.Drawing.Point(129, 105);
            this.labelXAmount.Name = "labelXAmount";
            this.labelXAmount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXAmount.Size = new System.Drawing.Size(30, 14);
            this.labelXAmount.TabIndex = 8;
            this.labelXAmount.Text = " مبلغ:";
            // 
            // labelXDiscountComment
            // 
            this.labelXDiscountComment.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscountComment.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscountComment.Location = new System.Drawing.Point(530, 104);
            this.labelXDiscountComment.Name = "labelXDiscountComment";
            this.labelXDiscountComment.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscountComment.Size = new System.Drawing.Size(35, 14);
            this.labelXDiscountComment.TabIndex = 6;
            this.labelXDiscountComment.Text = "بابت : ";
            // 
            // textBoxXDiscountComment
            // 
            this.textBoxXDiscountComment.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscountComment.Border.Class = "TextBoxBorder";
            this.textBoxXDiscountComment.Location = new System.Drawing.Point(189, 99);
            this.textBoxXDiscountComment.Name = "textBoxXDiscountComment";
            this.textBoxXDiscountComment.Size = new System.Drawing.Size(330, 20);
            this.textBoxXDiscountComment.TabIndex = 7;
            // 
            // labelXDiscount
            // 
            this.labelXDiscount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscount.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscount.Location = new System.Drawing.Point(670, 99);
            this.labelXDiscount.Name = "labelXDiscount";
            this.labelXDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscount.Size = new System.Drawing.Size(42, 14);
            this.labelXDiscount.TabIndex = 4;
            this.labelXDiscount.Text = " تخفیف : ";
            // 
            // textBoxXDiscount
            // 
            this.textBoxXDiscount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscount.Border.Class = "TextBoxBorder";
            this.textBoxXDiscount.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXDiscount.Location = new System.Drawing.Point(583, 99);
            this.textBoxXDiscount.MaxLength = 0;
            this.textBoxXDiscount.Name = "textBoxXDiscount";
            this.textBoxXDiscount.Size = new System.Drawing.Size(63, 20);
            this.textBoxXDiscount.TabIndex = 5;
            this.textBoxXDiscount.WatermarkText = "0";
            this.textBoxXDiscount.TextChanged += new System.EventHandler(this.textBoxXDiscount_TextChanged);
            // 
            // buttonXRetGridEdit
            // 
            this.buttonXRetGridEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXRetGridEdit.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonXRetGridEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.buttonXRetGridEdit.Location = new System.Drawing.Point(646, 48);
            this.buttonXRetGridEdit.Name = "buttonXRetGridEdit";
            this.buttonXRetGridEdit.Size = new System.Drawing.Size(76, 35);
            this.buttonXRetGridEdit.TabIndex = 2;
            this.buttonXRetGridEdit.Text = "لیست مرجوعی";
            this.buttonXRetGridEdit.Click += new System.EventHandler(this.buttonXRetGridEdit_Click);
            // 
            // dataGridViewXReturn
            // 
            this.dataGridViewXReturn.AllowUserToAddRows = false;
            this.dataGridViewXReturn.AllowUserToDeleteRows = false;
            this.dataGridViewXReturn.AllowUserToResizeRows = false;
            this.dataGridViewXReturn.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dataGridViewXReturn.BackgroundColor = System.Drawing.Color.Gainsboro;
            this.dataGridViewXReturn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridViewXReturn.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColumnXRStuffName,
            this.ColumnXRSerialNO,
            this.ColumnXRCount,
            this.ColumnXRPrice,
            this.ColumnXRDiscount,
            this.ColumnXRStoreName,
            this.ColumnXRShelf,
            this.ColumnXRStuffDamaged,
            this.ColumnXRWarranty,
            this.ColumnXRComment,
            this.ColumnXRStuffID,
            this.ColumnXRHasSerial,
            this.ColumnXRStoreID,
            this.ColumnXRShelfID});
            dataGridViewCellStyleReturn.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyleReturn.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyleReturn.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            dataGridViewCellStyleReturn.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyleReturn.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyleReturn.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyleReturn.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewXReturn.DefaultCellStyle = dataGridViewCellStyleReturn;
            this.dataGridViewXReturn.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(208)))), ((int)(((byte)(215)))), ((int)(((byte)(229)))));
            this.dataGridViewXReturn.Location = new System.Drawing.Point(9, 45);
            this.dataGridViewXReturn.MultiSelect = false;
            this.dataGridViewXReturn.Name = "dataGridViewXReturn";
            this.dataGridViewXReturn.ReadOnly = true;
            this.dataGridViewXReturn.RowHeadersVisible = false;
            this.dataGridViewXReturn.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dataGridViewXReturn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dataGridViewXReturn.Size = new System.Drawing.Size(636, 48);
            this.dataGridViewXReturn.TabIndex = 3;
            // 
            // ColumnXRStuffName
            // 
            this.ColumnXRStuffName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXRStuffName.HeaderText = "نام کالا";
            this.ColumnXRStuffName.Name = "ColumnXRStuffName";
            this.ColumnXRStuffName.ReadOnly = true;
            this.ColumnXRStuffName.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnXRStuffName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.ColumnXRStuffName.Width = 149;
            // 
            // ColumnXRSerialNO
            // 
            this.ColumnXRSerialNO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            dataGridViewCellStyle2.Format = "N0";
            dataGridViewCellStyle2.NullValue = null;
            this.ColumnXRSerialNO.DefaultCellStyle = dataGridViewCellStyle2;
            this.ColumnXRSerialNO.HeaderText = "شمارۀ سریال";
            this.ColumnXRSerialNO.MaxInputLength = 15;
            this.ColumnXRSerialNO.Name = "ColumnXRSerialNO";
            this.ColumnXRSerialNO.ReadOnly = true;
            this.ColumnXRSerialNO.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.ColumnXRSerialNO.Width = 95;
            // 
            // ColumnXRCount
            // 
            this.ColumnXRCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXRCount.HeaderText = "تعداد";
            this.ColumnXRCount.Name = "ColumnXRCount";
            this.ColumnXRCount.ReadOnly = true;
            this.ColumnXRCount.Width = 50;
            // 
            // ColumnXRPrice
            // 
            this.ColumnXRPrice.HeaderText = "قیمت";
            this.ColumnXRPrice.Name = "ColumnXRPrice";
            this.ColumnXRPrice.ReadOnly = true;
            // 
            // ColumnXRDiscount
            // 
            this.ColumnXRDiscount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXRDiscount.HeaderText = "تخفیف";
            this.ColumnXRDiscount.Name = "ColumnXRDiscount";
            this.ColumnXRDiscount.ReadOnly = true;
            this.ColumnXRDiscount.Width = 45;
            // 
            // ColumnXRStoreName
            // 
            this.ColumnXRStoreName.HeaderText = "نام انبار";
            this.ColumnXRStoreName.Name = "ColumnXRStoreName";
            this.ColumnXRStoreName.ReadOnly = true;
            this.ColumnXRStoreName.Visible = false;
            // 
            // ColumnXRShelf
            // 
            this.ColumnXRShelf.HeaderText = "قفسه";
            this.ColumnXRShelf.Name = "ColumnXRShelf";
            this.ColumnXRShelf.ReadOnly = true;
            this.ColumnXRShelf.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnXRShelf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.ColumnXRShelf.Visible = false;
            this.ColumnXRShelf.Width = 50;
            // 
            // ColumnXRStuffDamaged
            // 
            this.ColumnXRStuffDamaged.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXRStuffDamaged.HeaderText = "معیوب";
            this.ColumnXRStuffDamaged.Name = "ColumnXRStuffDamaged";
            this.ColumnXRStuffDamaged.ReadOnly = true;
            this.ColumnXRStuffDamaged.Visible = false;
            this.ColumnXRStuffDamaged.Width = 40;
            // 
            // ColumnXRWarranty
            // 
            this.ColumnXRWarranty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXRWarranty.HeaderText = "گارانتی";
            this.ColumnXRWarranty.Name = "ColumnXRWarranty";
            this.ColumnXRWarranty.ReadOnly = true;
            this.ColumnXRWarranty.Visible = false;
            this.ColumnXRWarranty.Width = 45;
            // 
            // ColumnXRComment
            // 
            this.ColumnXRComment.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXRComment.HeaderText = "توضیحات";
            this.ColumnXRComment.Name = "ColumnXRComment";
            this.ColumnXRComment.ReadOnly = true;
            this.ColumnXRComment.Width = 192;
            // 
            // ColumnXRStuffID
            // 
            this.ColumnXRStuffID.HeaderText = "StuffID";
            this.ColumnXRStuffID.Name = "ColumnXRStuffID";
            this.ColumnXRStuffID.ReadOnly = true;
            this.ColumnXRStuffID.Visible = false;
            // 
            // ColumnXRHasSerial
            // 
            this.ColumnXRHasSerial.HeaderText = "HasSerial";
            this.ColumnXRHasSerial.Name = "ColumnXRHasSerial";
            this.ColumnXRHasSerial.ReadOnly = true;
            this.ColumnXRHasSerial.Visible = false;
            this.ColumnXRHasSerial.Width = 20;
            // 
            // ColumnXRStoreID
            // 
            this.ColumnXRStoreID.HeaderText = "StoreID";
            this.ColumnXRStoreID.Name = "ColumnXRStoreID";
            this.ColumnXRStoreID.ReadOnly = true;
            this.ColumnXRStoreID.Visible = false;
            this.ColumnXRStoreID.Width = 20;
            // 
            // ColumnXRShelfID
            // 
            this.ColumnXRShelfID.HeaderText = "ShelfID";
            this.ColumnXRShelfID.Name = "ColumnXRShelfID";
            this.ColumnXRShelfID.ReadOnly = true;
            this.ColumnXRShelfID.Visible = false;
            // 
            // buttonXSellGridEdit
            // 
            this.buttonXSellGridEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXSellGridEdit.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonXSellGridEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.buttonXSellGridEdit.Location = new System.Drawing.Point(646, 6);
            this.buttonXSellGridEdit.Name = "buttonXSellGridEdit";
            this.buttonXSellGridEdit.Size = new System.Drawing.Size(75, 34);
            this.buttonXSellGridEdit.TabIndex = 0;
            this.buttonXSellGridEdit.Text = "لیست فروش";
            this.buttonXSellGridEdit.Click += new System.EventHandler(this.buttonXSellGridEdit_Click);
            // 
            // dataGridViewXSell
            // 
            this.dataGridViewXSell.AllowUserToAddRows = false;
            this.dataGridViewXSell.AllowUserToDeleteRows = false;
            this.dataGridViewXSell.AllowUserToResizeRows = false;
            this.dataGridViewXSell.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dataGridViewXSell.BackgroundColor = System.Drawing.Color.Gainsboro;
            this.dataGridViewXSell.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridViewXSell.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColumnXStuffName,
            this.ColumnXSerialNO,
            this.ColumnXCount,
            this.ColumnXPrice,
            this.ColumnXDiscount,
            this.ColumnXStoreName,
            this.ColumnXShelf,
            this.ColumnXStuffDamaged,
            this.ColumnXWarranty,
            this.ColumnXComment,
            this.ColumnXStuffID,
            this.ColumnXHasSerial,
            this.ColumnXStoreID,
            this.ColumnXShelfID});
            dataGridViewCellStyleSell.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyleSell.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyleSell.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            dataGridViewCellStyleSell.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyleSell.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyleSell.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyleSell.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewXSell.DefaultCellStyle = dataGridViewCellStyleSell;
            this.dataGridViewXSell.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(208)))), ((int)(((byte)(215)))), ((int)(((byte)(229)))));
            this.dataGridViewXSell.Location = new System.Drawing.Point(9, 3);
            this.dataGridViewXSell.MultiSelect = false;
            this.dataGridViewXSell.Name = "dataGridViewXSell";
            this.dataGridViewXSell.ReadOnly = true;
            this.dataGridViewXSell.RowHeadersVisible = false;
            this.dataGridViewXSell.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dataGridViewXSell.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dataGridViewXSell.Size = new System.Drawing.Size(635, 39);
            this.dataGridViewXSell.TabIndex = 1;
            // 
            // ColumnXStuffName
            // 
            this.ColumnXStuffName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.ColumnXStuffName.HeaderText = "نام کالا";
            this.ColumnXStuffName.Name = "ColumnXStuffName";
            this.ColumnXStuffName.ReadOnly = true;
            this.ColumnXStuffName.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnXStuffName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // ColumnXSerialNO
            // 
            this.ColumnXSerialNO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            dataGridViewCellStyle3.Format = "N0";
            dataGridViewCellStyle3.NullValue = null;
            this.ColumnXSerialNO.DefaultCellStyle = dataGridViewCellStyle3;
            this.ColumnXSerialNO.HeaderText = "شمارۀ سریال";
            this.ColumnXSerialNO.MaxInputLength = 15;
            this.ColumnXSerialNO.Name = "ColumnXSerialNO";
            this.ColumnXSerialNO.ReadOnly = true;
            this.ColumnXSerialNO.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.ColumnXSerialNO.Width = 95;
            // 
            // ColumnXCount
            // 
            this.ColumnXCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXCount.HeaderText = "تعداد";
            this.ColumnXCount.Name = "ColumnXCount";
            this.ColumnXCount.ReadOnly = true;
            this.ColumnXCount.Width = 50;
            // 
            // ColumnXPrice
            // 
            this.ColumnXPrice.HeaderText = "قیمت";
            this.ColumnXPrice.Name = "ColumnXPrice";
            this.ColumnXPrice.ReadOnly = true;
            // 
            // ColumnXDiscount
            // 
            this.ColumnXDiscount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXDiscount.HeaderText = "تخفیف";
            this.ColumnXDiscount.Name = "ColumnXDiscount";
            this.ColumnXDiscount.ReadOnly = true;
            this.ColumnXDiscount.Width = 45;
            // 
            // ColumnXStoreName
            // 
            this.ColumnXStoreName.HeaderText = "نام انبار";
            this.ColumnXStoreName.Name = "ColumnXStoreName";
            this.ColumnXStoreName.ReadOnly = true;
            this.ColumnXStoreName.Visible = false;
            // 
            // ColumnXShelf
            // 
            this.ColumnXShelf.HeaderText = "قفسه";
            this.ColumnXShelf.Name = "ColumnXShelf";
            this.ColumnXShelf.ReadOnly = true;
            this.ColumnXShelf.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnXShelf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.ColumnXShelf.Visible = false;
            this.ColumnXShelf.Width = 50;
            // 
            // ColumnXStuffDamaged
            // 
            this.ColumnXStuffDamaged.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXStuffDamaged.HeaderText = "معیوب";
            this.ColumnXStuffDamaged.Name = "ColumnXStuffDamaged";
            this.ColumnXStuffDamaged.ReadOnly = true;
            this.ColumnXStuffDamaged.Visible = false;
            this.ColumnXStuffDamaged.Width = 40;
            // 
            // ColumnXWarranty
            // 
            this.ColumnXWarranty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.ColumnXWarranty.HeaderText = "گارانتی";
            this.ColumnXWarranty.Name = "ColumnXWarranty";
            this.ColumnXWarranty.ReadOnly = true;
            this.ColumnXWarranty.Width = 45;
            // 
            // ColumnXComment
            // 
            this.ColumnXComment.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.ColumnXComment.HeaderText = "توضیحات";
            this.ColumnXComment.Name = "ColumnXComment";
            this.ColumnXComment.ReadOnly = true;
            // 
            // ColumnXStuffID
            // 
            this.ColumnXStuffID.HeaderText = "StuffID";
            this.ColumnXStuffID.Name = "ColumnXStuffID";
            this.ColumnXStuffID.ReadOnly = true;
            this.ColumnXStuffID.Visible = false;
            // 
            // ColumnXHasSerial
            // 
            this.ColumnXHasSerial.HeaderText = "HasSerial";
            this.ColumnXHasSerial.Name = "ColumnXHasSerial";
            this.ColumnXHasSerial.ReadOnly = true;
            this.ColumnXHasSerial.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnXHasSerial.Visible = false;
            this.ColumnXHasSerial.Width = 20;
            // 
            // ColumnXStoreID
            // 
            this.ColumnXStoreID.HeaderText = "StoreID";
            this.ColumnXStoreID.Name = "ColumnXStoreID";
            this.ColumnXStoreID.ReadOnly = true;
            this.ColumnXStoreID.Visible = false;
            this.ColumnXStoreID.Width = 20;
            // 
            // ColumnXShelfID
            // 
            this.ColumnXShelfID.HeaderText = "ShelfID";
            this.ColumnXShelfID.Name = "ColumnXShelfID";
            this.ColumnXShelfID.ReadOnly = true;
            this.ColumnXShelfID.Visible = false;
            // 
            // panelExComments
            // 
            this.panelExComments.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelExComments.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelExComments.Controls.Add(this.lblpath);
            this.panelExComments.Controls.Add(this.chbpdf);
            this.panelExComments.Controls.Add(this.buttonXDescript);
            this.panelExComments.Controls.Add(this.labelXTotalDiscount);
            this.panelExComments.Controls.Add(this.textBoxXTotalDiscount);
            this.panelExComments.Controls.Add(this.labelXDiscountComment3);
            this.panelExComments.Controls.Add(this.textBoxXDiscountComment3);
            this.panelExComments.Controls.Add(this.labelXDiscount3);
            this.panelExComments.Controls.Add(this.textBoxXDiscount3);
            this.panelExComments.Controls.Add(this.labelXDiscountComment2);
            this.panelExComments.Controls.Add(this.textBoxXDiscountComment2);
            this.panelExComments.Controls.Add(this.labelXDiscount2);
            this.panelExComments.Controls.Add(this.textBoxXDiscount2);
            this.panelExComments.Controls.Add(this.labelXTotal);
            this.panelExComments.Controls.Add(this.textBoxXTotal);
            this.panelExComments.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelExComments.Location = new System.Drawing.Point(3, 333);
            this.panelExComments.Name = "panelExComments";
            this.panelExComments.Size = new System.Drawing.Size(724, 92);
            this.panelExComments.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelExComments.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panelExComments.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panelExComments.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panelExComments.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panelExComments.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panelExComments.Style.GradientAngle = 90;
            this.panelExComments.TabIndex = 4;
            // 
            // lblpath
            // 
            this.lblpath.AutoSize = true;
            this.lblpath.Location = new System.Drawing.Point(265, 69);
            this.lblpath.Name = "lblpath";
            this.lblpath.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblpath.Size = new System.Drawing.Size(0, 13);
            this.lblpath.TabIndex = 17;
            // 
            // chbpdf
            // 
            this.chbpdf.AutoSize = true;
            this.chbpdf.Location = new System.Drawing.Point(557, 65);
            this.chbpdf.Name = "chbpdf";
            this.chbpdf.Size = new System.Drawing.Size(76, 17);
            this.chbpdf.TabIndex = 16;
            this.chbpdf.Text = "ساخت pdf";
            this.chbpdf.UseVisualStyleBackColor = true;
            this.chbpdf.CheckedChanged += new System.EventHandler(this.chbpdf_CheckedChanged);
            // 
            // buttonXDescript
            // 
            this.buttonXDescript.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXDescript.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonXDescript.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.buttonXDescript.Location = new System.Drawing.Point(651, 53);
            this.buttonXDescript.Name = "buttonXDescript";
            this.buttonXDescript.Size = new System.Drawing.Size(71, 35);
            this.buttonXDescript.TabIndex = 15;
            this.buttonXDescript.Text = "توضیحات";
            this.buttonXDescript.Click += new System.EventHandler(this.buttonXDescript_Click);
            // 
            // labelXTotalDiscount
            // 
            this.labelXTotalDiscount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelXTotalDiscount.BackColor = System.Drawing.Color.Transparent;
            this.labelXTotalDiscount.Location = new System.Drawing.Point(127, 3);
            this.labelXTotalDiscount.Name = "labelXTotalDiscount";
            this.labelXTotalDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTotalDiscount.Size = new System.Drawing.Size(58, 14);
            this.labelXTotalDiscount.TabIndex = 4;
            this.labelXTotalDiscount.Text = "تخفیف کل:";
            // 
            // textBoxXTotalDiscount
            // 
            this.textBoxXTotalDiscount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXTotalDiscount.Border.Class = "TextBoxBorder";
            this.textBoxXTotalDiscount.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXTotalDiscount.Location = new System.Drawing.Point(9, 2);
            this.textBoxXTotalDiscount.MaxLength = 25;
            this.textBoxXTotalDiscount.Name = "textBoxXTotalDiscount";
            this.textBoxXTotalDiscount.ReadOnly = true;
            this.textBoxXTotalDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.textBoxXTotalDiscount.Size = new System.Drawing.Size(115, 20);
            this.textBoxXTotalDiscount.TabIndex = 5;
            this.textBoxXTotalDiscount.Text = "0";
            // 
            // labelXDiscountComment3
            // 
            this.labelXDiscountComment3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscountComment3.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscountComment3.Location = new System.Drawing.Point(527, 31);
            this.labelXDiscountComment3.Name = "labelXDiscountComment3";
            this.labelXDiscountComment3.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscountComment3.Size = new System.Drawing.Size(37, 14);
            this.labelXDiscountComment3.TabIndex = 8;
            this.labelXDiscountComment3.Text = "بابت : ";
            // 
            // textBoxXDiscountComment3
            // 
            this.textBoxXDiscountComment3.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscountComment3.Border.Class = "TextBoxBorder";
            this.textBoxXDiscountComment3.Location = new System.Drawing.Point(189, 28);
            this.textBoxXDiscountComment3.Name = "textBoxXDiscountComment3";
            this.textBoxXDiscountComment3.Size = new System.Drawing.Size(329, 20);
            this.textBoxXDiscountComment3.TabIndex = 9;
            // 
            // labelXDiscount3
            // 
            this.labelXDiscount3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscount3.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscount3.Location = new System.Drawing.Point(659, 31);
            this.labelXDiscount3.Name = "labelXDiscount3";
            this.labelXDiscount3.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscount3.Size = new System.Drawing.Size(50, 14);
            this.labelXDiscount3.TabIndex = 6;
            this.labelXDiscount3.Text = " تخفیف : ";
            // 
            // textBoxXDiscount3
            // 
            this.textBoxXDiscount3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscount3.Border.Class = "TextBoxBorder";
            this.textBoxXDiscount3.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXDiscount3.Location = new System.Drawing.Point(583, 26);
            this.textBoxXDiscount3.MaxLength = 0;
            this.textBoxXDiscount3.Name = "textBoxXDiscount3";
            this.textBoxXDiscount3.Size = new System.Drawing.Size(63, 20);
            this.textBoxXDiscount3.TabIndex = 7;
            this.textBoxXDiscount3.WatermarkText = "0";
            this.textBoxXDiscount3.TextChanged += new System.EventHandler(this.textBoxXDiscount_TextChanged);
            // 
            // labelXDiscountComment2
            // 
            this.labelXDiscountComment2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscountComment2.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscountComment2.Location = new System.Drawing.Point(532, 6);
            this.labelXDiscountComment2.Name = "labelXDiscountComment2";
            this.labelXDiscountComment2.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscountComment2.Size = new System.Drawing.Size(33, 14);
            this.labelXDiscountComment2.TabIndex = 2;
            this.labelXDiscountComment2.Text = "بابت : ";
            // 
            // textBoxXDiscountComment2
            // 
            this.textBoxXDiscountComment2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscountComment2.Border.Class = "TextBoxBorder";
            this.textBoxXDiscountComment2.Location = new System.Drawing.Point(189, 2);
            this.textBoxXDiscountComment2.Name = "textBoxXDiscountComment2";
            this.textBoxXDiscountComment2.Size = new System.Drawing.Size(330, 20);
            this.textBoxXDiscountComment2.TabIndex = 3;
            // 
            // labelXDiscount2
            // 
            this.labelXDiscount2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscount2.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscount2.Location = new System.Drawing.Point(661, 7);
            this.labelXDiscount2.Name = "labelXDiscount2";
            this.labelXDiscount2.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscount2.Size = new System.Drawing.Size(51, 14);
            this.labelXDiscount2.TabIndex = 0;
            this.labelXDiscount2.Text = " تخفیف : ";
            // 
            // textBoxXDiscount2
            // 
            this.textBoxXDiscount2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscount2.Border.Class = "TextBoxBorder";
            this.textBoxXDiscount2.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXDiscount2.Location = new System.Drawing.Point(583, 4);
            this.textBoxXDiscount2.MaxLength = 0;
            this.textBoxXDiscount2.Name = "textBoxXDiscount2";
            this.textBoxXDiscount2.Size = new System.Drawing.Size(63, 20);
            this.textBoxXDiscount2.TabIndex = 1;
            this.textBoxXDiscount2.WatermarkText = "0";
            this.textBoxXDiscount2.TextChanged += new System.EventHandler(this.textBoxXDiscount_TextChanged);
            // 
            // labelXTotal
            // 
            this.labelXTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelXTotal.BackColor = System.Drawing.Color.Transparent;
            this.labelXTotal.Location = new System.Drawing.Point(130, 30);
            this.labelXTotal.Name = "labelXTotal";
            this.labelXTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTotal.Size = new System.Drawing.Size(47, 14);
            this.labelXTotal.TabIndex = 10;
            this.labelXTotal.Text = " جمع کل:";
            // 
            // textBoxXTotal
            // 
            this.textBoxXTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXTotal.Border.Class = "TextBoxBorder";
            this.textBoxXTotal.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXTotal.Location = new System.Drawing.Point(9, 30);
            this.textBoxXTotal.MaxLength = 25;
            this.textBoxXTotal.Name = "textBoxXTotal";
            this.textBoxXTotal.ReadOnly = true;
            this.textBoxXTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.textBoxXTotal.Size = new System.Drawing.Size(115, 20);
            this.textBoxXTotal.TabIndex = 11;
            this.textBoxXTotal.Text = "0";
            // 
            // panelEx3
            // 
            this.panelEx3.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelEx3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelEx3.Controls.Add(this.labelXComm);
            this.panelEx3.Controls.Add(this.textBoxXComm);
            this.panelEx3.Controls.Add(this.buttonX3);
            this.panelEx3.Controls.Add(this.buttonXDelete);
            this.panelEx3.Controls.Add(this.buttonXPrint);
            this.panelEx3.Controls.Add(this.buttonXSave);
            this.panelEx3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx3.Location = new System.Drawing.Point(3, 431);
            this.panelEx3.Name = "panelEx3";
            this.panelEx3.Size = new System.Drawing.Size(724, 62);
            this.panelEx3.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelEx3.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
            this.panelEx3.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
            this.panelEx3.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
            this.panelEx3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText;
            this.panelEx3.Style.GradientAngle = 90;
            this.panelEx3.TabIndex = 5;
            // 
            // labelXComm
            // 
            this.labelXComm.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXComm.BackColor = System.Drawing.Color.Transparent;
            this.labelXComm.Location = new System.Drawing.Point(658, 6);
            this.labelXComm.Name = "labelXComm";
            this.labelXComm.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXComm.Size = new System.Drawing.Size(51, 14);
            this.labelXComm.TabIndex = 7;
            this.labelXComm.Text = "توضیحات :";
            // 
            // textBoxXComm
            // 
            this.textBoxXComm.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXComm.Border.Class = "TextBoxBorder";
            this.textBoxXComm.Location = new System.Drawing.Point(144, 2);
            this.textBoxXComm.Name = "textBoxXComm";
            this.textBoxXComm.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal;
            this.textBoxXComm.Size = new System.Drawing.Size(484, 20);
            this.textBoxXComm.TabIndex = 6;
            // 
            // buttonX3
            // 
            this.buttonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonX3.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.buttonX3.Image = ((System.Drawing.Image)(resources.GetObject("buttonX3.Image")));
            this.buttonX3.Location = new System.Drawing.Point(144, 26);
            this.buttonX3.Name = "buttonX3";
            this.buttonX3.Size = new System.Drawing.Size(115, 30);
            this.buttonX3.TabIndex = 5;
            this.buttonX3.Text = "خروج";
            this.buttonX3.Click += new System.EventHandler(this.buttonXExit_Click);
            // 
            // buttonXDelete
            // 
            this.buttonXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXDelete.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.buttonXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb;
            this.buttonXDelete.Enabled = false;
            this.buttonXDelete.Image = ((System.Drawing.Image)(resources.GetObject("buttonXDelete.Image")));
            this.buttonXDelete.Location = new System.Drawing.Point(265, 26);
            this.buttonXDelete.Name = "buttonXDelete";
            this.buttonXDelete.Size = new System.Drawing.Size(115, 30);
            this.buttonXDelete.TabIndex = 4;
            this.buttonXDelete.Text = "ابطال";
            this.buttonXDelete.Click += new System.EventHandler(this.buttonXDelete_Click);
            // 
            // buttonXPrint
            // 
            this.buttonXPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXPrint.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.buttonXPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb;
            this.buttonXPrint.Enabled = false;
            this.buttonXPrint.Image = ((System.Drawing.Image)(resources.GetObject("buttonXPrint.Image")));
            this.buttonXPrint.Location = new System.Drawing.Point(388, 25);
            this.buttonXPrint.Name = "buttonXPrint";
            this.buttonXPrint.Size = new System.Drawing.Size(115, 30);
            this.buttonXPrint.TabIndex = 3;
            this.buttonXPrint.Text = "چاپ";
            this.buttonXPrint.Click += new System.EventHandler(this.buttonXPrint_Click);
            // 
            // buttonXSave
            // 
            this.buttonXSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXSave.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.buttonXSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta;
            this.buttonXSave.Image = ((System.Drawing.Image)(resources.GetObject("buttonXSave.Image")));
            this.buttonXSave.Location = new System.Drawing.Point(513, 25);
            this.buttonXSave.Name = "buttonXSave";
            this.buttonXSave.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.buttonXSave.Size = new System.Drawing.Size(115, 30);
            this.buttonXSave.TabIndex = 2;
            this.buttonXSave.Text = "ثبت";
            this.buttonXSave.Click += new System.EventHandler(this.buttonXSave_Click);
            // 
            // panelExSeller
            // 
            this.panelExSeller.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelExSeller.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelExSeller.Controls.Add(this.lblDate);
            this.panelExSeller.Controls.Add(this.labelX6);
            this.panelExSeller.Controls.Add(this.labelX7);
            this.panelExSeller.Controls.Add(this.buttonXFindCP);
            this.panelExSeller.Controls.Add(this.buttonXRefreshCP);
            this.panelExSeller.Controls.Add(this.comboBoxExSellerTel);
            this.panelExSeller.Controls.Add(this.labelXRequester);
            this.panelExSeller.Controls.Add(this.progressBarXCompanyPerson);
            this.panelExSeller.Controls.Add(this.pictureBoxSellerLogo);
            this.panelExSeller.Controls.Add(this.comboBoxExRequester);
            this.panelExSeller.Controls.Add(this.labelXPurchaserAddressLabel);
            this.panelExSeller.Controls.Add(this.labelXSellerAddressLabel);
            this.panelExSeller.Controls.Add(this.labelXPurchaserName);
            this.panelExSeller.Controls.Add(this.labelXPurchaserTelLabel);
            this.panelExSeller.Controls.Add(this.labelXSellerName);
            this.panelExSeller.Controls.Add(this.labelXPurchaserAddress);
            this.panelExSeller.Controls.Add(this.labelXSellerTelLabel);
            this.panelExSeller.Controls.Add(this.labelXPurchaserMobile);
            this.panelExSeller.Controls.Add(this.labelXSellerAddress);
            this.panelExSeller.Controls.Add(this.labelXPurchaserTel);
            this.panelExSeller.Controls.Add(this.labelXPurchaserMobileLabel);
            this.panelExSeller.Controls.Add(this.comboBoxExSellerName);
            this.panelExSeller.Controls.Add(this.comboBoxExPurchaserName);
            this.panelExSeller.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelExSeller.Location = new System.Drawing.Point(3, 36);
            this.panelExSeller.Name = "panelExSeller";
            this.panelExSeller.Size = new System.Drawing.Size(724, 160);
            this.panelExSeller.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelExSeller.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panelExSeller.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panelExSeller.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panelExSeller.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panelExSeller.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panelExSeller.Style.GradientAngle = 90;
            this.panelExSeller.TabIndex = 2;
            // 
            // lblDate
            // 
            this.lblDate.AutoSize = true;
            this.lblDate.Location = new System.Drawing.Point(9, 11);
            this.lblDate.Name = "lblDate";
            this.lblDate.Size = new System.Drawing.Size(0, 13);
            this.lblDate.TabIndex = 52;
            // 
            // labelX6
            // 
            this.labelX6.Location = new System.Drawing.Point(112, 5);
            this.labelX6.Name = "labelX6";
            this.labelX6.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX6.Size = new System.Drawing.Size(37, 20);
            this.labelX6.TabIndex = 51;
            this.labelX6.Text = " تاریخ :";
            // 
            // labelX7
            // 
            this.labelX7.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelX7.AutoSize = true;
            this.labelX7.BackColor = System.Drawing.Color.Transparent;
            this.labelX7.Location = new System.Drawing.Point(646, 49);
            this.labelX7.Name = "labelX7";
            this.labelX7.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX7.Size = new System.Drawing.Size(34, 14);
            this.labelX7.TabIndex = 4;
            this.labelX7.Text = " تلفن :";
            // 
            // buttonXFindCP
            // 
            this.buttonXFindCP.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXFindCP.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb;
            this.buttonXFindCP.Image = ((System.Drawing.Image)(resources.GetObject("buttonXFindCP.Image")));
            this.buttonXFindCP.ImageFixedSize = new System.Drawing.Size(15, 15);
            this.buttonXFindCP.Location = new System.Drawing.Point(190, 95);
            this.buttonXFindCP.Name = "buttonXFindCP";
            this.buttonXFindCP.Size = new System.Drawing.Size(24, 20);
            this.buttonXFindCP.TabIndex = 11;
            this.buttonXFindCP.Tooltip = "جستجو";
            this.buttonXFindCP.Click += new System.EventHandler(this.buttonXFindCP_Click);
            // 
            // buttonXRefreshCP
            // 
            this.buttonXRefreshCP.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXRefreshCP.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb;
            this.buttonXRefreshCP.Image = ((System.Drawing.Image)(resources.GetObject("buttonXRefreshCP.Image")));
            this.buttonXRefreshCP.ImageFixedSize = new System.Drawing.Size(15, 15);
            this.buttonXRefreshCP.Location = new System.Drawing.Point(164, 95);
            this.buttonXRefreshCP.Name = "buttonXRefreshCP";
            this.buttonXRefreshCP.Size = new System.Drawing.Size(24, 20);
            this.buttonXRefreshCP.TabIndex = 12;
            this.buttonXRefreshCP.Tooltip = "بازیابی تمامی رکوردها";
            this.buttonXRefreshCP.Click += new System.EventHandler(this.buttonXRefreshCP_Click);
            // 
            // comboBoxExSellerTel
            // 
            this.comboBoxExSellerTel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExSellerTel.DataSource = this.fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource;
            this.comboBoxExSellerTel.DisplayMember = "Tel";
            this.comboBoxExSellerTel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxExSellerTel.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.comboBoxExSellerTel.FormattingEnabled = true;
            this.comboBoxExSellerTel.ItemHeight = 14;
            this.comboBoxExSellerTel.Location = new System.Drawing.Point(164, 45);
            this.comboBoxExSellerTel.Name = "comboBoxExSellerTel";
            this.comboBoxExSellerTel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.comboBoxExSellerTel.Size = new System.Drawing.Size(470, 22);
            this.comboBoxExSellerTel.TabIndex = 6;
            // 
            // labelXRequester
            // 
            this.labelXRequester.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXRequester.BackColor = System.Drawing.Color.Transparent;
            this.labelXRequester.Location = new System.Drawing.Point(640, 74);
            this.labelXRequester.Name = "labelXRequester";
            this.labelXRequester.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXRequester.Size = new System.Drawing.Size(79, 14);
            this.labelXRequester.TabIndex = 7;
            this.labelXRequester.Text = "درخواست کننده:";
            // 
            // progressBarXCompanyPerson
            // 
            this.progressBarXCompanyPerson.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.progressBarXCompanyPerson.BackColor = System.Drawing.Color.Transparent;
            this.progressBarXCompanyPerson.Location = new System.Drawing.Point(220, 95);
            this.progressBarXCompanyPerson.Name = "progressBarXCompanyPerson";
            this.progressBarXCompanyPerson.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.progressBarXCompanyPerson.Size = new System.Drawing.Size(399, 20);
            this.progressBarXCompanyPerson.TabIndex = 10;
            this.progressBarXCompanyPerson.Text = "Reading From CompanyPerson Table, Please Wait...";
            this.progressBarXCompanyPerson.TextVisible = true;
            this.progressBarXCompanyPerson.Value = 50;
            this.progressBarXCompanyPerson.Visible = false;
            // 
            // pictureBoxSellerLogo
            // 
            this.pictureBoxSellerLogo.BackColor = System.Drawing.Color.Transparent;
            this.pictureBoxSellerLogo.DataBindings.Add(new System.Windows.Forms.Binding("Image", this.tblSTOREDynamicNameLogoBindingSource, "Logo", true));
            this.pictureBoxSellerLogo.Location = new System.Drawing.Point(28, 45);
            this.pictureBoxSellerLogo.Name = "pictureBoxSellerLogo";
            this.pictureBoxSellerLogo.Size = new System.Drawing.Size(106, 86);
            this.pictureBoxSellerLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBoxSellerLogo.TabIndex = 22;
            this.pictureBoxSellerLogo.TabStop = false;
            // 
            // comboBoxExRequester
            // 
            this.comboBoxExRequester.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExRequester.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExRequester.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxExRequester.FormattingEnabled = true;
            this.comboBoxExRequester.ItemHeight = 14;
            this.comboBoxExRequester.Location = new System.Drawing.Point(164, 71);
            this.comboBoxExRequester.Name = "comboBoxExRequester";
            this.comboBoxExRequester.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExRequester.Size = new System.Drawing.Size(470, 20);
            this.comboBoxExRequester.TabIndex = 8;
            this.comboBoxExRequester.SelectedIndexChanged += new System.EventHandler(this.comboBoxExRequester_SelectedIndexChanged);
            // 
            // labelXPurchaserAddressLabel
            // 
            this.labelXPurchaserAddressLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserAddressLabel.AutoSize = true;
            this.labelXPurchaserAddressLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserAddressLabel.Location = new System.Drawing.Point(642, 121);
            this.labelXPurchaserAddressLabel.Name = "labelXPurchaserAddressLabel";
            this.labelXPurchaserAddressLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserAddressLabel.Size = new System.Drawing.Size(45, 14);
            this.labelXPurchaserAddressLabel.TabIndex = 13;
            this.labelXPurchaserAddressLabel.Text = " نشانی :";
            // 
            // labelXSellerAddressLabel
            // 
            this.labelXSellerAddressLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXSellerAddressLabel.AutoSize = true;
            this.labelXSellerAddressLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerAddressLabel.Location = new System.Drawing.Point(638, 28);
            this.labelXSellerAddressLabel.Name = "labelXSellerAddressLabel";
            this.labelXSellerAddressLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerAddressLabel.Size = new System.Drawing.Size(45, 14);
            this.labelXSellerAddressLabel.TabIndex = 2;
            this.labelXSellerAddressLabel.Text = " نشانی :";
            // 
            // labelXPurchaserName
            // 
            this.labelXPurchaserName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserName.AutoSize = true;
            this.labelXPurchaserName.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserName.Location = new System.Drawing.Point(655, 95);
            this.labelXPurchaserName.Name = "labelXPurchaserName";
            this.labelXPurchaserName.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserName.Size = new System.Drawing.Size(41, 14);
            this.labelXPurchaserName.TabIndex = 9;
            this.labelXPurchaserName.Text = " خریدار :";
            // 
            // labelXPurchaserTelLabel
            // 
            this.labelXPurchaserTelLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserTelLabel.AutoSize = true;
            this.labelXPurchaserTelLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserTelLabel.Location = new System.Drawing.Point(651, 135);
            this.labelXPurchaserTelLabel.Name = "labelXPurchaserTelLabel";
            this.labelXPurchaserTelLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserTelLabel.Size = new System.Drawing.Size(34, 14);
            this.labelXPurchaserTelLabel.TabIndex = 15;
            this.labelXPurchaserTelLabel.Text = " تلفن :";
            // 
            // labelXSellerName
            // 
            this.labelXSellerName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXSellerName.AutoSize = true;
            this.labelXSellerName.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerName.Location = new System.Drawing.Point(634, 5);
            this.labelXSellerName.Name = "labelXSellerName";
            this.labelXSellerName.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerName.Size = new System.Drawing.Size(53, 14);
            this.labelXSellerName.TabIndex = 0;
            this.labelXSellerName.Text = " فروشنده :";
            // 
            // labelXPurchaserAddress
            // 
            this.labelXPurchaserAddress.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserAddress.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserAddress.Location = new System.Drawing.Point(44, 119);
            this.labelXPurchaserAddress.Name = "labelXPurchaserAddress";
            this.labelXPurchaserAddress.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserAddress.Size = new System.Drawing.Size(590, 14);
            this.labelXPurchaserAddress.TabIndex = 14;
            this.labelXPurchaserAddress.Text = "...\r\n";
            // 
            // labelXSellerTelLabel
            // 
            this.labelXSellerTelLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXSellerTelLabel.AutoSize = true;
            this.labelXSellerTelLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerTelLabel.Location = new System.Drawing.Point(592, 49);
            this.labelXSellerTelLabel.Name = "labelXSellerTelLabel";
            this.labelXSellerTelLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerTelLabel.Size = new System.Drawing.Size(34, 14);
            this.labelXSellerTelLabel.TabIndex = 5;
            this.labelXSellerTelLabel.Text = " تلفن :";
            // 
            // labelXPurchaserMobile
            // 
            this.labelXPurchaserMobile.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserMobile.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserMobile.Location = new System.Drawing.Point(204, 135);
            this.labelXPurchaserMobile.Name = "labelXPurchaserMobile";
            this.labelXPurchaserMobile.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserMobile.Size = new System.Drawing.Size(176, 14);
            this.labelXPurchaserMobile.TabIndex = 18;
            this.labelXPurchaserMobile.Text = "...\r\n";
            // 
            // labelXSellerAddress
            // 
            this.labelXSellerAddress.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXSellerAddress.BackColor = System.Drawing.Color.Transparent;
            this.labelXSellerAddress.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.tblSTOREDynamicNameLogoBindingSource, "Address", true));
            this.labelXSellerAddress.Location = new System.Drawing.Point(121, 28);
            this.labelXSellerAddress.Name = "labelXSellerAddress";
            this.labelXSellerAddress.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXSellerAddress.Size = new System.Drawing.Size(513, 14);
            this.labelXSellerAddress.TabIndex = 3;
            this.labelXSellerAddress.Text = "...\r\n";
            // 
            // labelXPurchaserTel
            // 
            this.labelXPurchaserTel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserTel.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserTel.Location = new System.Drawing.Point(467, 136);
            this.labelXPurchaserTel.Name = "labelXPurchaserTel";
            this.labelXPurchaserTel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserTel.Size = new System.Drawing.Size(167, 14);
            this.labelXPurchaserTel.TabIndex = 16;
            this.labelXPurchaserTel.Text = "...\r\n\r\n";
            // 
            // labelXPurchaserMobileLabel
            // 
            this.labelXPurchaserMobileLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXPurchaserMobileLabel.AutoSize = true;
            this.labelXPurchaserMobileLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXPurchaserMobileLabel.Location = new System.Drawing.Point(371, 133);
            this.labelXPurchaserMobileLabel.Name = "labelXPurchaserMobileLabel";
            this.labelXPurchaserMobileLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXPurchaserMobileLabel.Size = new System.Drawing.Size(64, 14);
            this.labelXPurchaserMobileLabel.TabIndex = 17;
            this.labelXPurchaserMobileLabel.Text = " تلفن همراه :";
            // 
            // comboBoxExSellerName
            // 
            this.comboBoxExSellerName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExSellerName.DataSource = this.tblSTOREDynamicNameLogoBindingSource;
            this.comboBoxExSellerName.DisplayMember = "CompanyName";
            this.comboBoxExSellerName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExSellerName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxExSellerName.FormattingEnabled = true;
            this.comboBoxExSellerName.ItemHeight = 14;
            this.comboBoxExSellerName.Location = new System.Drawing.Point(165, 5);
            this.comboBoxExSellerName.Name = "comboBoxExSellerName";
            this.comboBoxExSellerName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExSellerName.Size = new System.Drawing.Size(469, 20);
            this.comboBoxExSellerName.TabIndex = 1;
            // 
            // comboBoxExPurchaserName
            // 
            this.comboBoxExPurchaserName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExPurchaserName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExPurchaserName.FormattingEnabled = true;
            this.comboBoxExPurchaserName.ItemHeight = 14;
            this.comboBoxExPurchaserName.Location = new System.Drawing.Point(221, 95);
            this.comboBoxExPurchaserName.Name = "comboBoxExPurchaserName";
            this.comboBoxExPurchaserName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExPurchaserName.Size = new System.Drawing.Size(413, 20);
            this.comboBoxExPurchaserName.TabIndex = 6;
            this.comboBoxExPurchaserName.SelectedIndexChanged += new System.EventHandler(this.comboBoxExPurchaserName_SelectedIndexChanged);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panelExHeader);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(724, 27);
            this.panel1.TabIndex = 0;
            // 
            // panelExHeader
            // 
            this.panelExHeader.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelExHeader.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelExHeader.Controls.Add(this.groupPanelPreOrVirtual);
            this.panelExHeader.Controls.Add(this.buttonXFactureNOSearch);
            this.panelExHeader.Controls.Add(this.labelXFactureNO);
            this.panelExHeader.Controls.Add(this.textBoxXFactureNO);
            this.panelExHeader.Controls.Add(this.faDatePickerDate);
            this.panelExHeader.Controls.Add(this.labelXDate);
            this.panelExHeader.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelExHeader.Location = new System.Drawing.Point(0, 0);
            this.panelExHeader.Name = "panelExHeader";
            this.panelExHeader.Size = new System.Drawing.Size(724, 27);
            this.panelExHeader.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelExHeader.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panelExHeader.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panelExHeader.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panelExHeader.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panelExHeader.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panelExHeader.Style.GradientAngle = 90;
            this.panelExHeader.TabIndex = 51;
            // 
            // groupPanelPreOrVirtual
            // 
            this.groupPanelPreOrVirtual.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.groupPanelPreOrVirtual.CanvasColor = System.Drawing.SystemColors.Control;
            this.groupPanelPreOrVirtual.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.groupPanelPreOrVirtual.Controls.Add(this.checkBoxXSell);
            this.groupPanelPreOrVirtual.Controls.Add(this.checkBoxXPre);
            this.groupPanelPreOrVirtual.Controls.Add(this.checkBoxXVirtual);
            this.groupPanelPreOrVirtual.Controls.Add(this.checkBoxXBuy);
            this.groupPanelPreOrVirtual.Location = new System.Drawing.Point(193, 1);
            this.groupPanelPreOrVirtual.Name = "groupPanelPreOrVirtual";
            this.groupPanelPreOrVirtual.Size = new System.Drawing.Size(316, 24);
            this.groupPanelPreOrVirtual.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.groupPanelPreOrVirtual.Style.BackColorGradientAngle = 90;
            this.groupPanelPreOrVirtual.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.groupPanelPreOrVirtual.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelPreOrVirtual.Style.BorderBottomWidth = 1;
            this.groupPanelPreOrVirtual.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.groupPanelPreOrVirtual.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelPreOrVirtual.Style.BorderLeftWidth = 1;
            this.groupPanelPreOrVirtual.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelPreOrVirtual.Style.BorderRightWidth = 1;
            this.groupPanelPreOrVirtual.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelPreOrVirtual.Style.BorderTopWidth = 1;
            this.groupPanelPreOrVirtual.Style.CornerDiameter = 4;
            this.groupPanelPreOrVirtual.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded;
            this.groupPanelPreOrVirtual.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center;
            this.groupPanelPreOrVirtual.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.groupPanelPreOrVirtual.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near;
            this.groupPanelPreOrVirtual.TabIndex = 50;
            // 
            // checkBoxXSell
            // 
            this.checkBoxXSell.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXSell.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXSell.Location = new System.Drawing.Point(226, 4);
            this.checkBoxXSell.Name = "checkBoxXSell";
            this.checkBoxXSell.Size = new System.Drawing.Size(81, 14);
            this.checkBoxXSell.TabIndex = 0;
            this.checkBoxXSell.Text = "فاکتور فروش";
            this.checkBoxXSell.CheckedChanged += new System.EventHandler(this.checkBoxXSell_CheckedChanged);
            // 
            // checkBoxXPre
            // 
            this.checkBoxXPre.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXPre.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXPre.Location = new System.Drawing.Point(148, 4);
            this.checkBoxXPre.Name = "checkBoxXPre";
            this.checkBoxXPre.Size = new System.Drawing.Size(77, 14);
            this.checkBoxXPre.TabIndex = 1;
            this.checkBoxXPre.Text = "پیش فاکتور";
            this.checkBoxXPre.CheckedChanged += new System.EventHandler(this.checkBoxXPre_CheckedChanged);
            // 
            // checkBoxXVirtual
            // 
            this.checkBoxXVirtual.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXVirtual.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXVirtual.Location = new System.Drawing.Point(72, 4);
            this.checkBoxXVirtual.Name = "checkBoxXVirtual";
            this.checkBoxXVirtual.Size = new System.Drawing.Size(79, 14);
            this.checkBoxXVirtual.TabIndex = 2;
            this.checkBoxXVirtual.Text = " فاکتور صوری";
            this.checkBoxXVirtual.CheckedChanged += new System.EventHandler(this.checkBoxXVirtual_CheckedChanged);
            // 
            // checkBoxXBuy
            // 
            this.checkBoxXBuy.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXBuy.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXBuy.Location = new System.Drawing.Point(-4, 4);
            this.checkBoxXBuy.Name = "checkBoxXBuy";
            this.checkBoxXBuy.Size = new System.Drawing.Size(70, 14);
            this.checkBoxXBuy.TabIndex = 3;
            this.checkBoxXBuy.Text = "فاکتورخرید";
            this.checkBoxXBuy.CheckedChanged += new System.EventHandler(this.checkBoxXBuy_CheckedChanged);
            // 
            // buttonXFactureNOSearch
            // 
            this.buttonXFactureNOSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXFactureNOSearch.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonXFactureNOSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta;
            this.buttonXFactureNOSearch.Image = ((System.Drawing.Image)(resources.GetObject("buttonXFactureNOSearch.Image")));
            this.buttonXFactureNOSearch.Location = new System.Drawing.Point(514, 4);
            this.buttonXFactureNOSearch.Name = "buttonXFactureNOSearch";
            this.buttonXFactureNOSearch.Size = new System.Drawing.Size(22, 20);
            this.buttonXFactureNOSearch.TabIndex = 2;
            this.buttonXFactureNOSearch.Click += new System.EventHandler(this.buttonXFactureNOSearch_Click);
            // 
            // labelXFactureNO
            // 
            this.labelXFactureNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXFactureNO.AutoSize = true;
            this.labelXFactureNO.ForeColor = System.Drawing.Color.Crimson;
            this.labelXFactureNO.Location = new System.Drawing.Point(643, 8);
            this.labelXFactureNO.Name = "labelXFactureNO";
            this.labelXFactureNO.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXFactureNO.Size = new System.Drawing.Size(75, 14);
            this.labelXFactureNO.TabIndex = 1;
            this.labelXFactureNO.Text = "* شمارۀ فاکتور:";
            // 
            // textBoxXFactureNO
            // 
            this.textBoxXFactureNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXFactureNO.Border.Class = "TextBoxBorder";
            this.textBoxXFactureNO.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXFactureNO.Location = new System.Drawing.Point(540, 4);
            this.textBoxXFactureNO.MaxLength = 15;
            this.textBoxXFactureNO.Name = "textBoxXFactureNO";
            this.textBoxXFactureNO.Size = new System.Drawing.Size(100, 20);
            this.textBoxXFactureNO.TabIndex = 1;
            this.textBoxXFactureNO.TextChanged += new System.EventHandler(this.textBoxXFactureNO_TextChanged);
            this.textBoxXFactureNO.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TextBox_keyDown);
            this.textBoxXFactureNO.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.TextBox_keyPress);
            // 
            // faDatePickerDate
            // 
            this.faDatePickerDate.Location = new System.Drawing.Point(3, 3);
            this.faDatePickerDate.Name = "faDatePickerDate";
            this.faDatePickerDate.Size = new System.Drawing.Size(131, 20);
            this.faDatePickerDate.TabIndex = 4;
            this.faDatePickerDate.SelectedDateTimeChanged += new System.EventHandler(this.faDatePickerDate_SelectedDateTimeChanged);
            // 
            // labelXDate
            // 
            this.labelXDate.Location = new System.Drawing.Point(130, 6);
            this.labelXDate.Name = "labelXDate";
            this.labelXDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDate.Size = new System.Drawing.Size(37, 20);
            this.labelXDate.TabIndex = 3;
            this.labelXDate.Text = " تاریخ :";
            // 
            // FormSellFacture
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.BackgroundImage = global::ZalreVan.Properties.Resources.white_background_2_1_;
            this.CaptionFont = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.ClientSize = new System.Drawing.Size(730, 513);
            this.Controls.Add(this.tableLayoutPanel1);
            this.EnableGlass = false;
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormSellFacture";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "فاکتور فروش";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FormSellFacture_FormClosing);
            this.Load += new System.EventHandler(this.FormSellFacture_Load);
            this.Shown += new System.EventHandler(this.FormSellFacture_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.tblSTOREDynamicNameLogoBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ElriRixDataSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.fKtblSTOREDynamicNameLogoDetailstblSTOREDynamicNameLogoBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tblSTOREDynamicCommentsBindingSource)).EndInit();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panelEx4.ResumeLayout(false);
            this.panelEx4.PerformLayout();
            this.panelEx1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXReturn)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXSell)).EndInit();
            this.panelExComments.ResumeLayout(false);
            this.panelExComments.PerformLayout();
            this.panelEx3.ResumeLayout(false);
            this.panelExSeller.ResumeLayout(false);
            this.panelExSeller.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxSellerLogo)).EndInit();
            this.panel1.ResumeLayout(false);
            this.panelExHeader.ResumeLayout(false);
            this.panelExHeader.PerformLayout();
            this.groupPanelPreOrVirtual.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
