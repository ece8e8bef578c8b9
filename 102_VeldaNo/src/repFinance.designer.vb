<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repFinance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repFinance))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dg1 = New System.Windows.Forms.DataGridView()
        Me.bw1 = New System.ComponentModel.BackgroundWorker()
        Me.grpWait = New System.Windows.Forms.GroupBox()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpAzTa = New System.Windows.Forms.GroupBox()
        Me.lblTa = New System.Windows.Forms.Label()
        Me.lblAz = New System.Windows.Forms.Label()
        Me.cmbTerm = New System.Windows.Forms.ComboBox()
        Me.lblRepTerm = New System.Windows.Forms.Label()
        Me.fdpAz = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.fdpTa = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkRepFacture = New System.Windows.Forms.CheckBox()
        Me.chkFacture = New System.Windows.Forms.CheckBox()
        Me.rbAllPersonnel = New System.Windows.Forms.RadioButton()
        Me.cmbU = New System.Windows.Forms.ComboBox()
        Me.cmbUCd = New System.Windows.Forms.ComboBox()
        Me.rbPersonnel = New System.Windows.Forms.RadioButton()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.chkTasfieh = New System.Windows.Forms.CheckBox()
        Me.chkBes = New System.Windows.Forms.CheckBox()
        Me.chkBed = New System.Windows.Forms.CheckBox()
        Me.txtCPName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRecNo = New System.Windows.Forms.Label()
        Me.dgFinancial = New System.Windows.Forms.DataGridView()
        Me.FNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPName2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreationDate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactureNO2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iCash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iTransfer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TransferID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iCheque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChequeID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChequeDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChequeComm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BankName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Comments = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgSellFactor = New System.Windows.Forms.DataGridView()
        Me.PurchaserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.D = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactorNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SellerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FinancePrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SellerTel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.dgDetails = New System.Windows.Forms.DataGridView()
        Me.bwDetails = New System.ComponentModel.BackgroundWorker()
        Me.bwFinancial = New System.ComponentModel.BackgroundWorker()
        Me.bwSellFactor = New System.ComponentModel.BackgroundWorker()
        Me.lblFactor = New System.Windows.Forms.Label()
        Me.lblSum = New System.Windows.Forms.Label()
        Me.lblBes = New System.Windows.Forms.Label()
        Me.lblbed = New System.Windows.Forms.Label()
        Me.QName0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sum0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPName0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPId0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.CPId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactSum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAzTa.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp1.SuspendLayout()
        CType(Me.dgFinancial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSellFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dg1
        '
        Me.dg1.AllowUserToAddRows = False
        Me.dg1.AllowUserToDeleteRows = False
        Me.dg1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CPId, Me.CPName, Me.QName, Me.Sum, Me.FactSum})
        Me.dg1.Location = New System.Drawing.Point(596, 70)
        Me.dg1.MultiSelect = False
        Me.dg1.Name = "dg1"
        Me.dg1.ReadOnly = True
        Me.dg1.RowHeadersVisible = False
        Me.dg1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg1.Size = New System.Drawing.Size(369, 455)
        Me.dg1.TabIndex = 0
        '
        'bw1
        '
        '
        'grpWait
        '
        Me.grpWait.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(-1, -7)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(0, 532)
        Me.grpWait.TabIndex = 1079
        Me.grpWait.TabStop = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWait.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblWait.Location = New System.Drawing.Point(0, 215)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(6, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(-7, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(10, 162)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'grpAzTa
        '
        Me.grpAzTa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAzTa.Controls.Add(Me.lblTa)
        Me.grpAzTa.Controls.Add(Me.lblAz)
        Me.grpAzTa.Controls.Add(Me.cmbTerm)
        Me.grpAzTa.Controls.Add(Me.lblRepTerm)
        Me.grpAzTa.Controls.Add(Me.fdpAz)
        Me.grpAzTa.Controls.Add(Me.fdpTa)
        Me.grpAzTa.Location = New System.Drawing.Point(228, -6)
        Me.grpAzTa.Name = "grpAzTa"
        Me.grpAzTa.Size = New System.Drawing.Size(296, 54)
        Me.grpAzTa.TabIndex = 1080
        Me.grpAzTa.TabStop = False
        '
        'lblTa
        '
        Me.lblTa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblTa.ForeColor = System.Drawing.Color.White
        Me.lblTa.Location = New System.Drawing.Point(121, 34)
        Me.lblTa.Name = "lblTa"
        Me.lblTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTa.Size = New System.Drawing.Size(22, 14)
        Me.lblTa.TabIndex = 1046
        Me.lblTa.Text = ": تا  "
        '
        'lblAz
        '
        Me.lblAz.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblAz.ForeColor = System.Drawing.Color.White
        Me.lblAz.Location = New System.Drawing.Point(121, 11)
        Me.lblAz.Name = "lblAz"
        Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAz.Size = New System.Drawing.Size(22, 16)
        Me.lblAz.TabIndex = 1045
        Me.lblAz.Text = ": از  "
        '
        'cmbTerm
        '
        Me.cmbTerm.Items.AddRange(New Object() {"", "تاريخ"})
        Me.cmbTerm.Location = New System.Drawing.Point(143, 9)
        Me.cmbTerm.Name = "cmbTerm"
        Me.cmbTerm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbTerm.Size = New System.Drawing.Size(95, 21)
        Me.cmbTerm.TabIndex = 1069
        '
        'lblRepTerm
        '
        Me.lblRepTerm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblRepTerm.ForeColor = System.Drawing.Color.White
        Me.lblRepTerm.Location = New System.Drawing.Point(246, 12)
        Me.lblRepTerm.Name = "lblRepTerm"
        Me.lblRepTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepTerm.Size = New System.Drawing.Size(43, 16)
        Me.lblRepTerm.TabIndex = 1070
        Me.lblRepTerm.Text = ": دوره گزارش  "
        '
        'fdpAz
        '
        Me.fdpAz.Enabled = False
        Me.fdpAz.Location = New System.Drawing.Point(3, 9)
        Me.fdpAz.Name = "fdpAz"
        Me.fdpAz.Size = New System.Drawing.Size(116, 20)
        Me.fdpAz.TabIndex = 1073
        '
        'fdpTa
        '
        Me.fdpTa.Enabled = False
        Me.fdpTa.Location = New System.Drawing.Point(3, 30)
        Me.fdpTa.Name = "fdpTa"
        Me.fdpTa.Size = New System.Drawing.Size(116, 20)
        Me.fdpTa.TabIndex = 1074
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.Location = New System.Drawing.Point(4, 10)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(82, 41)
        Me.btnRefresh.TabIndex = 1065
        Me.btnRefresh.Text = "جستجو"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(-1, 2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(76, 46)
        Me.btnExit.TabIndex = 1081
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.Controls.Add(Me.chkRepFacture)
        Me.GroupBox1.Controls.Add(Me.chkFacture)
        Me.GroupBox1.Controls.Add(Me.rbAllPersonnel)
        Me.GroupBox1.Controls.Add(Me.cmbU)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.cmbUCd)
        Me.GroupBox1.Controls.Add(Me.rbPersonnel)
        Me.GroupBox1.Location = New System.Drawing.Point(519, -6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(444, 54)
        Me.GroupBox1.TabIndex = 1164
        Me.GroupBox1.TabStop = False
        '
        'chkRepFacture
        '
        Me.chkRepFacture.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.chkRepFacture.AutoSize = True
        Me.chkRepFacture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkRepFacture.ForeColor = System.Drawing.Color.White
        Me.chkRepFacture.Location = New System.Drawing.Point(344, 33)
        Me.chkRepFacture.Name = "chkRepFacture"
        Me.chkRepFacture.Size = New System.Drawing.Size(95, 17)
        Me.chkRepFacture.TabIndex = 1176
        Me.chkRepFacture.Text = "تمام فاکتورها"
        Me.chkRepFacture.UseVisualStyleBackColor = True
        '
        'chkFacture
        '
        Me.chkFacture.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.chkFacture.AutoSize = True
        Me.chkFacture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkFacture.ForeColor = System.Drawing.Color.White
        Me.chkFacture.Location = New System.Drawing.Point(356, 10)
        Me.chkFacture.Name = "chkFacture"
        Me.chkFacture.Size = New System.Drawing.Size(82, 17)
        Me.chkFacture.TabIndex = 1175
        Me.chkFacture.Text = "جمع فاکتور"
        Me.chkFacture.UseVisualStyleBackColor = True
        '
        'rbAllPersonnel
        '
        Me.rbAllPersonnel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.rbAllPersonnel.AutoSize = True
        Me.rbAllPersonnel.Checked = True
        Me.rbAllPersonnel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.rbAllPersonnel.ForeColor = System.Drawing.Color.White
        Me.rbAllPersonnel.Location = New System.Drawing.Point(173, 12)
        Me.rbAllPersonnel.Name = "rbAllPersonnel"
        Me.rbAllPersonnel.Size = New System.Drawing.Size(77, 17)
        Me.rbAllPersonnel.TabIndex = 1138
        Me.rbAllPersonnel.TabStop = True
        Me.rbAllPersonnel.Text = "همه افراد"
        Me.rbAllPersonnel.UseVisualStyleBackColor = True
        '
        'cmbU
        '
        Me.cmbU.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbU.Enabled = False
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(88, 30)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(246, 21)
        Me.cmbU.TabIndex = 1143
        Me.cmbU.Tag = "0"
        '
        'cmbUCd
        '
        Me.cmbUCd.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(296, 30)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(17, 21)
        Me.cmbUCd.TabIndex = 1145
        Me.cmbUCd.Visible = False
        '
        'rbPersonnel
        '
        Me.rbPersonnel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.rbPersonnel.AutoSize = True
        Me.rbPersonnel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.rbPersonnel.ForeColor = System.Drawing.Color.White
        Me.rbPersonnel.Location = New System.Drawing.Point(90, 11)
        Me.rbPersonnel.Name = "rbPersonnel"
        Me.rbPersonnel.Size = New System.Drawing.Size(79, 17)
        Me.rbPersonnel.TabIndex = 1140
        Me.rbPersonnel.Text = "یک پرسنل"
        Me.rbPersonnel.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp1.Controls.Add(Me.chkTasfieh)
        Me.grp1.Controls.Add(Me.chkBes)
        Me.grp1.Controls.Add(Me.chkBed)
        Me.grp1.Controls.Add(Me.txtCPName)
        Me.grp1.Controls.Add(Me.Label1)
        Me.grp1.Location = New System.Drawing.Point(226, -6)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(297, 53)
        Me.grp1.TabIndex = 1163
        Me.grp1.TabStop = False
        Me.grp1.Visible = False
        '
        'chkTasfieh
        '
        Me.chkTasfieh.AutoSize = True
        Me.chkTasfieh.Location = New System.Drawing.Point(46, 10)
        Me.chkTasfieh.Name = "chkTasfieh"
        Me.chkTasfieh.Size = New System.Drawing.Size(54, 17)
        Me.chkTasfieh.TabIndex = 1169
        Me.chkTasfieh.Text = "تصفیه"
        Me.chkTasfieh.UseVisualStyleBackColor = True
        '
        'chkBes
        '
        Me.chkBes.AutoSize = True
        Me.chkBes.Location = New System.Drawing.Point(106, 10)
        Me.chkBes.Name = "chkBes"
        Me.chkBes.Size = New System.Drawing.Size(64, 17)
        Me.chkBes.TabIndex = 1168
        Me.chkBes.Text = "بستانکار"
        Me.chkBes.UseVisualStyleBackColor = True
        '
        'chkBed
        '
        Me.chkBed.AutoSize = True
        Me.chkBed.Location = New System.Drawing.Point(182, 11)
        Me.chkBed.Name = "chkBed"
        Me.chkBed.Size = New System.Drawing.Size(56, 17)
        Me.chkBed.TabIndex = 1167
        Me.chkBed.Text = "بدهکار"
        Me.chkBed.UseVisualStyleBackColor = True
        '
        'txtCPName
        '
        Me.txtCPName.Location = New System.Drawing.Point(5, 31)
        Me.txtCPName.Name = "txtCPName"
        Me.txtCPName.Size = New System.Drawing.Size(233, 21)
        Me.txtCPName.TabIndex = 1166
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(244, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 1165
        Me.Label1.Text = "شرکت/فرد"
        '
        'lblRecNo
        '
        Me.lblRecNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblRecNo.ForeColor = System.Drawing.Color.White
        Me.lblRecNo.Location = New System.Drawing.Point(12, 507)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblRecNo.Size = New System.Drawing.Size(583, 16)
        Me.lblRecNo.TabIndex = 1167
        Me.lblRecNo.Text = "اسناد مالی"
        Me.lblRecNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgFinancial
        '
        Me.dgFinancial.AllowUserToAddRows = False
        Me.dgFinancial.AllowUserToDeleteRows = False
        Me.dgFinancial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgFinancial.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgFinancial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFinancial.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FNo, Me.CPName2, Me.CreationDate2, Me.FactureNO2, Me.TotalP, Me.iCash, Me.iTransfer, Me.TransferID, Me.iCheque, Me.ChequeID, Me.ChequeDate, Me.ChequeComm, Me.AccountNO, Me.BankName, Me.Comments})
        Me.dgFinancial.Location = New System.Drawing.Point(1, 337)
        Me.dgFinancial.MultiSelect = False
        Me.dgFinancial.Name = "dgFinancial"
        Me.dgFinancial.ReadOnly = True
        Me.dgFinancial.RowHeadersVisible = False
        Me.dgFinancial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgFinancial.Size = New System.Drawing.Size(597, 170)
        Me.dgFinancial.TabIndex = 1166
        '
        'FNo
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FNo.DefaultCellStyle = DataGridViewCellStyle1
        Me.FNo.Frozen = True
        Me.FNo.HeaderText = "ش/سند"
        Me.FNo.Name = "FNo"
        Me.FNo.ReadOnly = True
        '
        'CPName2
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CPName2.DefaultCellStyle = DataGridViewCellStyle2
        Me.CPName2.Frozen = True
        Me.CPName2.HeaderText = "شرکت/فرد"
        Me.CPName2.Name = "CPName2"
        Me.CPName2.ReadOnly = True
        Me.CPName2.Width = 90
        '
        'CreationDate2
        '
        Me.CreationDate2.HeaderText = "تاریخ"
        Me.CreationDate2.Name = "CreationDate2"
        Me.CreationDate2.ReadOnly = True
        Me.CreationDate2.Width = 70
        '
        'FactureNO2
        '
        Me.FactureNO2.HeaderText = "ش/فاکتور"
        Me.FactureNO2.Name = "FactureNO2"
        Me.FactureNO2.ReadOnly = True
        Me.FactureNO2.Width = 80
        '
        'TotalP
        '
        Me.TotalP.HeaderText = "کل مبلغ"
        Me.TotalP.Name = "TotalP"
        Me.TotalP.ReadOnly = True
        '
        'iCash
        '
        Me.iCash.HeaderText = "مبلغ نقدی"
        Me.iCash.Name = "iCash"
        Me.iCash.ReadOnly = True
        Me.iCash.Width = 80
        '
        'iTransfer
        '
        Me.iTransfer.HeaderText = "مبلغ حواله"
        Me.iTransfer.Name = "iTransfer"
        Me.iTransfer.ReadOnly = True
        Me.iTransfer.Width = 80
        '
        'TransferID
        '
        Me.TransferID.HeaderText = "ش/حواله"
        Me.TransferID.Name = "TransferID"
        Me.TransferID.ReadOnly = True
        '
        'iCheque
        '
        Me.iCheque.HeaderText = "مبلغ چک"
        Me.iCheque.Name = "iCheque"
        Me.iCheque.ReadOnly = True
        Me.iCheque.Width = 80
        '
        'ChequeID
        '
        Me.ChequeID.HeaderText = "ش/چک"
        Me.ChequeID.Name = "ChequeID"
        Me.ChequeID.ReadOnly = True
        Me.ChequeID.Width = 80
        '
        'ChequeDate
        '
        Me.ChequeDate.HeaderText = "تاریخ چک"
        Me.ChequeDate.Name = "ChequeDate"
        Me.ChequeDate.ReadOnly = True
        Me.ChequeDate.Width = 80
        '
        'ChequeComm
        '
        Me.ChequeComm.HeaderText = "شرح چک"
        Me.ChequeComm.Name = "ChequeComm"
        Me.ChequeComm.ReadOnly = True
        Me.ChequeComm.Width = 80
        '
        'AccountNO
        '
        Me.AccountNO.HeaderText = "ش/حساب"
        Me.AccountNO.Name = "AccountNO"
        Me.AccountNO.ReadOnly = True
        Me.AccountNO.Width = 80
        '
        'BankName
        '
        Me.BankName.HeaderText = "نام بانک"
        Me.BankName.Name = "BankName"
        Me.BankName.ReadOnly = True
        Me.BankName.Width = 70
        '
        'Comments
        '
        Me.Comments.HeaderText = "توضیحات"
        Me.Comments.Name = "Comments"
        Me.Comments.ReadOnly = True
        Me.Comments.Width = 70
        '
        'dgSellFactor
        '
        Me.dgSellFactor.AllowUserToAddRows = False
        Me.dgSellFactor.AllowUserToDeleteRows = False
        Me.dgSellFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSellFactor.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgSellFactor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSellFactor.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PurchaserName, Me.D, Me.FactorNo, Me.TotalPrice, Me.Discount, Me.SellerName, Me.FormId, Me.FTitle, Me.FinancePrice, Me.SellerTel})
        Me.dgSellFactor.Location = New System.Drawing.Point(-8, 70)
        Me.dgSellFactor.MultiSelect = False
        Me.dgSellFactor.Name = "dgSellFactor"
        Me.dgSellFactor.ReadOnly = True
        Me.dgSellFactor.RowHeadersVisible = False
        Me.dgSellFactor.RowHeadersWidth = 10
        Me.dgSellFactor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSellFactor.Size = New System.Drawing.Size(606, 192)
        Me.dgSellFactor.TabIndex = 1165
        '
        'PurchaserName
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        Me.PurchaserName.DefaultCellStyle = DataGridViewCellStyle3
        Me.PurchaserName.Frozen = True
        Me.PurchaserName.HeaderText = "خریدار"
        Me.PurchaserName.Name = "PurchaserName"
        Me.PurchaserName.ReadOnly = True
        Me.PurchaserName.Width = 60
        '
        'D
        '
        Me.D.HeaderText = "تاریخ"
        Me.D.Name = "D"
        Me.D.ReadOnly = True
        Me.D.Width = 70
        '
        'FactorNo
        '
        Me.FactorNo.HeaderText = "ش/فاکتور"
        Me.FactorNo.Name = "FactorNo"
        Me.FactorNo.ReadOnly = True
        Me.FactorNo.Width = 80
        '
        'TotalPrice
        '
        Me.TotalPrice.HeaderText = "قیمت نهایی"
        Me.TotalPrice.Name = "TotalPrice"
        Me.TotalPrice.ReadOnly = True
        Me.TotalPrice.Width = 90
        '
        'Discount
        '
        Me.Discount.HeaderText = "تخفیف"
        Me.Discount.Name = "Discount"
        Me.Discount.ReadOnly = True
        Me.Discount.Width = 50
        '
        'SellerName
        '
        Me.SellerName.HeaderText = "فروشنده"
        Me.SellerName.Name = "SellerName"
        Me.SellerName.ReadOnly = True
        Me.SellerName.Width = 75
        '
        'FormId
        '
        Me.FormId.HeaderText = "ش/فرم"
        Me.FormId.Name = "FormId"
        Me.FormId.ReadOnly = True
        Me.FormId.Visible = False
        Me.FormId.Width = 20
        '
        'FTitle
        '
        Me.FTitle.HeaderText = "نوع فاکتور"
        Me.FTitle.Name = "FTitle"
        Me.FTitle.ReadOnly = True
        Me.FTitle.Width = 80
        '
        'FinancePrice
        '
        Me.FinancePrice.HeaderText = "مبلغ مالی"
        Me.FinancePrice.Name = "FinancePrice"
        Me.FinancePrice.ReadOnly = True
        Me.FinancePrice.Width = 80
        '
        'SellerTel
        '
        Me.SellerTel.HeaderText = "تلفن"
        Me.SellerTel.Name = "SellerTel"
        Me.SellerTel.ReadOnly = True
        Me.SellerTel.Visible = False
        '
        'lbl1
        '
        Me.lbl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lbl1.ForeColor = System.Drawing.Color.White
        Me.lbl1.Location = New System.Drawing.Point(369, 284)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl1.Size = New System.Drawing.Size(193, 22)
        Me.lbl1.TabIndex = 1168
        Me.lbl1.Text = " جزئیات فاکتور"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgDetails
        '
        Me.dgDetails.AllowUserToAddRows = False
        Me.dgDetails.AllowUserToDeleteRows = False
        Me.dgDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDetails.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetails.Location = New System.Drawing.Point(-1, 260)
        Me.dgDetails.MultiSelect = False
        Me.dgDetails.Name = "dgDetails"
        Me.dgDetails.ReadOnly = True
        Me.dgDetails.RowHeadersVisible = False
        Me.dgDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetails.Size = New System.Drawing.Size(599, 79)
        Me.dgDetails.TabIndex = 1169
        '
        'bwDetails
        '
        '
        'bwFinancial
        '
        '
        'bwSellFactor
        '
        '
        'lblFactor
        '
        Me.lblFactor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblFactor.ForeColor = System.Drawing.Color.White
        Me.lblFactor.Location = New System.Drawing.Point(85, 49)
        Me.lblFactor.Name = "lblFactor"
        Me.lblFactor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblFactor.Size = New System.Drawing.Size(510, 21)
        Me.lblFactor.TabIndex = 1170
        Me.lblFactor.Text = "فاکتورها"
        Me.lblFactor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSum
        '
        Me.lblSum.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblSum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblSum.ForeColor = System.Drawing.Color.White
        Me.lblSum.Location = New System.Drawing.Point(607, 50)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSum.Size = New System.Drawing.Size(353, 19)
        Me.lblSum.TabIndex = 1172
        Me.lblSum.Text = "مالی"
        Me.lblSum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBes
        '
        Me.lblBes.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBes.Location = New System.Drawing.Point(80, 49)
        Me.lblBes.Name = "lblBes"
        Me.lblBes.Size = New System.Drawing.Size(71, 21)
        Me.lblBes.TabIndex = 1174
        Me.lblBes.Text = "بستانکار "
        '
        'lblbed
        '
        Me.lblbed.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblbed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblbed.Location = New System.Drawing.Point(151, 49)
        Me.lblbed.Name = "lblbed"
        Me.lblbed.Size = New System.Drawing.Size(71, 21)
        Me.lblbed.TabIndex = 1173
        Me.lblbed.Text = "بدهکار "
        '
        'QName0
        '
        Me.QName0.HeaderText = "مالکیت مشتری"
        Me.QName0.Name = "QName0"
        Me.QName0.Width = 90
        '
        'Sum0
        '
        Me.Sum0.HeaderText = "کل مبلغ"
        Me.Sum0.Name = "Sum0"
        Me.Sum0.Width = 90
        '
        'CPName0
        '
        Me.CPName0.HeaderText = "شرکت/فرد"
        Me.CPName0.Name = "CPName0"
        Me.CPName0.Width = 90
        '
        'CPId0
        '
        Me.CPId0.HeaderText = "CPId"
        Me.CPId0.Name = "CPId0"
        Me.CPId0.Visible = False
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CPId0, Me.CPName0, Me.Sum0, Me.QName0})
        Me.dg.Location = New System.Drawing.Point(369, 389)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.RowHeadersVisible = False
        Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(177, 79)
        Me.dg.TabIndex = 1171
        Me.dg.Visible = False
        '
        'CPId
        '
        Me.CPId.HeaderText = "CPId"
        Me.CPId.Name = "CPId"
        Me.CPId.ReadOnly = True
        Me.CPId.Visible = False
        '
        'CPName
        '
        Me.CPName.HeaderText = "شرکت/فرد"
        Me.CPName.Name = "CPName"
        Me.CPName.ReadOnly = True
        Me.CPName.Width = 90
        '
        'QName
        '
        Me.QName.HeaderText = "مالکیت مشتری"
        Me.QName.Name = "QName"
        Me.QName.ReadOnly = True
        Me.QName.Width = 110
        '
        'Sum
        '
        Me.Sum.HeaderText = "مبلغ مالی"
        Me.Sum.Name = "Sum"
        Me.Sum.ReadOnly = True
        Me.Sum.Width = 90
        '
        'FactSum
        '
        Me.FactSum.HeaderText = "جمع فاکتور"
        Me.FactSum.Name = "FactSum"
        Me.FactSum.ReadOnly = True
        Me.FactSum.Visible = False
        Me.FactSum.Width = 90
        '
        'repFinance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(963, 524)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.lblBes)
        Me.Controls.Add(Me.lblbed)
        Me.Controls.Add(Me.lblFactor)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblSum)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.dgDetails)
        Me.Controls.Add(Me.dgFinancial)
        Me.Controls.Add(Me.grpAzTa)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.dgSellFactor)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.dg1)
        Me.Controls.Add(Me.lblRecNo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "repFinance"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گزارش مالی"
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAzTa.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        CType(Me.dgFinancial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSellFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dg1 As System.Windows.Forms.DataGridView
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpAzTa As System.Windows.Forms.GroupBox
    Friend WithEvents lblTa As System.Windows.Forms.Label
    Friend WithEvents fdpTa As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents lblAz As System.Windows.Forms.Label
    Friend WithEvents fdpAz As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents cmbTerm As System.Windows.Forms.ComboBox
    Friend WithEvents lblRepTerm As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents rbAllPersonnel As System.Windows.Forms.RadioButton
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents rbPersonnel As System.Windows.Forms.RadioButton
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRecNo As System.Windows.Forms.Label
    Friend WithEvents dgFinancial As System.Windows.Forms.DataGridView
    Friend WithEvents dgSellFactor As System.Windows.Forms.DataGridView
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents dgDetails As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCPName As System.Windows.Forms.TextBox
    Friend WithEvents bwDetails As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwFinancial As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwSellFactor As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblFactor As System.Windows.Forms.Label
    Friend WithEvents chkTasfieh As System.Windows.Forms.CheckBox
    Friend WithEvents chkBes As System.Windows.Forms.CheckBox
    Friend WithEvents chkBed As System.Windows.Forms.CheckBox
    Friend WithEvents lblSum As System.Windows.Forms.Label
    Friend WithEvents lblBes As System.Windows.Forms.Label
    Friend WithEvents lblbed As System.Windows.Forms.Label
    Friend WithEvents chkFacture As System.Windows.Forms.CheckBox
    Friend WithEvents FNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CPName2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreationDate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactureNO2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iCash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iTransfer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TransferID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iCheque As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChequeID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChequeDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChequeComm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccountNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BankName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comments As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents chkRepFacture As System.Windows.Forms.CheckBox
    Friend WithEvents QName0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sum0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CPName0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CPId0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents PurchaserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents D As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactorNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Discount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SellerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FormId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FinancePrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SellerTel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CPName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactSum As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
