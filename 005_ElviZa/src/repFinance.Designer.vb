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
        Me.bw1 = New System.ComponentModel.BackgroundWorker()
        Me.grpWait = New System.Windows.Forms.GroupBox()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpAzTa = New System.Windows.Forms.GroupBox()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmbSearch = New System.Windows.Forms.ComboBox()
        Me.cmbU = New System.Windows.Forms.ComboBox()
        Me.cmbUCd = New System.Windows.Forms.ComboBox()
        Me.lblBes = New System.Windows.Forms.Label()
        Me.lblbed = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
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
        Me.dgDetails = New System.Windows.Forms.DataGridView()
        Me.bwDetails = New System.ComponentModel.BackgroundWorker()
        Me.bwFinancial = New System.ComponentModel.BackgroundWorker()
        Me.bwSellFactor = New System.ComponentModel.BackgroundWorker()
        Me.lblFactor = New System.Windows.Forms.Label()
        Me.lblSum = New System.Windows.Forms.Label()
        Me.chkFacture = New System.Windows.Forms.CheckBox()
        Me.grpCP = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnRe = New System.Windows.Forms.Button()
        Me.dgCP = New System.Windows.Forms.DataGridView()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAzTa.SuspendLayout()
        CType(Me.dgFinancial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSellFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCP.SuspendLayout()
        CType(Me.dgCP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.grpAzTa.Controls.Add(Me.txtCP)
        Me.grpAzTa.Controls.Add(Me.btnSearch)
        Me.grpAzTa.Controls.Add(Me.txtSearch)
        Me.grpAzTa.Controls.Add(Me.cmbSearch)
        Me.grpAzTa.Controls.Add(Me.cmbU)
        Me.grpAzTa.Controls.Add(Me.cmbUCd)
        Me.grpAzTa.Location = New System.Drawing.Point(657, -6)
        Me.grpAzTa.Name = "grpAzTa"
        Me.grpAzTa.Size = New System.Drawing.Size(307, 53)
        Me.grpAzTa.TabIndex = 1080
        Me.grpAzTa.TabStop = False
        '
        'txtCP
        '
        Me.txtCP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCP.BackColor = System.Drawing.Color.White
        Me.txtCP.Location = New System.Drawing.Point(91, 29)
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(209, 21)
        Me.txtCP.TabIndex = 1179
        Me.txtCP.Tag = "0"
        Me.txtCP.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.Black
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.Location = New System.Drawing.Point(2, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(83, 45)
        Me.btnSearch.TabIndex = 1177
        Me.btnSearch.Text = "جستجو"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(91, 29)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(210, 21)
        Me.txtSearch.TabIndex = 1177
        Me.txtSearch.Tag = "-1"
        '
        'cmbSearch
        '
        Me.cmbSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSearch.FormattingEnabled = True
        Me.cmbSearch.Items.AddRange(New Object() {"نام شرکت", "شماره فاکتور", "شماره سند مالی", "تمام اسناد مالی و فاکتورها"})
        Me.cmbSearch.Location = New System.Drawing.Point(91, 7)
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbSearch.Size = New System.Drawing.Size(210, 21)
        Me.cmbSearch.TabIndex = 1178
        Me.cmbSearch.Tag = "0"
        '
        'cmbU
        '
        Me.cmbU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(162, 5)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(134, 21)
        Me.cmbU.TabIndex = 1143
        Me.cmbU.Tag = "0"
        Me.cmbU.Visible = False
        '
        'cmbUCd
        '
        Me.cmbUCd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(1, 20)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(29, 21)
        Me.cmbUCd.TabIndex = 1145
        Me.cmbUCd.Visible = False
        '
        'lblBes
        '
        Me.lblBes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBes.Location = New System.Drawing.Point(256, 3)
        Me.lblBes.Name = "lblBes"
        Me.lblBes.Size = New System.Drawing.Size(133, 21)
        Me.lblBes.TabIndex = 1174
        Me.lblBes.Text = "بستانکار "
        Me.lblBes.Visible = False
        '
        'lblbed
        '
        Me.lblbed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblbed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblbed.Location = New System.Drawing.Point(395, 2)
        Me.lblbed.Name = "lblbed"
        Me.lblbed.Size = New System.Drawing.Size(105, 21)
        Me.lblbed.TabIndex = 1173
        Me.lblbed.Text = "بدهکار "
        Me.lblbed.Visible = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(-15, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(76, 24)
        Me.btnExit.TabIndex = 1081
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblRecNo
        '
        Me.lblRecNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblRecNo.ForeColor = System.Drawing.Color.White
        Me.lblRecNo.Location = New System.Drawing.Point(12, 328)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblRecNo.Size = New System.Drawing.Size(949, 16)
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
        Me.dgFinancial.Location = New System.Drawing.Point(1, 346)
        Me.dgFinancial.MultiSelect = False
        Me.dgFinancial.Name = "dgFinancial"
        Me.dgFinancial.ReadOnly = True
        Me.dgFinancial.RowHeadersVisible = False
        Me.dgFinancial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgFinancial.Size = New System.Drawing.Size(963, 178)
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
        Me.dgSellFactor.Location = New System.Drawing.Point(252, 47)
        Me.dgSellFactor.MultiSelect = False
        Me.dgSellFactor.Name = "dgSellFactor"
        Me.dgSellFactor.ReadOnly = True
        Me.dgSellFactor.RowHeadersVisible = False
        Me.dgSellFactor.RowHeadersWidth = 10
        Me.dgSellFactor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSellFactor.Size = New System.Drawing.Size(714, 282)
        Me.dgSellFactor.TabIndex = 1165
        '
        'dgDetails
        '
        Me.dgDetails.AllowUserToAddRows = False
        Me.dgDetails.AllowUserToDeleteRows = False
        Me.dgDetails.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetails.Location = New System.Drawing.Point(-1, 47)
        Me.dgDetails.MultiSelect = False
        Me.dgDetails.Name = "dgDetails"
        Me.dgDetails.ReadOnly = True
        Me.dgDetails.RowHeadersVisible = False
        Me.dgDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetails.Size = New System.Drawing.Size(253, 282)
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
        Me.lblFactor.Location = New System.Drawing.Point(30, 27)
        Me.lblFactor.Name = "lblFactor"
        Me.lblFactor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblFactor.Size = New System.Drawing.Size(220, 22)
        Me.lblFactor.TabIndex = 1170
        Me.lblFactor.Text = "فاکتورها"
        Me.lblFactor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSum
        '
        Me.lblSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblSum.ForeColor = System.Drawing.Color.White
        Me.lblSum.Location = New System.Drawing.Point(341, 28)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSum.Size = New System.Drawing.Size(310, 19)
        Me.lblSum.TabIndex = 1172
        Me.lblSum.Text = "مالی"
        Me.lblSum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFacture
        '
        Me.chkFacture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFacture.AutoSize = True
        Me.chkFacture.CheckAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkFacture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkFacture.ForeColor = System.Drawing.Color.White
        Me.chkFacture.Location = New System.Drawing.Point(566, 5)
        Me.chkFacture.Name = "chkFacture"
        Me.chkFacture.Size = New System.Drawing.Size(82, 17)
        Me.chkFacture.TabIndex = 1175
        Me.chkFacture.Text = "جمع فاکتور"
        Me.chkFacture.UseVisualStyleBackColor = True
        Me.chkFacture.Visible = False
        '
        'grpCP
        '
        Me.grpCP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCP.Controls.Add(Me.Label4)
        Me.grpCP.Controls.Add(Me.btnRe)
        Me.grpCP.Controls.Add(Me.dgCP)
        Me.grpCP.Location = New System.Drawing.Point(-1, 47)
        Me.grpCP.Name = "grpCP"
        Me.grpCP.Size = New System.Drawing.Size(965, 477)
        Me.grpCP.TabIndex = 1176
        Me.grpCP.TabStop = False
        Me.grpCP.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(770, 460)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(188, 14)
        Me.Label4.TabIndex = 1123
        Me.Label4.Text = "به منظور انتخاب دابل کلیک نمایید"
        '
        'btnRe
        '
        Me.btnRe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRe.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRe.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRe.ForeColor = System.Drawing.Color.White
        Me.btnRe.Location = New System.Drawing.Point(7, 454)
        Me.btnRe.Name = "btnRe"
        Me.btnRe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRe.Size = New System.Drawing.Size(70, 22)
        Me.btnRe.TabIndex = 1112
        Me.btnRe.Text = "بازگشت"
        Me.btnRe.UseVisualStyleBackColor = False
        '
        'dgCP
        '
        Me.dgCP.AllowUserToAddRows = False
        Me.dgCP.AllowUserToDeleteRows = False
        Me.dgCP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgCP.BackgroundColor = System.Drawing.SystemColors.Info
        Me.dgCP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCP.ColumnHeadersVisible = False
        Me.dgCP.Location = New System.Drawing.Point(7, 14)
        Me.dgCP.MultiSelect = False
        Me.dgCP.Name = "dgCP"
        Me.dgCP.ReadOnly = True
        Me.dgCP.RowHeadersVisible = False
        Me.dgCP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCP.Size = New System.Drawing.Size(953, 436)
        Me.dgCP.TabIndex = 1146
        '
        'repFinance
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(963, 524)
        Me.Controls.Add(Me.grpCP)
        Me.Controls.Add(Me.chkFacture)
        Me.Controls.Add(Me.grpAzTa)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblSum)
        Me.Controls.Add(Me.lblRecNo)
        Me.Controls.Add(Me.lblBes)
        Me.Controls.Add(Me.lblbed)
        Me.Controls.Add(Me.dgDetails)
        Me.Controls.Add(Me.lblFactor)
        Me.Controls.Add(Me.dgSellFactor)
        Me.Controls.Add(Me.dgFinancial)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "repFinance2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گزارش مالی"
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAzTa.ResumeLayout(False)
        Me.grpAzTa.PerformLayout()
        CType(Me.dgFinancial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSellFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCP.ResumeLayout(False)
        CType(Me.dgCP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpAzTa As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents lblRecNo As System.Windows.Forms.Label
    Friend WithEvents dgFinancial As System.Windows.Forms.DataGridView
    Friend WithEvents dgSellFactor As System.Windows.Forms.DataGridView
    Friend WithEvents dgDetails As System.Windows.Forms.DataGridView
    Friend WithEvents bwDetails As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwFinancial As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwSellFactor As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblFactor As System.Windows.Forms.Label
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
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmbSearch As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents grpCP As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnRe As System.Windows.Forms.Button
    Friend WithEvents dgCP As System.Windows.Forms.DataGridView
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
End Class
