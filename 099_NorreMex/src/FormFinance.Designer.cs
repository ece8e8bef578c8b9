namespace NorreMex
{
    partial class FormFinance
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormFinance));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.labelXmoshtariNo = new DevComponents.DotNetBar.LabelX();
            this.labelXTotalCash = new DevComponents.DotNetBar.LabelX();
            this.textBoxXCashTotal = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXTransferTotal = new DevComponents.DotNetBar.LabelX();
            this.textBoxXTransferTotal = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXTransferNO = new DevComponents.DotNetBar.LabelX();
            this.textBoxXTransferNO = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.groupPanelIO = new DevComponents.DotNetBar.Controls.GroupPanel();
            this.checkBoxXOutput = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.checkBoxXInput = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.labelX1 = new DevComponents.DotNetBar.LabelX();
            this.comboBoxExRelatedTo = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.comboItemOther = new DevComponents.Editors.ComboItem();
            this.comboItemBuyFacture = new DevComponents.Editors.ComboItem();
            this.comboItemSellFacture = new DevComponents.Editors.ComboItem();
            this.labelXRelatedTo = new DevComponents.DotNetBar.LabelX();
            this.labelXBank = new DevComponents.DotNetBar.LabelX();
            this.labelXAccountNO = new DevComponents.DotNetBar.LabelX();
            this.textBoxXAccountNO = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXChequeNO = new DevComponents.DotNetBar.LabelX();
            this.textBoxXChequeNO = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXComm = new DevComponents.DotNetBar.LabelX();
            this.textBoxXChequeComments = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXChequeTotal = new DevComponents.DotNetBar.LabelX();
            this.textBoxXChequeTotal = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXChequeDate = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPersonAddressLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPerson = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPersonTelLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPersonAddress = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPersonMobile = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPersonTel = new DevComponents.DotNetBar.LabelX();
            this.labelXCompanyPersonMobileLabel = new DevComponents.DotNetBar.LabelX();
            this.labelXFactureComments = new DevComponents.DotNetBar.LabelX();
            this.textBoxXFactureComments = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.buttonXDelete = new DevComponents.DotNetBar.ButtonX();
            this.buttonXFactureNOSearch = new DevComponents.DotNetBar.ButtonX();
            this.labelXFactureNO = new DevComponents.DotNetBar.LabelX();
            this.textBoxXFactureNO = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.buttonXExit = new DevComponents.DotNetBar.ButtonX();
            this.buttonXSave = new DevComponents.DotNetBar.ButtonX();
            this.labelXDate = new DevComponents.DotNetBar.LabelX();
            this.dataGridViewXSell = new DevComponents.DotNetBar.Controls.DataGridViewX();
            this.ColumnFactureNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnSeller = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnRequester = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnPrice = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.faDatePickerChequeDate = new FarsiLibrary.Win.Controls.FADatePicker();
            this.faDatePickerDate = new FarsiLibrary.Win.Controls.FADatePicker();
            this.tblSTOREDynamicBankBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.telsa_StoreDataSet = new NorreMex.Telsa_StoreDataSet();
            this.tblSTORE_DynamicBankTableAdapter = new NorreMex.Telsa_StoreDataSetTableAdapters.tblSTORE_DynamicBankTableAdapter();
            this.labelXCompnyPerson = new DevComponents.DotNetBar.LabelX();
            this.labelXNumberCp = new DevComponents.DotNetBar.LabelX();
            this.comboBoxExBank = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.comboBoxExRelatedFactures = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.groupPanelIO.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXSell)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tblSTOREDynamicBankBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.telsa_StoreDataSet)).BeginInit();
            this.SuspendLayout();
            // 
            // labelXmoshtariNo
            // 
            this.labelXmoshtariNo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXmoshtariNo.AutoSize = true;
            this.labelXmoshtariNo.Location = new System.Drawing.Point(480, 66);
            this.labelXmoshtariNo.Name = "labelXmoshtariNo";
            this.labelXmoshtariNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXmoshtariNo.Size = new System.Drawing.Size(75, 14);
            this.labelXmoshtariNo.TabIndex = 149;
            this.labelXmoshtariNo.Text = "شماره مشتری:";
            // 
            // labelXTotalCash
            // 
            this.labelXTotalCash.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXTotalCash.AutoSize = true;
            this.labelXTotalCash.Location = new System.Drawing.Point(481, 235);
            this.labelXTotalCash.Name = "labelXTotalCash";
            this.labelXTotalCash.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTotalCash.Size = new System.Drawing.Size(57, 14);
            this.labelXTotalCash.TabIndex = 143;
            this.labelXTotalCash.Text = "مبلغ نقدی :";
            // 
            // textBoxXCashTotal
            // 
            this.textBoxXCashTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXCashTotal.Border.Class = "TextBoxBorder";
            this.textBoxXCashTotal.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXCashTotal.Location = new System.Drawing.Point(322, 232);
            this.textBoxXCashTotal.MaxLength = 15;
            this.textBoxXCashTotal.Name = "textBoxXCashTotal";
            this.textBoxXCashTotal.Size = new System.Drawing.Size(154, 20);
            this.textBoxXCashTotal.TabIndex = 144;
            // 
            // labelXTransferTotal
            // 
            this.labelXTransferTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXTransferTotal.AutoSize = true;
            this.labelXTransferTotal.Location = new System.Drawing.Point(192, 207);
            this.labelXTransferTotal.Name = "labelXTransferTotal";
            this.labelXTransferTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTransferTotal.Size = new System.Drawing.Size(57, 14);
            this.labelXTransferTotal.TabIndex = 141;
            this.labelXTransferTotal.Text = "مبلغ حواله :";
            // 
            // textBoxXTransferTotal
            // 
            this.textBoxXTransferTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXTransferTotal.Border.Class = "TextBoxBorder";
            this.textBoxXTransferTotal.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXTransferTotal.Location = new System.Drawing.Point(36, 206);
            this.textBoxXTransferTotal.MaxLength = 15;
            this.textBoxXTransferTotal.Name = "textBoxXTransferTotal";
            this.textBoxXTransferTotal.Size = new System.Drawing.Size(149, 20);
            this.textBoxXTransferTotal.TabIndex = 142;
            // 
            // labelXTransferNO
            // 
            this.labelXTransferNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXTransferNO.AutoSize = true;
            this.labelXTransferNO.Location = new System.Drawing.Point(481, 209);
            this.labelXTransferNO.Name = "labelXTransferNO";
            this.labelXTransferNO.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTransferNO.Size = new System.Drawing.Size(67, 14);
            this.labelXTransferNO.TabIndex = 139;
            this.labelXTransferNO.Text = "شمارۀ حواله :";
            // 
            // textBoxXTransferNO
            // 
            this.textBoxXTransferNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXTransferNO.Border.Class = "TextBoxBorder";
            this.textBoxXTransferNO.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXTransferNO.Location = new System.Drawing.Point(322, 206);
            this.textBoxXTransferNO.MaxLength = 15;
            this.textBoxXTransferNO.Name = "textBoxXTransferNO";
            this.textBoxXTransferNO.Size = new System.Drawing.Size(153, 20);
            this.textBoxXTransferNO.TabIndex = 140;
            // 
            // groupPanelIO
            // 
            this.groupPanelIO.CanvasColor = System.Drawing.SystemColors.Control;
            this.groupPanelIO.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.groupPanelIO.Controls.Add(this.checkBoxXOutput);
            this.groupPanelIO.Controls.Add(this.checkBoxXInput);
            this.groupPanelIO.Location = new System.Drawing.Point(36, 182);
            this.groupPanelIO.Name = "groupPanelIO";
            this.groupPanelIO.Size = new System.Drawing.Size(148, 23);
            // 
            // 
            // 
            this.groupPanelIO.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.groupPanelIO.Style.BackColorGradientAngle = 90;
            this.groupPanelIO.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.groupPanelIO.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelIO.Style.BorderBottomWidth = 1;
            this.groupPanelIO.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.groupPanelIO.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelIO.Style.BorderLeftWidth = 1;
            this.groupPanelIO.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelIO.Style.BorderRightWidth = 1;
            this.groupPanelIO.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
            this.groupPanelIO.Style.BorderTopWidth = 1;
            this.groupPanelIO.Style.CornerDiameter = 4;
            this.groupPanelIO.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded;
            this.groupPanelIO.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center;
            this.groupPanelIO.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.groupPanelIO.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near;
            this.groupPanelIO.TabIndex = 138;
            // 
            // checkBoxXOutput
            // 
            this.checkBoxXOutput.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXOutput.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXOutput.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.checkBoxXOutput.Location = new System.Drawing.Point(15, 1);
            this.checkBoxXOutput.Name = "checkBoxXOutput";
            this.checkBoxXOutput.Size = new System.Drawing.Size(54, 14);
            this.checkBoxXOutput.TabIndex = 30;
            this.checkBoxXOutput.Text = "پرداخت";
            this.checkBoxXOutput.CheckedChanged += new System.EventHandler(this.checkBoxXOutput_CheckedChanged);
            // 
            // checkBoxXInput
            // 
            this.checkBoxXInput.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXInput.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXInput.Location = new System.Drawing.Point(75, 1);
            this.checkBoxXInput.Name = "checkBoxXInput";
            this.checkBoxXInput.Size = new System.Drawing.Size(65, 14);
            this.checkBoxXInput.TabIndex = 30;
            this.checkBoxXInput.Text = "دریافت";
            this.checkBoxXInput.CheckedChanged += new System.EventHandler(this.checkBoxXInput_CheckedChanged);
            // 
            // labelX1
            // 
            this.labelX1.AutoSize = true;
            this.labelX1.Location = new System.Drawing.Point(190, 265);
            this.labelX1.Name = "labelX1";
            this.labelX1.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelX1.Size = new System.Drawing.Size(53, 14);
            this.labelX1.TabIndex = 136;
            this.labelX1.Text = "به شمارۀ :";
            // 
            // comboBoxExRelatedTo
            // 
            this.comboBoxExRelatedTo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxExRelatedTo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExRelatedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxExRelatedTo.FormattingEnabled = true;
            this.comboBoxExRelatedTo.ItemHeight = 14;
            this.comboBoxExRelatedTo.Items.AddRange(new object[] {
            this.comboItemOther,
            this.comboItemBuyFacture,
            this.comboItemSellFacture});
            this.comboBoxExRelatedTo.Location = new System.Drawing.Point(322, 258);
            this.comboBoxExRelatedTo.Name = "comboBoxExRelatedTo";
            this.comboBoxExRelatedTo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExRelatedTo.Size = new System.Drawing.Size(153, 20);
            this.comboBoxExRelatedTo.TabIndex = 135;
            // 
            // comboItemOther
            // 
            this.comboItemOther.Text = "متفرقه";
            // 
            // comboItemBuyFacture
            // 
            this.comboItemBuyFacture.Text = "فاکتور خرید";
            // 
            // comboItemSellFacture
            // 
            this.comboItemSellFacture.Text = "فاکتور فروش";
            // 
            // labelXRelatedTo
            // 
            this.labelXRelatedTo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXRelatedTo.AutoSize = true;
            this.labelXRelatedTo.Location = new System.Drawing.Point(480, 262);
            this.labelXRelatedTo.Name = "labelXRelatedTo";
            this.labelXRelatedTo.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXRelatedTo.Size = new System.Drawing.Size(30, 14);
            this.labelXRelatedTo.TabIndex = 134;
            this.labelXRelatedTo.Text = "بابت :";
            // 
            // labelXBank
            // 
            this.labelXBank.AutoSize = true;
            this.labelXBank.Location = new System.Drawing.Point(212, 163);
            this.labelXBank.Name = "labelXBank";
            this.labelXBank.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXBank.Size = new System.Drawing.Size(30, 14);
            this.labelXBank.TabIndex = 132;
            this.labelXBank.Text = "بانک :";
            // 
            // labelXAccountNO
            // 
            this.labelXAccountNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXAccountNO.AutoSize = true;
            this.labelXAccountNO.Location = new System.Drawing.Point(481, 157);
            this.labelXAccountNO.Name = "labelXAccountNO";
            this.labelXAccountNO.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXAccountNO.Size = new System.Drawing.Size(74, 14);
            this.labelXAccountNO.TabIndex = 130;
            this.labelXAccountNO.Text = "شمارۀ حساب :";
            // 
            // textBoxXAccountNO
            // 
            this.textBoxXAccountNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXAccountNO.Border.Class = "TextBoxBorder";
            this.textBoxXAccountNO.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXAccountNO.Location = new System.Drawing.Point(322, 154);
            this.textBoxXAccountNO.MaxLength = 15;
            this.textBoxXAccountNO.Name = "textBoxXAccountNO";
            this.textBoxXAccountNO.Size = new System.Drawing.Size(153, 20);
            this.textBoxXAccountNO.TabIndex = 131;
            // 
            // labelXChequeNO
            // 
            this.labelXChequeNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXChequeNO.AutoSize = true;
            this.labelXChequeNO.Location = new System.Drawing.Point(481, 131);
            this.labelXChequeNO.Name = "labelXChequeNO";
            this.labelXChequeNO.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXChequeNO.Size = new System.Drawing.Size(61, 14);
            this.labelXChequeNO.TabIndex = 128;
            this.labelXChequeNO.Text = "شمارۀ چک :";
            // 
            // textBoxXChequeNO
            // 
            this.textBoxXChequeNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXChequeNO.Border.Class = "TextBoxBorder";
            this.textBoxXChequeNO.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXChequeNO.Location = new System.Drawing.Point(322, 128);
            this.textBoxXChequeNO.MaxLength = 15;
            this.textBoxXChequeNO.Name = "textBoxXChequeNO";
            this.textBoxXChequeNO.Size = new System.Drawing.Size(153, 20);
            this.textBoxXChequeNO.TabIndex = 129;
            // 
            // labelXComm
            // 
            this.labelXComm.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXComm.AutoSize = true;
            this.labelXComm.Location = new System.Drawing.Point(481, 287);
            this.labelXComm.Name = "labelXComm";
            this.labelXComm.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXComm.Size = new System.Drawing.Size(50, 14);
            this.labelXComm.TabIndex = 126;
            this.labelXComm.Text = "شرح چک:";
            // 
            // textBoxXChequeComments
            // 
            this.textBoxXChequeComments.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXChequeComments.Border.Class = "TextBoxBorder";
            this.textBoxXChequeComments.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXChequeComments.Location = new System.Drawing.Point(35, 287);
            this.textBoxXChequeComments.MaxLength = 15;
            this.textBoxXChequeComments.Name = "textBoxXChequeComments";
            this.textBoxXChequeComments.Size = new System.Drawing.Size(441, 20);
            this.textBoxXChequeComments.TabIndex = 127;
            // 
            // labelXChequeTotal
            // 
            this.labelXChequeTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXChequeTotal.AutoSize = true;
            this.labelXChequeTotal.Location = new System.Drawing.Point(481, 183);
            this.labelXChequeTotal.Name = "labelXChequeTotal";
            this.labelXChequeTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXChequeTotal.Size = new System.Drawing.Size(51, 14);
            this.labelXChequeTotal.TabIndex = 124;
            this.labelXChequeTotal.Text = "مبلغ چک :";
            // 
            // textBoxXChequeTotal
            // 
            this.textBoxXChequeTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXChequeTotal.Border.Class = "TextBoxBorder";
            this.textBoxXChequeTotal.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXChequeTotal.Location = new System.Drawing.Point(322, 180);
            this.textBoxXChequeTotal.MaxLength = 15;
            this.textBoxXChequeTotal.Name = "textBoxXChequeTotal";
            this.textBoxXChequeTotal.Size = new System.Drawing.Size(154, 20);
            this.textBoxXChequeTotal.TabIndex = 125;
            // 
            // labelXChequeDate
            // 
            this.labelXChequeDate.Location = new System.Drawing.Point(190, 131);
            this.labelXChequeDate.Name = "labelXChequeDate";
            this.labelXChequeDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXChequeDate.Size = new System.Drawing.Size(57, 20);
            this.labelXChequeDate.TabIndex = 123;
            this.labelXChequeDate.Text = " تاریخ چک :";
            // 
            // labelXCompanyPersonAddressLabel
            // 
            this.labelXCompanyPersonAddressLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonAddressLabel.AutoSize = true;
            this.labelXCompanyPersonAddressLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonAddressLabel.Location = new System.Drawing.Point(482, 86);
            this.labelXCompanyPersonAddressLabel.Name = "labelXCompanyPersonAddressLabel";
            this.labelXCompanyPersonAddressLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonAddressLabel.Size = new System.Drawing.Size(45, 14);
            this.labelXCompanyPersonAddressLabel.TabIndex = 113;
            this.labelXCompanyPersonAddressLabel.Text = " نشانی :";
            // 
            // labelXCompanyPerson
            // 
            this.labelXCompanyPerson.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPerson.AutoSize = true;
            this.labelXCompanyPerson.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPerson.Location = new System.Drawing.Point(480, 36);
            this.labelXCompanyPerson.Name = "labelXCompanyPerson";
            this.labelXCompanyPerson.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPerson.Size = new System.Drawing.Size(74, 14);
            this.labelXCompanyPerson.TabIndex = 120;
            this.labelXCompanyPerson.Text = " شرکتها - افراد:";
            // 
            // labelXCompanyPersonTelLabel
            // 
            this.labelXCompanyPersonTelLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonTelLabel.AutoSize = true;
            this.labelXCompanyPersonTelLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonTelLabel.Location = new System.Drawing.Point(482, 104);
            this.labelXCompanyPersonTelLabel.Name = "labelXCompanyPersonTelLabel";
            this.labelXCompanyPersonTelLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonTelLabel.Size = new System.Drawing.Size(34, 14);
            this.labelXCompanyPersonTelLabel.TabIndex = 114;
            this.labelXCompanyPersonTelLabel.Text = " تلفن :";
            // 
            // labelXCompanyPersonAddress
            // 
            this.labelXCompanyPersonAddress.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonAddress.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonAddress.Location = new System.Drawing.Point(40, 86);
            this.labelXCompanyPersonAddress.Name = "labelXCompanyPersonAddress";
            this.labelXCompanyPersonAddress.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonAddress.Size = new System.Drawing.Size(435, 14);
            this.labelXCompanyPersonAddress.TabIndex = 115;
            this.labelXCompanyPersonAddress.Text = "...";
            // 
            // labelXCompanyPersonMobile
            // 
            this.labelXCompanyPersonMobile.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonMobile.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonMobile.Location = new System.Drawing.Point(79, 103);
            this.labelXCompanyPersonMobile.Name = "labelXCompanyPersonMobile";
            this.labelXCompanyPersonMobile.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonMobile.Size = new System.Drawing.Size(165, 14);
            this.labelXCompanyPersonMobile.TabIndex = 118;
            this.labelXCompanyPersonMobile.Text = "...";
            // 
            // labelXCompanyPersonTel
            // 
            this.labelXCompanyPersonTel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonTel.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonTel.Location = new System.Drawing.Point(322, 104);
            this.labelXCompanyPersonTel.Name = "labelXCompanyPersonTel";
            this.labelXCompanyPersonTel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonTel.Size = new System.Drawing.Size(153, 14);
            this.labelXCompanyPersonTel.TabIndex = 116;
            this.labelXCompanyPersonTel.Text = "...";
            // 
            // labelXCompanyPersonMobileLabel
            // 
            this.labelXCompanyPersonMobileLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonMobileLabel.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonMobileLabel.Location = new System.Drawing.Point(250, 103);
            this.labelXCompanyPersonMobileLabel.Name = "labelXCompanyPersonMobileLabel";
            this.labelXCompanyPersonMobileLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonMobileLabel.Size = new System.Drawing.Size(64, 14);
            this.labelXCompanyPersonMobileLabel.TabIndex = 117;
            this.labelXCompanyPersonMobileLabel.Text = " تلفن همراه :";
            // 
            // labelXFactureComments
            // 
            this.labelXFactureComments.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXFactureComments.BackColor = System.Drawing.Color.Transparent;
            this.labelXFactureComments.Location = new System.Drawing.Point(481, 310);
            this.labelXFactureComments.Name = "labelXFactureComments";
            this.labelXFactureComments.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXFactureComments.Size = new System.Drawing.Size(53, 14);
            this.labelXFactureComments.TabIndex = 112;
            this.labelXFactureComments.Text = " توضیحات :";
            // 
            // textBoxXFactureComments
            // 
            this.textBoxXFactureComments.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXFactureComments.Border.Class = "TextBoxBorder";
            this.textBoxXFactureComments.Location = new System.Drawing.Point(36, 310);
            this.textBoxXFactureComments.Name = "textBoxXFactureComments";
            this.textBoxXFactureComments.Size = new System.Drawing.Size(440, 41);
            this.textBoxXFactureComments.TabIndex = 111;
            // 
            // buttonXDelete
            // 
            this.buttonXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXDelete.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.buttonXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta;
            this.buttonXDelete.Enabled = false;
            this.buttonXDelete.Image = ((System.Drawing.Image)(resources.GetObject("buttonXDelete.Image")));
            this.buttonXDelete.ImageFixedSize = new System.Drawing.Size(16, 16);
            this.buttonXDelete.Location = new System.Drawing.Point(212, 426);
            this.buttonXDelete.Name = "buttonXDelete";
            this.buttonXDelete.Size = new System.Drawing.Size(87, 23);
            this.buttonXDelete.TabIndex = 110;
            this.buttonXDelete.Text = "ابطال سند";
            this.buttonXDelete.Click += new System.EventHandler(this.buttonXDelete_Click);
            // 
            // buttonXFactureNOSearch
            // 
            this.buttonXFactureNOSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXFactureNOSearch.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonXFactureNOSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.buttonXFactureNOSearch.Image = ((System.Drawing.Image)(resources.GetObject("buttonXFactureNOSearch.Image")));
            this.buttonXFactureNOSearch.Location = new System.Drawing.Point(297, 7);
            this.buttonXFactureNOSearch.Name = "buttonXFactureNOSearch";
            this.buttonXFactureNOSearch.Size = new System.Drawing.Size(22, 20);
            this.buttonXFactureNOSearch.TabIndex = 10;
            this.buttonXFactureNOSearch.Click += new System.EventHandler(this.buttonXFactureNOSearch_Click);
            this.buttonXFactureNOSearch.Enter += new System.EventHandler(this.buttonXFactureNOSearch_Click);
            // 
            // labelXFactureNO
            // 
            this.labelXFactureNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXFactureNO.AutoSize = true;
            this.labelXFactureNO.Location = new System.Drawing.Point(481, 9);
            this.labelXFactureNO.Name = "labelXFactureNO";
            this.labelXFactureNO.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXFactureNO.Size = new System.Drawing.Size(70, 14);
            this.labelXFactureNO.TabIndex = 104;
            this.labelXFactureNO.Text = "* شمارۀ سند:";
            // 
            // textBoxXFactureNO
            // 
            this.textBoxXFactureNO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // 
            // 
            // 
            this.textBoxXFactureNO.Border.Class = "TextBoxBorder";
            this.textBoxXFactureNO.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXFactureNO.Location = new System.Drawing.Point(325, 8);
            this.textBoxXFactureNO.MaxLength = 15;
            this.textBoxXFactureNO.Name = "textBoxXFactureNO";
            this.textBoxXFactureNO.Size = new System.Drawing.Size(153, 20);
            this.textBoxXFactureNO.TabIndex = 9;
            this.textBoxXFactureNO.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TextBox_keyDown);
            this.textBoxXFactureNO.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.TextBox_keyPress);
            // 
            // buttonXExit
            // 
            this.buttonXExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXExit.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.buttonXExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta;
            this.buttonXExit.Image = ((System.Drawing.Image)(resources.GetObject("buttonXExit.Image")));
            this.buttonXExit.Location = new System.Drawing.Point(131, 426);
            this.buttonXExit.Name = "buttonXExit";
            this.buttonXExit.Size = new System.Drawing.Size(75, 23);
            this.buttonXExit.TabIndex = 109;
            this.buttonXExit.Text = "خروج";
            this.buttonXExit.Click += new System.EventHandler(this.buttonXExit_Click);
            // 
            // buttonXSave
            // 
            this.buttonXSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXSave.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.buttonXSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.buttonXSave.Image = ((System.Drawing.Image)(resources.GetObject("buttonXSave.Image")));
            this.buttonXSave.ImageFixedSize = new System.Drawing.Size(16, 16);
            this.buttonXSave.Location = new System.Drawing.Point(305, 426);
            this.buttonXSave.Name = "buttonXSave";
            this.buttonXSave.Size = new System.Drawing.Size(75, 23);
            this.buttonXSave.TabIndex = 108;
            this.buttonXSave.Text = "ثبت";
            this.buttonXSave.Click += new System.EventHandler(this.buttonXSave_Click);
            // 
            // labelXDate
            // 
            this.labelXDate.Location = new System.Drawing.Point(190, 7);
            this.labelXDate.Name = "labelXDate";
            this.labelXDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDate.Size = new System.Drawing.Size(37, 20);
            this.labelXDate.TabIndex = 107;
            this.labelXDate.Text = " تاریخ :";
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
            this.ColumnFactureNo,
            this.ColumnType,
            this.ColumnSeller,
            this.ColumnRequester,
            this.ColumnPrice});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewXSell.DefaultCellStyle = dataGridViewCellStyle1;
            this.dataGridViewXSell.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(208)))), ((int)(((byte)(215)))), ((int)(((byte)(229)))));
            this.dataGridViewXSell.Location = new System.Drawing.Point(35, 357);
            this.dataGridViewXSell.MultiSelect = false;
            this.dataGridViewXSell.Name = "dataGridViewXSell";
            this.dataGridViewXSell.ReadOnly = true;
            this.dataGridViewXSell.RowHeadersVisible = false;
            this.dataGridViewXSell.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dataGridViewXSell.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dataGridViewXSell.Size = new System.Drawing.Size(443, 58);
            this.dataGridViewXSell.TabIndex = 151;
            // 
            // ColumnFactureNo
            // 
            this.ColumnFactureNo.HeaderText = "شماره ";
            this.ColumnFactureNo.Name = "ColumnFactureNo";
            this.ColumnFactureNo.ReadOnly = true;
            this.ColumnFactureNo.Width = 65;
            // 
            // ColumnType
            // 
            this.ColumnType.HeaderText = "نوع فاکتور";
            this.ColumnType.Name = "ColumnType";
            this.ColumnType.ReadOnly = true;
            this.ColumnType.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.ColumnType.Width = 76;
            // 
            // ColumnSeller
            // 
            this.ColumnSeller.HeaderText = "فروشنده";
            this.ColumnSeller.Name = "ColumnSeller";
            this.ColumnSeller.ReadOnly = true;
            this.ColumnSeller.Width = 130;
            // 
            // ColumnRequester
            // 
            this.ColumnRequester.HeaderText = "درخواست کننده";
            this.ColumnRequester.Name = "ColumnRequester";
            this.ColumnRequester.ReadOnly = true;
            this.ColumnRequester.Width = 105;
            // 
            // ColumnPrice
            // 
            this.ColumnPrice.HeaderText = "مبلغ";
            this.ColumnPrice.Name = "ColumnPrice";
            this.ColumnPrice.ReadOnly = true;
            this.ColumnPrice.Width = 80;
            // 
            // faDatePickerChequeDate
            // 
            this.faDatePickerChequeDate.Location = new System.Drawing.Point(37, 128);
            this.faDatePickerChequeDate.Name = "faDatePickerChequeDate";
            this.faDatePickerChequeDate.Size = new System.Drawing.Size(148, 20);
            this.faDatePickerChequeDate.TabIndex = 152;
            // 
            // faDatePickerDate
            // 
            this.faDatePickerDate.Location = new System.Drawing.Point(40, 3);
            this.faDatePickerDate.Name = "faDatePickerDate";
            this.faDatePickerDate.Size = new System.Drawing.Size(148, 20);
            this.faDatePickerDate.TabIndex = 153;
            // 
            // tblSTOREDynamicBankBindingSource
            // 
            this.tblSTOREDynamicBankBindingSource.DataMember = "tblSTORE_DynamicBank";
            this.tblSTOREDynamicBankBindingSource.DataSource = this.telsa_StoreDataSet;
            // 
            // telsa_StoreDataSet
            // 
            this.telsa_StoreDataSet.DataSetName = "Telsa_StoreDataSet";
            this.telsa_StoreDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // tblSTORE_DynamicBankTableAdapter
            // 
            this.tblSTORE_DynamicBankTableAdapter.ClearBeforeFill = true;
            // 
            // labelXCompnyPerson
            // 
            this.labelXCompnyPerson.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompnyPerson.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompnyPerson.Location = new System.Drawing.Point(227, 36);
            this.labelXCompnyPerson.Name = "labelXCompnyPerson";
            this.labelXCompnyPerson.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompnyPerson.Size = new System.Drawing.Size(251, 14);
            this.labelXCompnyPerson.TabIndex = 154;
            // 
            // labelXNumberCp
            // 
            this.labelXNumberCp.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXNumberCp.BackColor = System.Drawing.Color.Transparent;
            this.labelXNumberCp.Location = new System.Drawing.Point(320, 66);
            this.labelXNumberCp.Name = "labelXNumberCp";
            this.labelXNumberCp.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXNumberCp.Size = new System.Drawing.Size(157, 14);
            this.labelXNumberCp.TabIndex = 155;
            // 
            // comboBoxExBank
            // 
            this.comboBoxExBank.DataSource = this.tblSTOREDynamicBankBindingSource;
            this.comboBoxExBank.DisplayMember = "BankName";
            this.comboBoxExBank.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExBank.FormattingEnabled = true;
            this.comboBoxExBank.ItemHeight = 14;
            this.comboBoxExBank.Location = new System.Drawing.Point(36, 156);
            this.comboBoxExBank.Name = "comboBoxExBank";
            this.comboBoxExBank.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExBank.Size = new System.Drawing.Size(148, 20);
            this.comboBoxExBank.TabIndex = 157;
            // 
            // comboBoxExRelatedFactures
            // 
            this.comboBoxExRelatedFactures.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxExRelatedFactures.FormattingEnabled = true;
            this.comboBoxExRelatedFactures.ItemHeight = 14;
            this.comboBoxExRelatedFactures.Location = new System.Drawing.Point(36, 256);
            this.comboBoxExRelatedFactures.Name = "comboBoxExRelatedFactures";
            this.comboBoxExRelatedFactures.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.comboBoxExRelatedFactures.Size = new System.Drawing.Size(148, 20);
            this.comboBoxExRelatedFactures.TabIndex = 158;
            this.comboBoxExRelatedFactures.SelectedIndexChanged += new System.EventHandler(this.comboBoxExRelatedFactures_SelectedIndexChanged);
            // 
            // FormFinance
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Silver;
            this.ClientSize = new System.Drawing.Size(565, 461);
            this.Controls.Add(this.comboBoxExRelatedFactures);
            this.Controls.Add(this.comboBoxExBank);
            this.Controls.Add(this.labelXNumberCp);
            this.Controls.Add(this.labelXCompnyPerson);
            this.Controls.Add(this.faDatePickerDate);
            this.Controls.Add(this.faDatePickerChequeDate);
            this.Controls.Add(this.dataGridViewXSell);
            this.Controls.Add(this.labelXmoshtariNo);
            this.Controls.Add(this.labelXTotalCash);
            this.Controls.Add(this.textBoxXCashTotal);
            this.Controls.Add(this.labelXTransferTotal);
            this.Controls.Add(this.textBoxXTransferTotal);
            this.Controls.Add(this.labelXTransferNO);
            this.Controls.Add(this.textBoxXTransferNO);
            this.Controls.Add(this.groupPanelIO);
            this.Controls.Add(this.labelX1);
            this.Controls.Add(this.comboBoxExRelatedTo);
            this.Controls.Add(this.labelXRelatedTo);
            this.Controls.Add(this.labelXBank);
            this.Controls.Add(this.labelXAccountNO);
            this.Controls.Add(this.textBoxXAccountNO);
            this.Controls.Add(this.labelXChequeNO);
            this.Controls.Add(this.textBoxXChequeNO);
            this.Controls.Add(this.labelXComm);
            this.Controls.Add(this.textBoxXChequeComments);
            this.Controls.Add(this.labelXChequeTotal);
            this.Controls.Add(this.textBoxXChequeTotal);
            this.Controls.Add(this.labelXChequeDate);
            this.Controls.Add(this.labelXCompanyPersonAddressLabel);
            this.Controls.Add(this.labelXCompanyPerson);
            this.Controls.Add(this.labelXCompanyPersonTelLabel);
            this.Controls.Add(this.labelXCompanyPersonAddress);
            this.Controls.Add(this.labelXCompanyPersonMobile);
            this.Controls.Add(this.labelXCompanyPersonTel);
            this.Controls.Add(this.labelXCompanyPersonMobileLabel);
            this.Controls.Add(this.labelXFactureComments);
            this.Controls.Add(this.textBoxXFactureComments);
            this.Controls.Add(this.buttonXDelete);
            this.Controls.Add(this.buttonXFactureNOSearch);
            this.Controls.Add(this.labelXFactureNO);
            this.Controls.Add(this.textBoxXFactureNO);
            this.Controls.Add(this.buttonXExit);
            this.Controls.Add(this.buttonXSave);
            this.Controls.Add(this.labelXDate);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "FormFinance";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "سند مالی";
            this.Load += new System.EventHandler(this.FormFinance_Load);
            this.groupPanelIO.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewXSell)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tblSTOREDynamicBankBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.telsa_StoreDataSet)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private DevComponents.DotNetBar.LabelX labelXmoshtariNo;
        private DevComponents.DotNetBar.LabelX labelXTotalCash;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXCashTotal;
        private DevComponents.DotNetBar.LabelX labelXTransferTotal;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXTransferTotal;
        private DevComponents.DotNetBar.LabelX labelXTransferNO;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXTransferNO;
        private DevComponents.DotNetBar.Controls.GroupPanel groupPanelIO;
        private DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXOutput;
        private DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXInput;
        private DevComponents.DotNetBar.LabelX labelX1;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExRelatedTo;
        private DevComponents.Editors.ComboItem comboItemOther;
        private DevComponents.Editors.ComboItem comboItemBuyFacture;
        private DevComponents.Editors.ComboItem comboItemSellFacture;
        private DevComponents.DotNetBar.LabelX labelXRelatedTo;
        private DevComponents.DotNetBar.LabelX labelXBank;
        private DevComponents.DotNetBar.LabelX labelXAccountNO;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXAccountNO;
        private DevComponents.DotNetBar.LabelX labelXChequeNO;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXChequeNO;
        private DevComponents.DotNetBar.LabelX labelXComm;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXChequeComments;
        private DevComponents.DotNetBar.LabelX labelXChequeTotal;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXChequeTotal;
        private DevComponents.DotNetBar.LabelX labelXChequeDate;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonAddressLabel;
        private DevComponents.DotNetBar.LabelX labelXCompanyPerson;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonTelLabel;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonAddress;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonMobile;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonTel;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonMobileLabel;
        private DevComponents.DotNetBar.LabelX labelXFactureComments;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXFactureComments;
        private DevComponents.DotNetBar.ButtonX buttonXDelete;
        private DevComponents.DotNetBar.ButtonX buttonXFactureNOSearch;
        private DevComponents.DotNetBar.LabelX labelXFactureNO;
        public DevComponents.DotNetBar.Controls.TextBoxX textBoxXFactureNO;
        private DevComponents.DotNetBar.ButtonX buttonXExit;
        private DevComponents.DotNetBar.ButtonX buttonXSave;
        private DevComponents.DotNetBar.LabelX labelXDate;
        private DevComponents.DotNetBar.Controls.DataGridViewX dataGridViewXSell;
        private FarsiLibrary.Win.Controls.FADatePicker faDatePickerChequeDate;
        private FarsiLibrary.Win.Controls.FADatePicker faDatePickerDate;
        private NorreMex.Telsa_StoreDataSetTableAdapters.tblSTORE_DynamicBankTableAdapter tblSTORE_DynamicBankTableAdapter;
        private System.Windows.Forms.BindingSource tblSTOREDynamicBankBindingSource;
        private Telsa_StoreDataSet telsa_StoreDataSet;
        private DevComponents.DotNetBar.LabelX labelXCompnyPerson;
        public DevComponents.DotNetBar.LabelX labelXNumberCp;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExBank;
        private DevComponents.DotNetBar.Controls.ComboBoxEx comboBoxExRelatedFactures;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnFactureNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnType;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnSeller;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnRequester;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnPrice;
    }
}
