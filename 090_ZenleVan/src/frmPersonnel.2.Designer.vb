Partial Class frmPersonnel
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
         Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonnel))
         Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
         Me.btnExit = New System.Windows.Forms.Button
         Me.cmbP = New System.Windows.Forms.ComboBox
         Me.lvP = New System.Windows.Forms.ListView
         Me.colUserId = New System.Windows.Forms.ColumnHeader
         Me.colPersonnelName = New System.Windows.Forms.ColumnHeader
         Me.colRow = New System.Windows.Forms.ColumnHeader
         Me.picUser = New System.Windows.Forms.PictureBox
         Me.chkAllRead = New System.Windows.Forms.CheckBox
         Me.chkAllWrite = New System.Windows.Forms.CheckBox
         Me.chkAllDel = New System.Windows.Forms.CheckBox
         Me.dgAccess = New System.Windows.Forms.DataGridView
         Me.colTblName = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colRead = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colWrite = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colDelete = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.txtUserName = New System.Windows.Forms.TextBox
         Me.cmbCompanyUnit = New System.Windows.Forms.ComboBox
         Me.chkEndWork = New System.Windows.Forms.CheckBox
         Me.mskEndWDate = New System.Windows.Forms.MaskedTextBox
         Me.mskStartWDate = New System.Windows.Forms.MaskedTextBox
         Me.btnCompanyUnit = New System.Windows.Forms.Button
         Me.chkActive = New System.Windows.Forms.CheckBox
         Me.cmbCompanyUnitCd = New System.Windows.Forms.ComboBox
         Me.grpPersonal = New System.Windows.Forms.GroupBox
         Me.btnPas = New System.Windows.Forms.Button
         Me.GroupBox1 = New System.Windows.Forms.GroupBox
         Me.btnSearchCP = New System.Windows.Forms.Button
         Me.chkComplate = New System.Windows.Forms.CheckBox
         Me.btnSearch = New System.Windows.Forms.Button
         Me.cmbCompanyBuilding = New System.Windows.Forms.ComboBox
         Me.cmbCompanyBuildingCd = New System.Windows.Forms.ComboBox
         Me.Label17 = New System.Windows.Forms.Label
         Me.Label16 = New System.Windows.Forms.Label
         Me.Label12 = New System.Windows.Forms.Label
         Me.Label13 = New System.Windows.Forms.Label
         Me.Label14 = New System.Windows.Forms.Label
         Me.P2 = New System.Windows.Forms.PictureBox
         Me.P1 = New System.Windows.Forms.PictureBox
         Me.Label15 = New System.Windows.Forms.Label
         Me.btnDeleteP1 = New System.Windows.Forms.Button
         Me.Label10 = New System.Windows.Forms.Label
         Me.Label11 = New System.Windows.Forms.Label
         Me.Label9 = New System.Windows.Forms.Label
         Me.Label7 = New System.Windows.Forms.Label
         Me.Label5 = New System.Windows.Forms.Label
         Me.Label4 = New System.Windows.Forms.Label
         Me.Label2 = New System.Windows.Forms.Label
         Me.Label1 = New System.Windows.Forms.Label
         Me.dgBuilding = New System.Windows.Forms.DataGridView
         Me.colInternalTelId = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colTel = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colCompanyBuilding = New System.Windows.Forms.DataGridViewComboBoxColumn
         Me.mskIP = New System.Windows.Forms.MaskedTextBox
         Me.txtAccountNo = New System.Windows.Forms.TextBox
         Me.btnCopyAccess = New System.Windows.Forms.Button
         Me.btnSaveAccess = New System.Windows.Forms.Button
         Me.mskBirthDate = New System.Windows.Forms.MaskedTextBox
         Me.chkFullAccess = New System.Windows.Forms.CheckBox
         Me.cmbEmploy = New System.Windows.Forms.ComboBox
         Me.mskBimeDate = New System.Windows.Forms.MaskedTextBox
         Me.txtBime = New System.Windows.Forms.TextBox
         Me.nEmployId = New System.Windows.Forms.NumericUpDown
         Me.btnNew = New System.Windows.Forms.Button
         Me.nKartNo = New System.Windows.Forms.NumericUpDown
         Me.btnSave = New System.Windows.Forms.Button
         Me.btnEmploy = New System.Windows.Forms.Button
         Me.cmbCityCd = New System.Windows.Forms.ComboBox
         Me.cmbPJobTitleCd = New System.Windows.Forms.ComboBox
         Me.txtMeliCd = New System.Windows.Forms.TextBox
         Me.txtShNo = New System.Windows.Forms.TextBox
         Me.txtDadName = New System.Windows.Forms.TextBox
         Me.lblUA = New System.Windows.Forms.Label
         Me.lblAccess = New System.Windows.Forms.Label
         Me.lblDad = New System.Windows.Forms.Label
         Me.dgSalary = New System.Windows.Forms.DataGridView
         Me.coliId = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colchDay = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.coliDate = New FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn
         Me.coliFix = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.coliHour = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.coliIncreaseHour = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.coliByLawGeneral = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.coliByLawUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.bInsurance = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.bBenefit = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colDes = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.lblId = New System.Windows.Forms.Label
         Me.lblCd = New System.Windows.Forms.Label
         Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
         Me.gcp = New System.Windows.Forms.GroupBox
         Me.g7 = New System.Windows.Forms.GroupBox
         Me.tTel10 = New System.Windows.Forms.TextBox
         Me.Button1 = New System.Windows.Forms.Button
         Me.tTel9 = New System.Windows.Forms.TextBox
         Me.tTel8 = New System.Windows.Forms.TextBox
         Me.tTel7 = New System.Windows.Forms.TextBox
         Me.tTel6 = New System.Windows.Forms.TextBox
         Me.tTel5 = New System.Windows.Forms.TextBox
         Me.tTel4 = New System.Windows.Forms.TextBox
         Me.tTel3 = New System.Windows.Forms.TextBox
         Me.tTel2 = New System.Windows.Forms.TextBox
         Me.tTel1 = New System.Windows.Forms.TextBox
         Me.btnPJobTitle = New System.Windows.Forms.Button
         Me.lblDescription = New System.Windows.Forms.Label
         Me.lblAddress = New System.Windows.Forms.Label
         Me.lblTel = New System.Windows.Forms.Label
         Me.lblPostalCode = New System.Windows.Forms.Label
         Me.lblEMail = New System.Windows.Forms.Label
         Me.lblFax = New System.Windows.Forms.Label
         Me.lblFName = New System.Windows.Forms.Label
         Me.lblMobile = New System.Windows.Forms.Label
         Me.lblWeb = New System.Windows.Forms.Label
         Me.lblCity = New System.Windows.Forms.Label
         Me.lblPJobTitle = New System.Windows.Forms.Label
         Me.txtAddress = New System.Windows.Forms.TextBox
         Me.txtNote = New System.Windows.Forms.TextBox
         Me.txtName = New System.Windows.Forms.TextBox
         Me.txtPostalCode = New System.Windows.Forms.TextBox
         Me.lblName = New System.Windows.Forms.Label
         Me.txtE_Mail = New System.Windows.Forms.TextBox
         Me.txtFax = New System.Windows.Forms.TextBox
         Me.cmbPJobTitle = New System.Windows.Forms.ComboBox
         Me.txtPFName = New System.Windows.Forms.TextBox
         Me.btnCity = New System.Windows.Forms.Button
         Me.cmbCity = New System.Windows.Forms.ComboBox
         Me.txtMobile = New System.Windows.Forms.TextBox
         Me.txtWeb_Page = New System.Windows.Forms.TextBox
         Me.dg2 = New System.Windows.Forms.DataGridView
         Me.coliId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colchDay2 = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.coliDate2 = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colchDes2 = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.Tab = New System.Windows.Forms.TabControl
         Me.tab1 = New System.Windows.Forms.TabPage
         Me.tab2 = New System.Windows.Forms.TabPage
         Me.tab3 = New System.Windows.Forms.TabPage
         Me.tab4 = New System.Windows.Forms.TabPage
         Me.btnColor = New System.Windows.Forms.Button
         Me.btnRoot = New System.Windows.Forms.Button
         Me.txtManagerDes = New System.Windows.Forms.TextBox
         Me.btnUpdate = New System.Windows.Forms.Button
         Me.lblPath = New System.Windows.Forms.Label
         Me.lblDes = New System.Windows.Forms.Label
         Me.btnDelete = New System.Windows.Forms.Button
         Me.btnClose = New System.Windows.Forms.Button
         Me.btnExpand = New System.Windows.Forms.Button
         Me.btnFilltree = New System.Windows.Forms.Button
         Me.btnAdd = New System.Windows.Forms.Button
         Me.tv1 = New System.Windows.Forms.TreeView
         Me.grpNoteBook = New System.Windows.Forms.GroupBox
         Me.chkHour = New System.Windows.Forms.CheckBox
         Me.chkDate = New System.Windows.Forms.CheckBox
         Me.chkDay = New System.Windows.Forms.CheckBox
         Me.chkMin = New System.Windows.Forms.CheckBox
         Me.btnAddChild = New System.Windows.Forms.Button
         Me.btnAddRoot = New System.Windows.Forms.Button
         Me.tab5 = New System.Windows.Forms.TabPage
         Me.lblUserAccess = New System.Windows.Forms.Label
         Me.tvUserAccess = New System.Windows.Forms.TreeView
         Me.lblPN = New System.Windows.Forms.Label
         Me.tab6 = New System.Windows.Forms.TabPage
         Me.grpTree = New System.Windows.Forms.GroupBox
         Me.GroupBox3 = New System.Windows.Forms.GroupBox
         Me.btnAccessDone = New System.Windows.Forms.Button
         Me.rb0 = New System.Windows.Forms.RadioButton
         Me.rb1 = New System.Windows.Forms.RadioButton
         Me.rb2 = New System.Windows.Forms.RadioButton
         Me.rb3 = New System.Windows.Forms.RadioButton
         Me.Label21 = New System.Windows.Forms.Label
         Me.GroupBox2 = New System.Windows.Forms.GroupBox
         Me.btnCartablAccess = New System.Windows.Forms.Button
         Me.cmbU = New System.Windows.Forms.ComboBox
         Me.Label20 = New System.Windows.Forms.Label
         Me.btnCloseCartabl = New System.Windows.Forms.Button
         Me.btnOpenCartabl = New System.Windows.Forms.Button
         Me.btnRefreshCartabl = New System.Windows.Forms.Button
         Me.dgCartabl = New System.Windows.Forms.DataGridView
         Me.colCartablName = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colReadCartabl = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colWriteCartabl = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colDelCartabl = New System.Windows.Forms.DataGridViewCheckBoxColumn
         Me.colCartablId = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.colParentId = New System.Windows.Forms.DataGridViewTextBoxColumn
         Me.lblCartablId = New System.Windows.Forms.Label
         Me.cmbUCd = New System.Windows.Forms.ComboBox
         Me.tvCartabl = New System.Windows.Forms.TreeView
         Me.FaMonthView1 = New FarsiLibrary.Win.Controls.FAMonthView
         Me.lblPN2 = New System.Windows.Forms.Label
         Me.grpRep = New System.Windows.Forms.GroupBox
         Me.Label3 = New System.Windows.Forms.Label
         Me.btnReturn = New System.Windows.Forms.Button
         Me.dg1 = New System.Windows.Forms.DataGridView
         Me.btnShow = New System.Windows.Forms.Button
         CType(Me.picUser, System.ComponentModel.ISupportInitialize).BeginInit()
         CType(Me.dgAccess, System.ComponentModel.ISupportInitialize).BeginInit()
         Me.grpPersonal.SuspendLayout()
         Me.GroupBox1.SuspendLayout()
         CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
         CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
         CType(Me.dgBuilding, System.ComponentModel.ISupportInitialize).BeginInit()
         CType(Me.nEmployId, System.ComponentModel.ISupportInitialize).BeginInit()
         CType(Me.nKartNo, System.ComponentModel.ISupportInitialize).BeginInit()
         CType(Me.dgSalary, System.ComponentModel.ISupportInitialize).BeginInit()
         Me.gcp.SuspendLayout()
         Me.g7.SuspendLayout()
         CType(Me.dg2, System.ComponentModel.ISupportInitialize).BeginInit()
         Me.Tab.SuspendLayout()
         Me.tab1.SuspendLayout()
         Me.tab2.SuspendLayout()
         Me.tab3.SuspendLayout()
         Me.tab4.SuspendLayout()
         Me.grpNoteBook.SuspendLayout()
         Me.tab5.SuspendLayout()
         Me.tab6.SuspendLayout()
         Me.grpTree.SuspendLayout()
         Me.GroupBox3.SuspendLayout()
         Me.GroupBox2.SuspendLayout()
         CType(Me.dgCartabl, System.ComponentModel.ISupportInitialize).BeginInit()
         Me.grpRep.SuspendLayout()
         CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
         Me.SuspendLayout()
         '
         'btnExit
         '
         Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
         Me.btnExit.ForeColor = System.Drawing.Color.White
         Me.btnExit.Location = New System.Drawing.Point(645, 0)
         Me.btnExit.Name = "btnExit"
         Me.btnExit.Size = New System.Drawing.Size(75, 22)
         Me.btnExit.TabIndex = 6
         Me.btnExit.Text = "خروج    Esc"
         Me.btnExit.UseVisualStyleBackColor = False
         '
         'cmbP
         '
         Me.cmbP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.cmbP.FormattingEnabled = True
         Me.cmbP.Items.AddRange(New Object() {"تمام وقت", "نیمه وقت", "پروژه ای", "مستقل", "سابق", "تمام پرسنل", "کاربر  IMS ", "غیر کاربر IMS ", "کا رآموز"})
         Me.cmbP.Location = New System.Drawing.Point(819, 1)
         Me.cmbP.Name = "cmbP"
         Me.cmbP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.cmbP.Size = New System.Drawing.Size(186, 21)
         Me.cmbP.TabIndex = 0
         '
         'lvP
         '
         Me.lvP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.lvP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.lvP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUserId, Me.colPersonnelName, Me.colRow})
         Me.lvP.FullRowSelect = True
         Me.lvP.Location = New System.Drawing.Point(822, 22)
         Me.lvP.MultiSelect = False
         Me.lvP.Name = "lvP"
         Me.lvP.Size = New System.Drawing.Size(185, 560)
         Me.lvP.TabIndex = 1
         Me.lvP.UseCompatibleStateImageBehavior = False
         Me.lvP.View = System.Windows.Forms.View.Details
         '
         'colUserId
         '
         Me.colUserId.Text = "كد پرسنل"
         Me.colUserId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         Me.colUserId.Width = 0
         '
         'colPersonnelName
         '
         Me.colPersonnelName.Text = "نام پرسنل"
         Me.colPersonnelName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         Me.colPersonnelName.Width = 143
         '
         'colRow
         '
         Me.colRow.Text = "رج"
         Me.colRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         Me.colRow.Width = 37
         '
         'picUser
         '
         Me.picUser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.picUser.BackgroundImage = CType(resources.GetObject("picUser.BackgroundImage"), System.Drawing.Image)
         Me.picUser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
         Me.picUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
         Me.picUser.Location = New System.Drawing.Point(5, 2)
         Me.picUser.Name = "picUser"
         Me.picUser.Size = New System.Drawing.Size(361, 552)
         Me.picUser.TabIndex = 37
         Me.picUser.TabStop = False
         '
         'chkAllRead
         '
         Me.chkAllRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.chkAllRead.BackColor = System.Drawing.Color.Blue
         Me.chkAllRead.Location = New System.Drawing.Point(126, 7)
         Me.chkAllRead.Name = "chkAllRead"
         Me.chkAllRead.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.chkAllRead.Size = New System.Drawing.Size(13, 13)
         Me.chkAllRead.TabIndex = 40
         Me.chkAllRead.Text = "Match &whole word"
         Me.chkAllRead.UseVisualStyleBackColor = False
         '
         'chkAllWrite
         '
         Me.chkAllWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.chkAllWrite.BackColor = System.Drawing.Color.Green
         Me.chkAllWrite.Location = New System.Drawing.Point(71, 7)
         Me.chkAllWrite.Name = "chkAllWrite"
         Me.chkAllWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.chkAllWrite.Size = New System.Drawing.Size(13, 13)
         Me.chkAllWrite.TabIndex = 39
         Me.chkAllWrite.Text = "Match &whole word"
         Me.chkAllWrite.UseVisualStyleBackColor = False
         '
         'chkAllDel
         '
         Me.chkAllDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.chkAllDel.BackColor = System.Drawing.Color.Red
         Me.chkAllDel.Location = New System.Drawing.Point(24, 7)
         Me.chkAllDel.Name = "chkAllDel"
         Me.chkAllDel.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.chkAllDel.Size = New System.Drawing.Size(13, 13)
         Me.chkAllDel.TabIndex = 38
         Me.chkAllDel.Text = "Match &whole word"
         Me.chkAllDel.UseVisualStyleBackColor = False
         '
         'dgAccess
         '
         Me.dgAccess.AllowUserToAddRows = False
         Me.dgAccess.AllowUserToDeleteRows = False
         DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.dgAccess.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
         Me.dgAccess.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.dgAccess.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
         Me.dgAccess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
         Me.dgAccess.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTblName, Me.colRead, Me.colWrite, Me.colDelete, Me.colId})
         Me.dgAccess.Location = New System.Drawing.Point(5, 3)
         Me.dgAccess.Name = "dgAccess"
         Me.dgAccess.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
         DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
         DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
         DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
         DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
         DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
         Me.dgAccess.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
         Me.dgAccess.RowHeadersVisible = False
         Me.dgAccess.RowHeadersWidth = 10
         DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
         Me.dgAccess.RowsDefaultCellStyle = DataGridViewCellStyle3
         Me.dgAccess.Size = New System.Drawing.Size(357, 550)
         Me.dgAccess.TabIndex = 0
         '
         'colTblName
         '
         Me.colTblName.HeaderText = "نام جدول"
         Me.colTblName.Name = "colTblName"
         Me.colTblName.ReadOnly = True
         Me.colTblName.Width = 183
         '
         'colRead
         '
         DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
         DataGridViewCellStyle4.NullValue = False
         Me.colRead.DefaultCellStyle = DataGridViewCellStyle4
         Me.colRead.FalseValue = "0"
         Me.colRead.HeaderText = "خواندن"
         Me.colRead.Name = "colRead"
         Me.colRead.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colRead.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.colRead.TrueValue = "1"
         Me.colRead.Width = 55
         '
         'colWrite
         '
         DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
         DataGridViewCellStyle5.NullValue = False
         Me.colWrite.DefaultCellStyle = DataGridViewCellStyle5
         Me.colWrite.FalseValue = "0"
         Me.colWrite.HeaderText = "نوشتن"
         Me.colWrite.Name = "colWrite"
         Me.colWrite.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colWrite.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.colWrite.TrueValue = "1"
         Me.colWrite.Width = 55
         '
         'colDelete
         '
         DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
         DataGridViewCellStyle6.NullValue = False
         Me.colDelete.DefaultCellStyle = DataGridViewCellStyle6
         Me.colDelete.FalseValue = "0"
         Me.colDelete.HeaderText = "حذف"
         Me.colDelete.Name = "colDelete"
         Me.colDelete.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colDelete.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.colDelete.TrueValue = "1"
         Me.colDelete.Width = 40
         '
         'colId
         '
         Me.colId.HeaderText = "شماره"
         Me.colId.Name = "colId"
         Me.colId.Visible = False
         Me.colId.Width = 5
         '
         'txtUserName
         '
         Me.txtUserName.Location = New System.Drawing.Point(255, 146)
         Me.txtUserName.MaxLength = 30
         Me.txtUserName.Name = "txtUserName"
         Me.txtUserName.Size = New System.Drawing.Size(110, 21)
         Me.txtUserName.TabIndex = 6
         '
         'cmbCompanyUnit
         '
         Me.cmbCompanyUnit.BackColor = System.Drawing.SystemColors.Window
         Me.cmbCompanyUnit.Location = New System.Drawing.Point(37, 58)
         Me.cmbCompanyUnit.MaxLength = 50
         Me.cmbCompanyUnit.Name = "cmbCompanyUnit"
         Me.cmbCompanyUnit.Size = New System.Drawing.Size(127, 21)
         Me.cmbCompanyUnit.TabIndex = 10
         '
         'chkEndWork
         '
         Me.chkEndWork.AutoSize = True
         Me.chkEndWork.ForeColor = System.Drawing.Color.White
         Me.chkEndWork.Location = New System.Drawing.Point(361, 106)
         Me.chkEndWork.Name = "chkEndWork"
         Me.chkEndWork.Size = New System.Drawing.Size(78, 17)
         Me.chkEndWork.TabIndex = 20
         Me.chkEndWork.Text = "پایان کار : "
         Me.chkEndWork.UseVisualStyleBackColor = True
         '
         'mskEndWDate
         '
         Me.mskEndWDate.Enabled = False
         Me.mskEndWDate.Location = New System.Drawing.Point(255, 102)
         Me.mskEndWDate.Mask = "13##/##/##"
         Me.mskEndWDate.Name = "mskEndWDate"
         Me.mskEndWDate.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.mskEndWDate.Size = New System.Drawing.Size(110, 21)
         Me.mskEndWDate.TabIndex = 4
         '
         'mskStartWDate
         '
         Me.mskStartWDate.Location = New System.Drawing.Point(255, 80)
         Me.mskStartWDate.Mask = "13##/##/##"
         Me.mskStartWDate.Name = "mskStartWDate"
         Me.mskStartWDate.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.mskStartWDate.Size = New System.Drawing.Size(110, 21)
         Me.mskStartWDate.TabIndex = 3
         '
         'btnCompanyUnit
         '
         Me.btnCompanyUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnCompanyUnit.Location = New System.Drawing.Point(9, 58)
         Me.btnCompanyUnit.Name = "btnCompanyUnit"
         Me.btnCompanyUnit.Size = New System.Drawing.Size(26, 21)
         Me.btnCompanyUnit.TabIndex = 11
         Me.btnCompanyUnit.Text = "..."
         Me.btnCompanyUnit.UseVisualStyleBackColor = False
         '
         'chkActive
         '
         Me.chkActive.Checked = True
         Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
         Me.chkActive.ForeColor = System.Drawing.Color.White
         Me.chkActive.Location = New System.Drawing.Point(256, 227)
         Me.chkActive.Name = "chkActive"
         Me.chkActive.Size = New System.Drawing.Size(93, 24)
         Me.chkActive.TabIndex = 18
         Me.chkActive.Text = "کاربر  IMS"
         '
         'cmbCompanyUnitCd
         '
         Me.cmbCompanyUnitCd.BackColor = System.Drawing.SystemColors.Window
         Me.cmbCompanyUnitCd.Location = New System.Drawing.Point(9, 302)
         Me.cmbCompanyUnitCd.MaxLength = 50
         Me.cmbCompanyUnitCd.Name = "cmbCompanyUnitCd"
         Me.cmbCompanyUnitCd.Size = New System.Drawing.Size(18, 21)
         Me.cmbCompanyUnitCd.TabIndex = 81
         Me.cmbCompanyUnitCd.Visible = False
         '
         'grpPersonal
         '
         Me.grpPersonal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.grpPersonal.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.grpPersonal.Controls.Add(Me.btnPas)
         Me.grpPersonal.Controls.Add(Me.GroupBox1)
         Me.grpPersonal.Controls.Add(Me.cmbCompanyBuilding)
         Me.grpPersonal.Controls.Add(Me.cmbCompanyBuildingCd)
         Me.grpPersonal.Controls.Add(Me.Label17)
         Me.grpPersonal.Controls.Add(Me.Label16)
         Me.grpPersonal.Controls.Add(Me.Label12)
         Me.grpPersonal.Controls.Add(Me.Label13)
         Me.grpPersonal.Controls.Add(Me.Label14)
         Me.grpPersonal.Controls.Add(Me.P2)
         Me.grpPersonal.Controls.Add(Me.P1)
         Me.grpPersonal.Controls.Add(Me.Label15)
         Me.grpPersonal.Controls.Add(Me.btnDeleteP1)
         Me.grpPersonal.Controls.Add(Me.Label10)
         Me.grpPersonal.Controls.Add(Me.Label11)
         Me.grpPersonal.Controls.Add(Me.Label9)
         Me.grpPersonal.Controls.Add(Me.Label7)
         Me.grpPersonal.Controls.Add(Me.Label5)
         Me.grpPersonal.Controls.Add(Me.Label4)
         Me.grpPersonal.Controls.Add(Me.Label2)
         Me.grpPersonal.Controls.Add(Me.Label1)
         Me.grpPersonal.Controls.Add(Me.dgBuilding)
         Me.grpPersonal.Controls.Add(Me.mskIP)
         Me.grpPersonal.Controls.Add(Me.txtAccountNo)
         Me.grpPersonal.Controls.Add(Me.btnCopyAccess)
         Me.grpPersonal.Controls.Add(Me.btnSaveAccess)
         Me.grpPersonal.Controls.Add(Me.mskBirthDate)
         Me.grpPersonal.Controls.Add(Me.chkFullAccess)
         Me.grpPersonal.Controls.Add(Me.cmbEmploy)
         Me.grpPersonal.Controls.Add(Me.mskBimeDate)
         Me.grpPersonal.Controls.Add(Me.txtBime)
         Me.grpPersonal.Controls.Add(Me.nEmployId)
         Me.grpPersonal.Controls.Add(Me.txtUserName)
         Me.grpPersonal.Controls.Add(Me.btnNew)
         Me.grpPersonal.Controls.Add(Me.nKartNo)
         Me.grpPersonal.Controls.Add(Me.mskEndWDate)
         Me.grpPersonal.Controls.Add(Me.btnSave)
         Me.grpPersonal.Controls.Add(Me.chkEndWork)
         Me.grpPersonal.Controls.Add(Me.mskStartWDate)
         Me.grpPersonal.Controls.Add(Me.btnEmploy)
         Me.grpPersonal.Controls.Add(Me.cmbCityCd)
         Me.grpPersonal.Controls.Add(Me.cmbPJobTitleCd)
         Me.grpPersonal.Controls.Add(Me.cmbCompanyUnit)
         Me.grpPersonal.Controls.Add(Me.txtMeliCd)
         Me.grpPersonal.Controls.Add(Me.txtShNo)
         Me.grpPersonal.Controls.Add(Me.txtDadName)
         Me.grpPersonal.Controls.Add(Me.chkActive)
         Me.grpPersonal.Controls.Add(Me.btnCompanyUnit)
         Me.grpPersonal.Controls.Add(Me.cmbCompanyUnitCd)
         Me.grpPersonal.Controls.Add(Me.lblUA)
         Me.grpPersonal.Controls.Add(Me.lblAccess)
         Me.grpPersonal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.grpPersonal.ForeColor = System.Drawing.Color.Black
         Me.grpPersonal.Location = New System.Drawing.Point(364, 188)
         Me.grpPersonal.Name = "grpPersonal"
         Me.grpPersonal.Size = New System.Drawing.Size(453, 366)
         Me.grpPersonal.TabIndex = 1
         Me.grpPersonal.TabStop = False
         Me.grpPersonal.Text = "اطلاعات پرسنلی"
         '
         'btnPas
         '
         Me.btnPas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.btnPas.Location = New System.Drawing.Point(255, 170)
         Me.btnPas.Name = "btnPas"
         Me.btnPas.Size = New System.Drawing.Size(111, 25)
         Me.btnPas.TabIndex = 7
         Me.btnPas.Text = "رمز کاربر"
         Me.btnPas.Visible = False
         '
         'GroupBox1
         '
         Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlText
         Me.GroupBox1.Controls.Add(Me.btnSearchCP)
         Me.GroupBox1.Controls.Add(Me.chkComplate)
         Me.GroupBox1.Controls.Add(Me.btnSearch)
         Me.GroupBox1.ForeColor = System.Drawing.Color.White
         Me.GroupBox1.Location = New System.Drawing.Point(18, 250)
         Me.GroupBox1.Name = "GroupBox1"
         Me.GroupBox1.Size = New System.Drawing.Size(182, 48)
         Me.GroupBox1.TabIndex = 20
         Me.GroupBox1.TabStop = False
         Me.GroupBox1.Visible = False
         '
         'btnSearchCP
         '
         Me.btnSearchCP.BackColor = System.Drawing.SystemColors.Control
         Me.btnSearchCP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
         Me.btnSearchCP.ForeColor = System.Drawing.Color.Black
         Me.btnSearchCP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnSearchCP.Location = New System.Drawing.Point(0, 0)
         Me.btnSearchCP.Name = "btnSearchCP"
         Me.btnSearchCP.Size = New System.Drawing.Size(50, 48)
         Me.btnSearchCP.TabIndex = 1
         Me.btnSearchCP.Text = "جستجو  F6"
         Me.btnSearchCP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         Me.btnSearchCP.UseVisualStyleBackColor = False
         '
         'chkComplate
         '
         Me.chkComplate.Location = New System.Drawing.Point(53, 0)
         Me.chkComplate.Name = "chkComplate"
         Me.chkComplate.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.chkComplate.Size = New System.Drawing.Size(128, 24)
         Me.chkComplate.TabIndex = 0
         Me.chkComplate.Text = "Match &whole word"
         Me.chkComplate.UseVisualStyleBackColor = True
         '
         'btnSearch
         '
         Me.btnSearch.Location = New System.Drawing.Point(53, 20)
         Me.btnSearch.Name = "btnSearch"
         Me.btnSearch.Size = New System.Drawing.Size(85, 25)
         Me.btnSearch.TabIndex = 3
         Me.btnSearch.Text = "جستجو    F6"
         '
         'cmbCompanyBuilding
         '
         Me.cmbCompanyBuilding.Enabled = False
         Me.cmbCompanyBuilding.FormattingEnabled = True
         Me.cmbCompanyBuilding.Location = New System.Drawing.Point(155, 296)
         Me.cmbCompanyBuilding.Name = "cmbCompanyBuilding"
         Me.cmbCompanyBuilding.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.cmbCompanyBuilding.Size = New System.Drawing.Size(35, 21)
         Me.cmbCompanyBuilding.TabIndex = 1090
         Me.cmbCompanyBuilding.Visible = False
         '
         'cmbCompanyBuildingCd
         '
         Me.cmbCompanyBuildingCd.Enabled = False
         Me.cmbCompanyBuildingCd.FormattingEnabled = True
         Me.cmbCompanyBuildingCd.Location = New System.Drawing.Point(164, 288)
         Me.cmbCompanyBuildingCd.Name = "cmbCompanyBuildingCd"
         Me.cmbCompanyBuildingCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.cmbCompanyBuildingCd.Size = New System.Drawing.Size(35, 21)
         Me.cmbCompanyBuildingCd.TabIndex = 1089
         Me.cmbCompanyBuildingCd.Visible = False
         '
         'Label17
         '
         Me.Label17.AutoSize = True
         Me.Label17.ForeColor = System.Drawing.Color.White
         Me.Label17.Location = New System.Drawing.Point(166, 171)
         Me.Label17.Name = "Label17"
         Me.Label17.Size = New System.Drawing.Size(90, 13)
         Me.Label17.TabIndex = 1077
         Me.Label17.Text = "ش/IP سیستم :"
         '
         'Label16
         '
         Me.Label16.AutoSize = True
         Me.Label16.ForeColor = System.Drawing.Color.White
         Me.Label16.Location = New System.Drawing.Point(166, 150)
         Me.Label16.Name = "Label16"
         Me.Label16.Size = New System.Drawing.Size(69, 13)
         Me.Label16.TabIndex = 1076
         Me.Label16.Text = "ش/حساب :"
         '
         'Label12
         '
         Me.Label12.AutoSize = True
         Me.Label12.ForeColor = System.Drawing.Color.White
         Me.Label12.Location = New System.Drawing.Point(166, 106)
         Me.Label12.Name = "Label12"
         Me.Label12.Size = New System.Drawing.Size(56, 13)
         Me.Label12.TabIndex = 1075
         Me.Label12.Text = "ش/بیمه :"
         '
         'Label13
         '
         Me.Label13.AutoSize = True
         Me.Label13.ForeColor = System.Drawing.Color.White
         Me.Label13.Location = New System.Drawing.Point(368, 130)
         Me.Label13.Name = "Label13"
         Me.Label13.Size = New System.Drawing.Size(51, 13)
         Me.Label13.TabIndex = 1074
         Me.Label13.Text = "ت/بیمه :"
         '
         'Label14
         '
         Me.Label14.AutoSize = True
         Me.Label14.ForeColor = System.Drawing.Color.White
         Me.Label14.Location = New System.Drawing.Point(166, 84)
         Me.Label14.Name = "Label14"
         Me.Label14.Size = New System.Drawing.Size(79, 13)
         Me.Label14.TabIndex = 1073
         Me.Label14.Text = "ش/استخدام :"
         '
         'P2
         '
         Me.P2.BackgroundImage = CType(resources.GetObject("P2.BackgroundImage"), System.Drawing.Image)
         Me.P2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
         Me.P2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
         Me.P2.Location = New System.Drawing.Point(351, 196)
         Me.P2.Name = "P2"
         Me.P2.Size = New System.Drawing.Size(98, 124)
         Me.P2.TabIndex = 389
         Me.P2.TabStop = False
         '
         'P1
         '
         Me.P1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
         Me.P1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
         Me.P1.Location = New System.Drawing.Point(350, 200)
         Me.P1.Name = "P1"
         Me.P1.Size = New System.Drawing.Size(97, 121)
         Me.P1.TabIndex = 388
         Me.P1.TabStop = False
         '
         'Label15
         '
         Me.Label15.AutoSize = True
         Me.Label15.ForeColor = System.Drawing.Color.White
         Me.Label15.Location = New System.Drawing.Point(166, 62)
         Me.Label15.Name = "Label15"
         Me.Label15.Size = New System.Drawing.Size(75, 13)
         Me.Label15.TabIndex = 1072
         Me.Label15.Text = "واحد پرسنل :"
         '
         'btnDeleteP1
         '
         Me.btnDeleteP1.BackColor = System.Drawing.Color.Red
         Me.btnDeleteP1.DialogResult = System.Windows.Forms.DialogResult.Cancel
         Me.btnDeleteP1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.btnDeleteP1.Location = New System.Drawing.Point(434, 197)
         Me.btnDeleteP1.Name = "btnDeleteP1"
         Me.btnDeleteP1.Size = New System.Drawing.Size(12, 12)
         Me.btnDeleteP1.TabIndex = 390
         Me.btnDeleteP1.Text = "حذف تصویر"
         Me.btnDeleteP1.UseVisualStyleBackColor = False
         '
         'Label10
         '
         Me.Label10.AutoSize = True
         Me.Label10.ForeColor = System.Drawing.Color.White
         Me.Label10.Location = New System.Drawing.Point(166, 40)
         Me.Label10.Name = "Label10"
         Me.Label10.Size = New System.Drawing.Size(58, 13)
         Me.Label10.TabIndex = 1071
         Me.Label10.Text = "استخدام :"
         '
         'Label11
         '
         Me.Label11.AutoSize = True
         Me.Label11.ForeColor = System.Drawing.Color.White
         Me.Label11.Location = New System.Drawing.Point(166, 127)
         Me.Label11.Name = "Label11"
         Me.Label11.Size = New System.Drawing.Size(59, 13)
         Me.Label11.TabIndex = 1070
         Me.Label11.Text = "ش/کارت :"
         '
         'Label9
         '
         Me.Label9.AutoSize = True
         Me.Label9.ForeColor = System.Drawing.Color.White
         Me.Label9.Location = New System.Drawing.Point(166, 17)
         Me.Label9.Name = "Label9"
         Me.Label9.Size = New System.Drawing.Size(88, 13)
         Me.Label9.TabIndex = 1069
         Me.Label9.Text = "ش/شناسنامه :"
         '
         'Label7
         '
         Me.Label7.AutoSize = True
         Me.Label7.ForeColor = System.Drawing.Color.White
         Me.Label7.Location = New System.Drawing.Point(366, 86)
         Me.Label7.Name = "Label7"
         Me.Label7.Size = New System.Drawing.Size(79, 13)
         Me.Label7.TabIndex = 1068
         Me.Label7.Text = "ت/شروع کار :"
         '
         'Label5
         '
         Me.Label5.AutoSize = True
         Me.Label5.ForeColor = System.Drawing.Color.White
         Me.Label5.Location = New System.Drawing.Point(366, 41)
         Me.Label5.Name = "Label5"
         Me.Label5.Size = New System.Drawing.Size(51, 13)
         Me.Label5.TabIndex = 1067
         Me.Label5.Text = "کد ملی :"
         '
         'Label4
         '
         Me.Label4.AutoSize = True
         Me.Label4.ForeColor = System.Drawing.Color.White
         Me.Label4.Location = New System.Drawing.Point(366, 62)
         Me.Label4.Name = "Label4"
         Me.Label4.Size = New System.Drawing.Size(49, 13)
         Me.Label4.TabIndex = 1066
         Me.Label4.Text = "ت/تولد :"
         '
         'Label2
         '
         Me.Label2.AutoSize = True
         Me.Label2.ForeColor = System.Drawing.Color.White
         Me.Label2.Location = New System.Drawing.Point(366, 17)
         Me.Label2.Name = "Label2"
         Me.Label2.Size = New System.Drawing.Size(46, 13)
         Me.Label2.TabIndex = 1065
         Me.Label2.Text = "نام پدر :"
         '
         'Label1
         '
         Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.Label1.Location = New System.Drawing.Point(366, 144)
         Me.Label1.Name = "Label1"
         Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.Label1.Size = New System.Drawing.Size(77, 23)
         Me.Label1.TabIndex = 1050
         Me.Label1.Text = "نام کاربری :"
         Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'dgBuilding
         '
         DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
         Me.dgBuilding.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
         Me.dgBuilding.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.dgBuilding.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
         Me.dgBuilding.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
         Me.dgBuilding.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colInternalTelId, Me.colName, Me.colTel, Me.colCompanyBuilding})
         Me.dgBuilding.Location = New System.Drawing.Point(11, 192)
         Me.dgBuilding.Name = "dgBuilding"
         Me.dgBuilding.RowHeadersWidth = 15
         Me.dgBuilding.Size = New System.Drawing.Size(235, 147)
         Me.dgBuilding.TabIndex = 22
         '
         'colInternalTelId
         '
         Me.colInternalTelId.HeaderText = "شماره"
         Me.colInternalTelId.Name = "colInternalTelId"
         Me.colInternalTelId.Visible = False
         Me.colInternalTelId.Width = 50
         '
         'colName
         '
         Me.colName.HeaderText = "نام"
         Me.colName.Name = "colName"
         Me.colName.Visible = False
         Me.colName.Width = 200
         '
         'colTel
         '
         Me.colTel.HeaderText = "داخلی"
         Me.colTel.Name = "colTel"
         '
         'colCompanyBuilding
         '
         Me.colCompanyBuilding.HeaderText = "مکان"
         Me.colCompanyBuilding.Name = "colCompanyBuilding"
         Me.colCompanyBuilding.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colCompanyBuilding.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         '
         'mskIP
         '
         Me.mskIP.Location = New System.Drawing.Point(11, 168)
         Me.mskIP.Mask = "###.###.###.###"
         Me.mskIP.Name = "mskIP"
         Me.mskIP.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.mskIP.Size = New System.Drawing.Size(153, 21)
         Me.mskIP.TabIndex = 17
         '
         'txtAccountNo
         '
         Me.txtAccountNo.Location = New System.Drawing.Point(11, 146)
         Me.txtAccountNo.MaxLength = 30
         Me.txtAccountNo.Name = "txtAccountNo"
         Me.txtAccountNo.Size = New System.Drawing.Size(153, 21)
         Me.txtAccountNo.TabIndex = 16
         '
         'btnCopyAccess
         '
         Me.btnCopyAccess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnCopyAccess.Enabled = False
         Me.btnCopyAccess.ForeColor = System.Drawing.Color.White
         Me.btnCopyAccess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnCopyAccess.Location = New System.Drawing.Point(16, 341)
         Me.btnCopyAccess.Name = "btnCopyAccess"
         Me.btnCopyAccess.Size = New System.Drawing.Size(100, 25)
         Me.btnCopyAccess.TabIndex = 26
         Me.btnCopyAccess.Text = "اعمال دسترسی"
         Me.btnCopyAccess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         '
         'btnSaveAccess
         '
         Me.btnSaveAccess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnSaveAccess.ForeColor = System.Drawing.Color.White
         Me.btnSaveAccess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnSaveAccess.Location = New System.Drawing.Point(119, 341)
         Me.btnSaveAccess.Name = "btnSaveAccess"
         Me.btnSaveAccess.Size = New System.Drawing.Size(100, 25)
         Me.btnSaveAccess.TabIndex = 25
         Me.btnSaveAccess.Text = "ذخیره دسترسی"
         Me.btnSaveAccess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         '
         'mskBirthDate
         '
         Me.mskBirthDate.Location = New System.Drawing.Point(255, 58)
         Me.mskBirthDate.Mask = "13##/##/##"
         Me.mskBirthDate.Name = "mskBirthDate"
         Me.mskBirthDate.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.mskBirthDate.Size = New System.Drawing.Size(110, 21)
         Me.mskBirthDate.TabIndex = 2
         '
         'chkFullAccess
         '
         Me.chkFullAccess.ForeColor = System.Drawing.Color.White
         Me.chkFullAccess.Location = New System.Drawing.Point(242, 245)
         Me.chkFullAccess.Name = "chkFullAccess"
         Me.chkFullAccess.Size = New System.Drawing.Size(107, 24)
         Me.chkFullAccess.TabIndex = 19
         Me.chkFullAccess.Text = "دسترسی کامل"
         '
         'cmbEmploy
         '
         Me.cmbEmploy.BackColor = System.Drawing.SystemColors.Window
         Me.cmbEmploy.Items.AddRange(New Object() {"تمام وقت", "نیمه وقت", "پروژه ای", "مستقل", "کارآموز"})
         Me.cmbEmploy.Location = New System.Drawing.Point(11, 36)
         Me.cmbEmploy.MaxLength = 50
         Me.cmbEmploy.Name = "cmbEmploy"
         Me.cmbEmploy.Size = New System.Drawing.Size(153, 21)
         Me.cmbEmploy.TabIndex = 9
         '
         'mskBimeDate
         '
         Me.mskBimeDate.Location = New System.Drawing.Point(255, 124)
         Me.mskBimeDate.Mask = "13##/##/##"
         Me.mskBimeDate.Name = "mskBimeDate"
         Me.mskBimeDate.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.mskBimeDate.Size = New System.Drawing.Size(110, 21)
         Me.mskBimeDate.TabIndex = 5
         '
         'txtBime
         '
         Me.txtBime.Location = New System.Drawing.Point(11, 102)
         Me.txtBime.MaxLength = 20
         Me.txtBime.Name = "txtBime"
         Me.txtBime.Size = New System.Drawing.Size(153, 21)
         Me.txtBime.TabIndex = 14
         '
         'nEmployId
         '
         Me.nEmployId.Location = New System.Drawing.Point(37, 80)
         Me.nEmployId.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
         Me.nEmployId.Name = "nEmployId"
         Me.nEmployId.Size = New System.Drawing.Size(127, 21)
         Me.nEmployId.TabIndex = 12
         '
         'btnNew
         '
         Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnNew.ForeColor = System.Drawing.Color.White
         Me.btnNew.Location = New System.Drawing.Point(283, 341)
         Me.btnNew.Name = "btnNew"
         Me.btnNew.Size = New System.Drawing.Size(79, 25)
         Me.btnNew.TabIndex = 24
         Me.btnNew.Text = "پرسنل جدید    F5"
         '
         'nKartNo
         '
         Me.nKartNo.Location = New System.Drawing.Point(11, 124)
         Me.nKartNo.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
         Me.nKartNo.Name = "nKartNo"
         Me.nKartNo.Size = New System.Drawing.Size(153, 21)
         Me.nKartNo.TabIndex = 15
         '
         'btnSave
         '
         Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnSave.ForeColor = System.Drawing.Color.White
         Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
         Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnSave.Location = New System.Drawing.Point(363, 341)
         Me.btnSave.Name = "btnSave"
         Me.btnSave.Size = New System.Drawing.Size(86, 25)
         Me.btnSave.TabIndex = 23
         Me.btnSave.Text = "ذخیره"
         Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         '
         'btnEmploy
         '
         Me.btnEmploy.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnEmploy.Location = New System.Drawing.Point(9, 80)
         Me.btnEmploy.Name = "btnEmploy"
         Me.btnEmploy.Size = New System.Drawing.Size(26, 21)
         Me.btnEmploy.TabIndex = 13
         Me.btnEmploy.Text = "..."
         Me.btnEmploy.UseVisualStyleBackColor = False
         '
         'cmbCityCd
         '
         Me.cmbCityCd.FormattingEnabled = True
         Me.cmbCityCd.Location = New System.Drawing.Point(12, 288)
         Me.cmbCityCd.Name = "cmbCityCd"
         Me.cmbCityCd.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.cmbCityCd.Size = New System.Drawing.Size(19, 21)
         Me.cmbCityCd.TabIndex = 384
         Me.cmbCityCd.Visible = False
         '
         'cmbPJobTitleCd
         '
         Me.cmbPJobTitleCd.FormattingEnabled = True
         Me.cmbPJobTitleCd.Location = New System.Drawing.Point(20, 309)
         Me.cmbPJobTitleCd.Name = "cmbPJobTitleCd"
         Me.cmbPJobTitleCd.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.cmbPJobTitleCd.Size = New System.Drawing.Size(19, 21)
         Me.cmbPJobTitleCd.TabIndex = 383
         Me.cmbPJobTitleCd.Visible = False
         '
         'txtMeliCd
         '
         Me.txtMeliCd.Location = New System.Drawing.Point(255, 36)
         Me.txtMeliCd.MaxLength = 10
         Me.txtMeliCd.Name = "txtMeliCd"
         Me.txtMeliCd.Size = New System.Drawing.Size(110, 21)
         Me.txtMeliCd.TabIndex = 1
         '
         'txtShNo
         '
         Me.txtShNo.Location = New System.Drawing.Point(11, 14)
         Me.txtShNo.MaxLength = 21
         Me.txtShNo.Name = "txtShNo"
         Me.txtShNo.Size = New System.Drawing.Size(153, 21)
         Me.txtShNo.TabIndex = 8
         '
         'txtDadName
         '
         Me.txtDadName.Location = New System.Drawing.Point(255, 14)
         Me.txtDadName.MaxLength = 50
         Me.txtDadName.Name = "txtDadName"
         Me.txtDadName.Size = New System.Drawing.Size(110, 21)
         Me.txtDadName.TabIndex = 0
         '
         'lblUA
         '
         Me.lblUA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.lblUA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.lblUA.Location = New System.Drawing.Point(244, 321)
         Me.lblUA.Name = "lblUA"
         Me.lblUA.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.lblUA.Size = New System.Drawing.Size(205, 20)
         Me.lblUA.TabIndex = 1043
         Me.lblUA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'lblAccess
         '
         Me.lblAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.lblAccess.Location = New System.Drawing.Point(216, 321)
         Me.lblAccess.Name = "lblAccess"
         Me.lblAccess.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.lblAccess.Size = New System.Drawing.Size(120, 17)
         Me.lblAccess.TabIndex = 1042
         Me.lblAccess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.lblAccess.Visible = False
         '
         'lblDad
         '
         Me.lblDad.Location = New System.Drawing.Point(70, 320)
         Me.lblDad.Name = "lblDad"
         Me.lblDad.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblDad.Size = New System.Drawing.Size(273, 198)
         Me.lblDad.TabIndex = 25
         Me.lblDad.Text = resources.GetString("lblDad.Text")
         '
         'dgSalary
         '
         Me.dgSalary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.dgSalary.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
         Me.dgSalary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
         Me.dgSalary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.coliId, Me.colchDay, Me.coliDate, Me.coliFix, Me.coliHour, Me.coliIncreaseHour, Me.coliByLawGeneral, Me.coliByLawUnit, Me.bInsurance, Me.bBenefit, Me.colDes})
         Me.dgSalary.Location = New System.Drawing.Point(3, 6)
         Me.dgSalary.Name = "dgSalary"
         Me.dgSalary.RowHeadersVisible = False
         Me.dgSalary.RowHeadersWidth = 5
         Me.dgSalary.Size = New System.Drawing.Size(815, 546)
         Me.dgSalary.TabIndex = 1043
         '
         'coliId
         '
         Me.coliId.HeaderText = "کد"
         Me.coliId.Name = "coliId"
         Me.coliId.Visible = False
         Me.coliId.Width = 5
         '
         'colchDay
         '
         Me.colchDay.HeaderText = "روز"
         Me.colchDay.Name = "colchDay"
         Me.colchDay.Visible = False
         Me.colchDay.Width = 75
         '
         'coliDate
         '
         Me.coliDate.HeaderText = "تاریخ"
         Me.coliDate.HorizontalAlignment = System.Drawing.StringAlignment.Near
         Me.coliDate.Name = "coliDate"
         Me.coliDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.coliDate.SelectedDateTime = New Date(CType(0, Long))
         Me.coliDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.coliDate.Theme = FarsiLibrary.Win.Enums.ThemeTypes.Office2000
         Me.coliDate.VerticalAlignment = System.Drawing.StringAlignment.Near
         Me.coliDate.Width = 85
         '
         'coliFix
         '
         DataGridViewCellStyle8.Format = "###,###,###"
         DataGridViewCellStyle8.NullValue = Nothing
         Me.coliFix.DefaultCellStyle = DataGridViewCellStyle8
         Me.coliFix.HeaderText = "حقوق ثابت"
         Me.coliFix.MaxInputLength = 20
         Me.coliFix.Name = "coliFix"
         Me.coliFix.Width = 90
         '
         'coliHour
         '
         Me.coliHour.HeaderText = "ساعتی"
         Me.coliHour.MaxInputLength = 20
         Me.coliHour.Name = "coliHour"
         Me.coliHour.Width = 80
         '
         'coliIncreaseHour
         '
         Me.coliIncreaseHour.HeaderText = "اضافه کاری"
         Me.coliIncreaseHour.MaxInputLength = 20
         Me.coliIncreaseHour.Name = "coliIncreaseHour"
         Me.coliIncreaseHour.Width = 95
         '
         'coliByLawGeneral
         '
         Me.coliByLawGeneral.HeaderText = "آیین نامه انظباطی"
         Me.coliByLawGeneral.MaxInputLength = 20
         Me.coliByLawGeneral.Name = "coliByLawGeneral"
         Me.coliByLawGeneral.Width = 130
         '
         'coliByLawUnit
         '
         Me.coliByLawUnit.HeaderText = "آیین نامه واحد"
         Me.coliByLawUnit.MaxInputLength = 20
         Me.coliByLawUnit.Name = "coliByLawUnit"
         Me.coliByLawUnit.Width = 105
         '
         'bInsurance
         '
         Me.bInsurance.HeaderText = "بیمه"
         Me.bInsurance.Name = "bInsurance"
         Me.bInsurance.Width = 35
         '
         'bBenefit
         '
         Me.bBenefit.HeaderText = "سود فروش"
         Me.bBenefit.Name = "bBenefit"
         '
         'colDes
         '
         Me.colDes.HeaderText = "توضیح"
         Me.colDes.Name = "colDes"
         '
         'lblId
         '
         Me.lblId.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
         Me.lblId.Location = New System.Drawing.Point(428, 178)
         Me.lblId.Name = "lblId"
         Me.lblId.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblId.Size = New System.Drawing.Size(25, 19)
         Me.lblId.TabIndex = 41
         Me.lblId.Visible = False
         '
         'lblCd
         '
         Me.lblCd.Location = New System.Drawing.Point(588, 625)
         Me.lblCd.Name = "lblCd"
         Me.lblCd.Size = New System.Drawing.Size(40, 23)
         Me.lblCd.TabIndex = 71
         Me.lblCd.Visible = False
         '
         'gcp
         '
         Me.gcp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.gcp.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.gcp.Controls.Add(Me.g7)
         Me.gcp.Controls.Add(Me.btnPJobTitle)
         Me.gcp.Controls.Add(Me.lblDescription)
         Me.gcp.Controls.Add(Me.lblAddress)
         Me.gcp.Controls.Add(Me.lblTel)
         Me.gcp.Controls.Add(Me.lblPostalCode)
         Me.gcp.Controls.Add(Me.lblEMail)
         Me.gcp.Controls.Add(Me.lblFax)
         Me.gcp.Controls.Add(Me.lblFName)
         Me.gcp.Controls.Add(Me.lblMobile)
         Me.gcp.Controls.Add(Me.lblWeb)
         Me.gcp.Controls.Add(Me.lblCity)
         Me.gcp.Controls.Add(Me.lblPJobTitle)
         Me.gcp.Controls.Add(Me.txtAddress)
         Me.gcp.Controls.Add(Me.txtNote)
         Me.gcp.Controls.Add(Me.txtName)
         Me.gcp.Controls.Add(Me.txtPostalCode)
         Me.gcp.Controls.Add(Me.lblName)
         Me.gcp.Controls.Add(Me.txtE_Mail)
         Me.gcp.Controls.Add(Me.txtFax)
         Me.gcp.Controls.Add(Me.cmbPJobTitle)
         Me.gcp.Controls.Add(Me.txtPFName)
         Me.gcp.Controls.Add(Me.lblId)
         Me.gcp.Controls.Add(Me.btnCity)
         Me.gcp.Controls.Add(Me.cmbCity)
         Me.gcp.Controls.Add(Me.txtMobile)
         Me.gcp.Controls.Add(Me.txtWeb_Page)
         Me.gcp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.gcp.ForeColor = System.Drawing.Color.Black
         Me.gcp.Location = New System.Drawing.Point(364, -2)
         Me.gcp.Name = "gcp"
         Me.gcp.Size = New System.Drawing.Size(453, 191)
         Me.gcp.TabIndex = 0
         Me.gcp.TabStop = False
         Me.gcp.Text = "اطلاعات فردی"
         '
         'g7
         '
         Me.g7.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
         Me.g7.Controls.Add(Me.tTel10)
         Me.g7.Controls.Add(Me.Button1)
         Me.g7.Controls.Add(Me.tTel9)
         Me.g7.Controls.Add(Me.tTel8)
         Me.g7.Controls.Add(Me.tTel7)
         Me.g7.Controls.Add(Me.tTel6)
         Me.g7.Controls.Add(Me.tTel5)
         Me.g7.Controls.Add(Me.tTel4)
         Me.g7.Controls.Add(Me.tTel3)
         Me.g7.Controls.Add(Me.tTel2)
         Me.g7.Controls.Add(Me.tTel1)
         Me.g7.Location = New System.Drawing.Point(9, 59)
         Me.g7.Name = "g7"
         Me.g7.Size = New System.Drawing.Size(155, 22)
         Me.g7.TabIndex = 11
         Me.g7.TabStop = False
         '
         'tTel10
         '
         Me.tTel10.BackColor = System.Drawing.SystemColors.Window
         Me.tTel10.Enabled = False
         Me.tTel10.Location = New System.Drawing.Point(27, 189)
         Me.tTel10.MaxLength = 20
         Me.tTel10.Name = "tTel10"
         Me.tTel10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel10.Size = New System.Drawing.Size(128, 21)
         Me.tTel10.TabIndex = 9
         '
         'Button1
         '
         Me.Button1.BackColor = System.Drawing.SystemColors.Control
         Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
         Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
         Me.Button1.Location = New System.Drawing.Point(3, -1)
         Me.Button1.Name = "Button1"
         Me.Button1.Size = New System.Drawing.Size(24, 21)
         Me.Button1.TabIndex = 7
         Me.Button1.UseVisualStyleBackColor = False
         '
         'tTel9
         '
         Me.tTel9.BackColor = System.Drawing.SystemColors.Window
         Me.tTel9.Enabled = False
         Me.tTel9.Location = New System.Drawing.Point(27, 168)
         Me.tTel9.MaxLength = 20
         Me.tTel9.Name = "tTel9"
         Me.tTel9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel9.Size = New System.Drawing.Size(128, 21)
         Me.tTel9.TabIndex = 8
         '
         'tTel8
         '
         Me.tTel8.BackColor = System.Drawing.SystemColors.Window
         Me.tTel8.Enabled = False
         Me.tTel8.Location = New System.Drawing.Point(27, 147)
         Me.tTel8.MaxLength = 20
         Me.tTel8.Name = "tTel8"
         Me.tTel8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel8.Size = New System.Drawing.Size(128, 21)
         Me.tTel8.TabIndex = 7
         '
         'tTel7
         '
         Me.tTel7.BackColor = System.Drawing.SystemColors.Window
         Me.tTel7.Enabled = False
         Me.tTel7.Location = New System.Drawing.Point(27, 126)
         Me.tTel7.MaxLength = 20
         Me.tTel7.Name = "tTel7"
         Me.tTel7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel7.Size = New System.Drawing.Size(128, 21)
         Me.tTel7.TabIndex = 6
         '
         'tTel6
         '
         Me.tTel6.BackColor = System.Drawing.SystemColors.Window
         Me.tTel6.Enabled = False
         Me.tTel6.Location = New System.Drawing.Point(27, 105)
         Me.tTel6.MaxLength = 20
         Me.tTel6.Name = "tTel6"
         Me.tTel6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel6.Size = New System.Drawing.Size(128, 21)
         Me.tTel6.TabIndex = 5
         '
         'tTel5
         '
         Me.tTel5.BackColor = System.Drawing.SystemColors.Window
         Me.tTel5.Enabled = False
         Me.tTel5.Location = New System.Drawing.Point(27, 84)
         Me.tTel5.MaxLength = 20
         Me.tTel5.Name = "tTel5"
         Me.tTel5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel5.Size = New System.Drawing.Size(128, 21)
         Me.tTel5.TabIndex = 4
         '
         'tTel4
         '
         Me.tTel4.BackColor = System.Drawing.SystemColors.Window
         Me.tTel4.Enabled = False
         Me.tTel4.Location = New System.Drawing.Point(27, 63)
         Me.tTel4.MaxLength = 20
         Me.tTel4.Name = "tTel4"
         Me.tTel4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel4.Size = New System.Drawing.Size(128, 21)
         Me.tTel4.TabIndex = 3
         '
         'tTel3
         '
         Me.tTel3.BackColor = System.Drawing.SystemColors.Window
         Me.tTel3.Enabled = False
         Me.tTel3.Location = New System.Drawing.Point(27, 42)
         Me.tTel3.MaxLength = 20
         Me.tTel3.Name = "tTel3"
         Me.tTel3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel3.Size = New System.Drawing.Size(128, 21)
         Me.tTel3.TabIndex = 2
         '
         'tTel2
         '
         Me.tTel2.BackColor = System.Drawing.SystemColors.Window
         Me.tTel2.Enabled = False
         Me.tTel2.Location = New System.Drawing.Point(27, 21)
         Me.tTel2.MaxLength = 20
         Me.tTel2.Name = "tTel2"
         Me.tTel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel2.Size = New System.Drawing.Size(128, 21)
         Me.tTel2.TabIndex = 1
         '
         'tTel1
         '
         Me.tTel1.BackColor = System.Drawing.SystemColors.Window
         Me.tTel1.Location = New System.Drawing.Point(27, 0)
         Me.tTel1.MaxLength = 20
         Me.tTel1.Name = "tTel1"
         Me.tTel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tTel1.Size = New System.Drawing.Size(128, 21)
         Me.tTel1.TabIndex = 0
         '
         'btnPJobTitle
         '
         Me.btnPJobTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnPJobTitle.Location = New System.Drawing.Point(8, 13)
         Me.btnPJobTitle.Name = "btnPJobTitle"
         Me.btnPJobTitle.Size = New System.Drawing.Size(24, 21)
         Me.btnPJobTitle.TabIndex = 8
         Me.btnPJobTitle.Text = "..."
         Me.btnPJobTitle.UseVisualStyleBackColor = False
         '
         'lblDescription
         '
         Me.lblDescription.AutoSize = True
         Me.lblDescription.ForeColor = System.Drawing.Color.White
         Me.lblDescription.Location = New System.Drawing.Point(368, 161)
         Me.lblDescription.Name = "lblDescription"
         Me.lblDescription.Size = New System.Drawing.Size(59, 13)
         Me.lblDescription.TabIndex = 1070
         Me.lblDescription.Text = "توضیحات :"
         '
         'lblAddress
         '
         Me.lblAddress.AutoSize = True
         Me.lblAddress.ForeColor = System.Drawing.Color.White
         Me.lblAddress.Location = New System.Drawing.Point(368, 128)
         Me.lblAddress.Name = "lblAddress"
         Me.lblAddress.Size = New System.Drawing.Size(43, 13)
         Me.lblAddress.TabIndex = 1069
         Me.lblAddress.Text = "آدرس :"
         '
         'lblTel
         '
         Me.lblTel.AutoSize = True
         Me.lblTel.ForeColor = System.Drawing.Color.White
         Me.lblTel.Location = New System.Drawing.Point(167, 61)
         Me.lblTel.Name = "lblTel"
         Me.lblTel.Size = New System.Drawing.Size(36, 13)
         Me.lblTel.TabIndex = 1068
         Me.lblTel.Text = "تلفن :"
         '
         'lblPostalCode
         '
         Me.lblPostalCode.AutoSize = True
         Me.lblPostalCode.ForeColor = System.Drawing.Color.White
         Me.lblPostalCode.Location = New System.Drawing.Point(368, 106)
         Me.lblPostalCode.Name = "lblPostalCode"
         Me.lblPostalCode.Size = New System.Drawing.Size(61, 13)
         Me.lblPostalCode.TabIndex = 1067
         Me.lblPostalCode.Text = "کد پستی"
         '
         'lblEMail
         '
         Me.lblEMail.AutoSize = True
         Me.lblEMail.ForeColor = System.Drawing.Color.White
         Me.lblEMail.Location = New System.Drawing.Point(368, 61)
         Me.lblEMail.Name = "lblEMail"
         Me.lblEMail.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblEMail.Size = New System.Drawing.Size(49, 13)
         Me.lblEMail.TabIndex = 1066
         Me.lblEMail.Text = "E_Mail"
         '
         'lblFax
         '
         Me.lblFax.AutoSize = True
         Me.lblFax.ForeColor = System.Drawing.Color.White
         Me.lblFax.Location = New System.Drawing.Point(167, 104)
         Me.lblFax.Name = "lblFax"
         Me.lblFax.Size = New System.Drawing.Size(42, 13)
         Me.lblFax.TabIndex = 1065
         Me.lblFax.Text = "فکس"
         '
         'lblFName
         '
         Me.lblFName.AutoSize = True
         Me.lblFName.ForeColor = System.Drawing.Color.White
         Me.lblFName.Location = New System.Drawing.Point(368, 38)
         Me.lblFName.Name = "lblFName"
         Me.lblFName.Size = New System.Drawing.Size(28, 13)
         Me.lblFName.TabIndex = 1064
         Me.lblFName.Text = "نام"
         '
         'lblMobile
         '
         Me.lblMobile.AutoSize = True
         Me.lblMobile.ForeColor = System.Drawing.Color.White
         Me.lblMobile.Location = New System.Drawing.Point(167, 82)
         Me.lblMobile.Name = "lblMobile"
         Me.lblMobile.Size = New System.Drawing.Size(47, 13)
         Me.lblMobile.TabIndex = 1063
         Me.lblMobile.Text = "موبایل"
         '
         'lblWeb
         '
         Me.lblWeb.AutoSize = True
         Me.lblWeb.ForeColor = System.Drawing.Color.White
         Me.lblWeb.Location = New System.Drawing.Point(368, 85)
         Me.lblWeb.Name = "lblWeb"
         Me.lblWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblWeb.Size = New System.Drawing.Size(73, 13)
         Me.lblWeb.TabIndex = 1062
         Me.lblWeb.Text = ": Web_Page"
         '
         'lblCity
         '
         Me.lblCity.AutoSize = True
         Me.lblCity.ForeColor = System.Drawing.Color.White
         Me.lblCity.Location = New System.Drawing.Point(167, 39)
         Me.lblCity.Name = "lblCity"
         Me.lblCity.Size = New System.Drawing.Size(37, 13)
         Me.lblCity.TabIndex = 1061
         Me.lblCity.Text = "شهر"
         '
         'lblPJobTitle
         '
         Me.lblPJobTitle.AutoSize = True
         Me.lblPJobTitle.ForeColor = System.Drawing.Color.White
         Me.lblPJobTitle.Location = New System.Drawing.Point(167, 18)
         Me.lblPJobTitle.Name = "lblPJobTitle"
         Me.lblPJobTitle.Size = New System.Drawing.Size(43, 13)
         Me.lblPJobTitle.TabIndex = 1060
         Me.lblPJobTitle.Text = "سمت"
         '
         'txtAddress
         '
         Me.txtAddress.Location = New System.Drawing.Point(13, 125)
         Me.txtAddress.MaxLength = 254
         Me.txtAddress.Multiline = True
         Me.txtAddress.Name = "txtAddress"
         Me.txtAddress.Size = New System.Drawing.Size(353, 33)
         Me.txtAddress.TabIndex = 5
         '
         'txtNote
         '
         Me.txtNote.Location = New System.Drawing.Point(12, 159)
         Me.txtNote.MaxLength = 254
         Me.txtNote.Multiline = True
         Me.txtNote.Name = "txtNote"
         Me.txtNote.Size = New System.Drawing.Size(354, 33)
         Me.txtNote.TabIndex = 6
         '
         'txtName
         '
         Me.txtName.Location = New System.Drawing.Point(216, 15)
         Me.txtName.MaxLength = 100
         Me.txtName.Name = "txtName"
         Me.txtName.Size = New System.Drawing.Size(150, 21)
         Me.txtName.TabIndex = 0
         '
         'txtPostalCode
         '
         Me.txtPostalCode.Location = New System.Drawing.Point(216, 103)
         Me.txtPostalCode.MaxLength = 50
         Me.txtPostalCode.Name = "txtPostalCode"
         Me.txtPostalCode.Size = New System.Drawing.Size(150, 21)
         Me.txtPostalCode.TabIndex = 4
         '
         'lblName
         '
         Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.lblName.Location = New System.Drawing.Point(368, 13)
         Me.lblName.Name = "lblName"
         Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblName.Size = New System.Drawing.Size(81, 23)
         Me.lblName.TabIndex = 1041
         Me.lblName.Text = "نام خانوادگی"
         Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'txtE_Mail
         '
         Me.txtE_Mail.Location = New System.Drawing.Point(216, 59)
         Me.txtE_Mail.MaxLength = 50
         Me.txtE_Mail.Name = "txtE_Mail"
         Me.txtE_Mail.Size = New System.Drawing.Size(150, 21)
         Me.txtE_Mail.TabIndex = 2
         '
         'txtFax
         '
         Me.txtFax.Location = New System.Drawing.Point(13, 103)
         Me.txtFax.MaxLength = 20
         Me.txtFax.Name = "txtFax"
         Me.txtFax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.txtFax.Size = New System.Drawing.Size(151, 21)
         Me.txtFax.TabIndex = 13
         '
         'cmbPJobTitle
         '
         Me.cmbPJobTitle.Location = New System.Drawing.Point(34, 15)
         Me.cmbPJobTitle.MaxLength = 50
         Me.cmbPJobTitle.Name = "cmbPJobTitle"
         Me.cmbPJobTitle.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.cmbPJobTitle.Size = New System.Drawing.Size(130, 21)
         Me.cmbPJobTitle.TabIndex = 7
         '
         'txtPFName
         '
         Me.txtPFName.Location = New System.Drawing.Point(216, 37)
         Me.txtPFName.MaxLength = 100
         Me.txtPFName.Name = "txtPFName"
         Me.txtPFName.Size = New System.Drawing.Size(150, 21)
         Me.txtPFName.TabIndex = 1
         '
         'btnCity
         '
         Me.btnCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnCity.Location = New System.Drawing.Point(9, 37)
         Me.btnCity.Name = "btnCity"
         Me.btnCity.Size = New System.Drawing.Size(24, 21)
         Me.btnCity.TabIndex = 10
         Me.btnCity.Text = "..."
         Me.btnCity.UseVisualStyleBackColor = False
         '
         'cmbCity
         '
         Me.cmbCity.BackColor = System.Drawing.SystemColors.Window
         Me.cmbCity.Location = New System.Drawing.Point(34, 37)
         Me.cmbCity.MaxLength = 50
         Me.cmbCity.Name = "cmbCity"
         Me.cmbCity.Size = New System.Drawing.Size(130, 21)
         Me.cmbCity.TabIndex = 9
         '
         'txtMobile
         '
         Me.txtMobile.Location = New System.Drawing.Point(13, 81)
         Me.txtMobile.MaxLength = 20
         Me.txtMobile.Name = "txtMobile"
         Me.txtMobile.Size = New System.Drawing.Size(151, 21)
         Me.txtMobile.TabIndex = 12
         '
         'txtWeb_Page
         '
         Me.txtWeb_Page.Location = New System.Drawing.Point(216, 81)
         Me.txtWeb_Page.MaxLength = 50
         Me.txtWeb_Page.Name = "txtWeb_Page"
         Me.txtWeb_Page.Size = New System.Drawing.Size(150, 21)
         Me.txtWeb_Page.TabIndex = 3
         '
         'dg2
         '
         Me.dg2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.dg2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
         Me.dg2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
         Me.dg2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.coliId2, Me.colchDay2, Me.coliDate2, Me.colchDes2})
         Me.dg2.Location = New System.Drawing.Point(7, 7)
         Me.dg2.Name = "dg2"
         Me.dg2.Size = New System.Drawing.Size(806, 542)
         Me.dg2.TabIndex = 1042
         '
         'coliId2
         '
         Me.coliId2.HeaderText = "coliID"
         Me.coliId2.Name = "coliId2"
         Me.coliId2.Visible = False
         Me.coliId2.Width = 5
         '
         'colchDay2
         '
         DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
         Me.colchDay2.DefaultCellStyle = DataGridViewCellStyle9
         Me.colchDay2.HeaderText = "روز"
         Me.colchDay2.Name = "colchDay2"
         Me.colchDay2.ReadOnly = True
         Me.colchDay2.Width = 50
         '
         'coliDate2
         '
         DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
         Me.coliDate2.DefaultCellStyle = DataGridViewCellStyle10
         Me.coliDate2.HeaderText = "تاریخ"
         Me.coliDate2.Name = "coliDate2"
         Me.coliDate2.ReadOnly = True
         Me.coliDate2.Width = 80
         '
         'colchDes2
         '
         DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.colchDes2.DefaultCellStyle = DataGridViewCellStyle11
         Me.colchDes2.HeaderText = "شرح"
         Me.colchDes2.Name = "colchDes2"
         Me.colchDes2.Width = 600
         '
         'Tab
         '
         Me.Tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.Tab.Controls.Add(Me.tab1)
         Me.Tab.Controls.Add(Me.tab2)
         Me.Tab.Controls.Add(Me.tab3)
         Me.Tab.Controls.Add(Me.tab4)
         Me.Tab.Controls.Add(Me.tab5)
         Me.Tab.Controls.Add(Me.tab6)
         Me.Tab.Location = New System.Drawing.Point(-5, 1)
         Me.Tab.Name = "Tab"
         Me.Tab.SelectedIndex = 0
         Me.Tab.Size = New System.Drawing.Size(825, 581)
         Me.Tab.TabIndex = 41
         '
         'tab1
         '
         Me.tab1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.tab1.Controls.Add(Me.picUser)
         Me.tab1.Controls.Add(Me.chkAllDel)
         Me.tab1.Controls.Add(Me.chkAllWrite)
         Me.tab1.Controls.Add(Me.chkAllRead)
         Me.tab1.Controls.Add(Me.grpPersonal)
         Me.tab1.Controls.Add(Me.gcp)
         Me.tab1.Controls.Add(Me.dgAccess)
         Me.tab1.Controls.Add(Me.lblDad)
         Me.tab1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.tab1.ForeColor = System.Drawing.Color.Black
         Me.tab1.Location = New System.Drawing.Point(4, 22)
         Me.tab1.Name = "tab1"
         Me.tab1.Padding = New System.Windows.Forms.Padding(3)
         Me.tab1.Size = New System.Drawing.Size(817, 555)
         Me.tab1.TabIndex = 0
         Me.tab1.Text = "اطلاعات پرسنلی"
         Me.tab1.UseVisualStyleBackColor = True
         '
         'tab2
         '
         Me.tab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.tab2.Controls.Add(Me.dgSalary)
         Me.tab2.Location = New System.Drawing.Point(4, 22)
         Me.tab2.Name = "tab2"
         Me.tab2.Padding = New System.Windows.Forms.Padding(3)
         Me.tab2.Size = New System.Drawing.Size(817, 555)
         Me.tab2.TabIndex = 1
         Me.tab2.Text = "حقوقی"
         Me.tab2.UseVisualStyleBackColor = True
         '
         'tab3
         '
         Me.tab3.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.tab3.Controls.Add(Me.dg2)
         Me.tab3.Location = New System.Drawing.Point(4, 22)
         Me.tab3.Name = "tab3"
         Me.tab3.Size = New System.Drawing.Size(817, 555)
         Me.tab3.TabIndex = 2
         Me.tab3.Text = " پرونده"
         Me.tab3.UseVisualStyleBackColor = True
         '
         'tab4
         '
         Me.tab4.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.tab4.Controls.Add(Me.btnColor)
         Me.tab4.Controls.Add(Me.btnRoot)
         Me.tab4.Controls.Add(Me.txtManagerDes)
         Me.tab4.Controls.Add(Me.btnUpdate)
         Me.tab4.Controls.Add(Me.lblPath)
         Me.tab4.Controls.Add(Me.lblDes)
         Me.tab4.Controls.Add(Me.btnDelete)
         Me.tab4.Controls.Add(Me.btnClose)
         Me.tab4.Controls.Add(Me.btnExpand)
         Me.tab4.Controls.Add(Me.btnFilltree)
         Me.tab4.Controls.Add(Me.btnAdd)
         Me.tab4.Controls.Add(Me.tv1)
         Me.tab4.Controls.Add(Me.grpNoteBook)
         Me.tab4.Controls.Add(Me.btnAddChild)
         Me.tab4.Controls.Add(Me.btnAddRoot)
         Me.tab4.Location = New System.Drawing.Point(4, 22)
         Me.tab4.Name = "tab4"
         Me.tab4.Size = New System.Drawing.Size(817, 555)
         Me.tab4.TabIndex = 3
         Me.tab4.Text = "شرح "
         Me.tab4.UseVisualStyleBackColor = True
         '
         'btnColor
         '
         Me.btnColor.ForeColor = System.Drawing.Color.White
         Me.btnColor.Location = New System.Drawing.Point(470, 58)
         Me.btnColor.Name = "btnColor"
         Me.btnColor.Size = New System.Drawing.Size(80, 23)
         Me.btnColor.TabIndex = 1063
         Me.btnColor.Text = "تعیین رنگ"
         Me.btnColor.UseVisualStyleBackColor = True
         '
         'btnRoot
         '
         Me.btnRoot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnRoot.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnRoot.ForeColor = System.Drawing.Color.White
         Me.btnRoot.Location = New System.Drawing.Point(789, 66)
         Me.btnRoot.Name = "btnRoot"
         Me.btnRoot.Size = New System.Drawing.Size(24, 20)
         Me.btnRoot.TabIndex = 63
         Me.btnRoot.Text = "..."
         Me.btnRoot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnRoot.UseVisualStyleBackColor = False
         '
         'txtManagerDes
         '
         Me.txtManagerDes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.txtManagerDes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.txtManagerDes.Location = New System.Drawing.Point(3, 4)
         Me.txtManagerDes.MaxLength = 500
         Me.txtManagerDes.Multiline = True
         Me.txtManagerDes.Name = "txtManagerDes"
         Me.txtManagerDes.Size = New System.Drawing.Size(768, 48)
         Me.txtManagerDes.TabIndex = 53
         '
         'btnUpdate
         '
         Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnUpdate.Enabled = False
         Me.btnUpdate.ForeColor = System.Drawing.Color.White
         Me.btnUpdate.Location = New System.Drawing.Point(623, 58)
         Me.btnUpdate.Name = "btnUpdate"
         Me.btnUpdate.Size = New System.Drawing.Size(71, 23)
         Me.btnUpdate.TabIndex = 64
         Me.btnUpdate.Text = "ویرایش F3"
         Me.btnUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'lblPath
         '
         Me.lblPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.lblPath.BackColor = System.Drawing.SystemColors.Info
         Me.lblPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.lblPath.ForeColor = System.Drawing.Color.Black
         Me.lblPath.Location = New System.Drawing.Point(3, 501)
         Me.lblPath.Name = "lblPath"
         Me.lblPath.Size = New System.Drawing.Size(810, 54)
         Me.lblPath.TabIndex = 62
         '
         'lblDes
         '
         Me.lblDes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.lblDes.ForeColor = System.Drawing.Color.White
         Me.lblDes.Location = New System.Drawing.Point(764, 4)
         Me.lblDes.Name = "lblDes"
         Me.lblDes.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblDes.Size = New System.Drawing.Size(46, 19)
         Me.lblDes.TabIndex = 59
         Me.lblDes.Text = ": شرح"
         Me.lblDes.TextAlign = System.Drawing.ContentAlignment.TopRight
         '
         'btnDelete
         '
         Me.btnDelete.Enabled = False
         Me.btnDelete.ForeColor = System.Drawing.Color.White
         Me.btnDelete.ImageIndex = 8
         Me.btnDelete.Location = New System.Drawing.Point(563, 58)
         Me.btnDelete.Name = "btnDelete"
         Me.btnDelete.Size = New System.Drawing.Size(59, 23)
         Me.btnDelete.TabIndex = 55
         Me.btnDelete.Text = "حذف  F8"
         Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'btnClose
         '
         Me.btnClose.ForeColor = System.Drawing.Color.White
         Me.btnClose.Location = New System.Drawing.Point(386, 58)
         Me.btnClose.Name = "btnClose"
         Me.btnClose.Size = New System.Drawing.Size(68, 23)
         Me.btnClose.TabIndex = 57
         Me.btnClose.Text = "F11 &Close"
         Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'btnExpand
         '
         Me.btnExpand.ForeColor = System.Drawing.Color.White
         Me.btnExpand.Location = New System.Drawing.Point(320, 58)
         Me.btnExpand.Name = "btnExpand"
         Me.btnExpand.Size = New System.Drawing.Size(67, 23)
         Me.btnExpand.TabIndex = 56
         Me.btnExpand.Text = "F12 &Open"
         Me.btnExpand.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'btnFilltree
         '
         Me.btnFilltree.ForeColor = System.Drawing.Color.White
         Me.btnFilltree.Location = New System.Drawing.Point(246, 58)
         Me.btnFilltree.Name = "btnFilltree"
         Me.btnFilltree.Size = New System.Drawing.Size(75, 23)
         Me.btnFilltree.TabIndex = 58
         Me.btnFilltree.Text = "F4 &Refresh"
         Me.btnFilltree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'btnAdd
         '
         Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnAdd.ForeColor = System.Drawing.Color.White
         Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
         Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnAdd.Location = New System.Drawing.Point(694, 58)
         Me.btnAdd.Name = "btnAdd"
         Me.btnAdd.Size = New System.Drawing.Size(78, 23)
         Me.btnAdd.TabIndex = 54
         Me.btnAdd.Text = "ذخیره"
         Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         '
         'tv1
         '
         Me.tv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.tv1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.tv1.HideSelection = False
         Me.tv1.LabelEdit = True
         Me.tv1.Location = New System.Drawing.Point(3, 84)
         Me.tv1.Name = "tv1"
         Me.tv1.PathSeparator = "/"
         Me.tv1.RightToLeftLayout = True
         Me.tv1.ShowNodeToolTips = True
         Me.tv1.Size = New System.Drawing.Size(810, 414)
         Me.tv1.TabIndex = 61
         '
         'grpNoteBook
         '
         Me.grpNoteBook.Controls.Add(Me.chkHour)
         Me.grpNoteBook.Controls.Add(Me.chkDate)
         Me.grpNoteBook.Controls.Add(Me.chkDay)
         Me.grpNoteBook.Controls.Add(Me.chkMin)
         Me.grpNoteBook.Location = New System.Drawing.Point(7, 52)
         Me.grpNoteBook.Name = "grpNoteBook"
         Me.grpNoteBook.Size = New System.Drawing.Size(238, 39)
         Me.grpNoteBook.TabIndex = 67
         Me.grpNoteBook.TabStop = False
         Me.grpNoteBook.Text = "به شرح اضافه شود"
         '
         'chkHour
         '
         Me.chkHour.AutoSize = True
         Me.chkHour.Checked = True
         Me.chkHour.CheckState = System.Windows.Forms.CheckState.Checked
         Me.chkHour.ForeColor = System.Drawing.Color.White
         Me.chkHour.Location = New System.Drawing.Point(52, 14)
         Me.chkHour.Name = "chkHour"
         Me.chkHour.Size = New System.Drawing.Size(60, 17)
         Me.chkHour.TabIndex = 2
         Me.chkHour.Text = "ساعت"
         Me.chkHour.UseVisualStyleBackColor = True
         '
         'chkDate
         '
         Me.chkDate.AutoSize = True
         Me.chkDate.Checked = True
         Me.chkDate.CheckState = System.Windows.Forms.CheckState.Checked
         Me.chkDate.ForeColor = System.Drawing.Color.White
         Me.chkDate.Location = New System.Drawing.Point(115, 14)
         Me.chkDate.Name = "chkDate"
         Me.chkDate.Size = New System.Drawing.Size(52, 17)
         Me.chkDate.TabIndex = 1
         Me.chkDate.Text = "تاریخ"
         Me.chkDate.UseVisualStyleBackColor = True
         '
         'chkDay
         '
         Me.chkDay.AutoSize = True
         Me.chkDay.Checked = True
         Me.chkDay.CheckState = System.Windows.Forms.CheckState.Checked
         Me.chkDay.ForeColor = System.Drawing.Color.White
         Me.chkDay.Location = New System.Drawing.Point(166, 14)
         Me.chkDay.Name = "chkDay"
         Me.chkDay.Size = New System.Drawing.Size(71, 17)
         Me.chkDay.TabIndex = 0
         Me.chkDay.Text = "روز هفته"
         Me.chkDay.UseVisualStyleBackColor = True
         '
         'chkMin
         '
         Me.chkMin.Checked = True
         Me.chkMin.CheckState = System.Windows.Forms.CheckState.Checked
         Me.chkMin.ForeColor = System.Drawing.Color.White
         Me.chkMin.Location = New System.Drawing.Point(-10, 14)
         Me.chkMin.Name = "chkMin"
         Me.chkMin.Size = New System.Drawing.Size(63, 17)
         Me.chkMin.TabIndex = 3
         Me.chkMin.Text = "دقیقه"
         Me.chkMin.UseVisualStyleBackColor = True
         '
         'btnAddChild
         '
         Me.btnAddChild.ForeColor = System.Drawing.Color.White
         Me.btnAddChild.Location = New System.Drawing.Point(70, 61)
         Me.btnAddChild.Name = "btnAddChild"
         Me.btnAddChild.Size = New System.Drawing.Size(66, 23)
         Me.btnAddChild.TabIndex = 66
         Me.btnAddChild.Text = "Add child"
         '
         'btnAddRoot
         '
         Me.btnAddRoot.ForeColor = System.Drawing.Color.White
         Me.btnAddRoot.Location = New System.Drawing.Point(0, 61)
         Me.btnAddRoot.Name = "btnAddRoot"
         Me.btnAddRoot.Size = New System.Drawing.Size(64, 23)
         Me.btnAddRoot.TabIndex = 65
         Me.btnAddRoot.Text = "Add root"
         '
         'tab5
         '
         Me.tab5.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.tab5.Controls.Add(Me.lblUserAccess)
         Me.tab5.Controls.Add(Me.tvUserAccess)
         Me.tab5.Controls.Add(Me.lblPN)
         Me.tab5.ForeColor = System.Drawing.Color.Black
         Me.tab5.Location = New System.Drawing.Point(4, 22)
         Me.tab5.Name = "tab5"
         Me.tab5.Size = New System.Drawing.Size(817, 555)
         Me.tab5.TabIndex = 4
         Me.tab5.Text = "افراد زیر گروه بازرگانی"
         Me.tab5.UseVisualStyleBackColor = True
         '
         'lblUserAccess
         '
         Me.lblUserAccess.ForeColor = System.Drawing.Color.White
         Me.lblUserAccess.Location = New System.Drawing.Point(69, 47)
         Me.lblUserAccess.Name = "lblUserAccess"
         Me.lblUserAccess.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.lblUserAccess.Size = New System.Drawing.Size(483, 472)
         Me.lblUserAccess.TabIndex = 1060
         Me.lblUserAccess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'tvUserAccess
         '
         Me.tvUserAccess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.tvUserAccess.CheckBoxes = True
         Me.tvUserAccess.Location = New System.Drawing.Point(565, 5)
         Me.tvUserAccess.Name = "tvUserAccess"
         Me.tvUserAccess.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.tvUserAccess.RightToLeftLayout = True
         Me.tvUserAccess.Size = New System.Drawing.Size(250, 547)
         Me.tvUserAccess.TabIndex = 1059
         '
         'lblPN
         '
         Me.lblPN.BackColor = System.Drawing.Color.Transparent
         Me.lblPN.ForeColor = System.Drawing.Color.White
         Me.lblPN.Location = New System.Drawing.Point(69, 14)
         Me.lblPN.Name = "lblPN"
         Me.lblPN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.lblPN.Size = New System.Drawing.Size(483, 22)
         Me.lblPN.TabIndex = 1058
         Me.lblPN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'tab6
         '
         Me.tab6.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.tab6.Controls.Add(Me.grpTree)
         Me.tab6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.tab6.Location = New System.Drawing.Point(4, 22)
         Me.tab6.Name = "tab6"
         Me.tab6.Size = New System.Drawing.Size(817, 555)
         Me.tab6.TabIndex = 5
         Me.tab6.Text = "دسترسی کارتابل"
         '
         'grpTree
         '
         Me.grpTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.grpTree.Controls.Add(Me.GroupBox3)
         Me.grpTree.Controls.Add(Me.GroupBox2)
         Me.grpTree.Controls.Add(Me.btnCloseCartabl)
         Me.grpTree.Controls.Add(Me.btnOpenCartabl)
         Me.grpTree.Controls.Add(Me.btnRefreshCartabl)
         Me.grpTree.Controls.Add(Me.dgCartabl)
         Me.grpTree.Controls.Add(Me.lblCartablId)
         Me.grpTree.Controls.Add(Me.cmbUCd)
         Me.grpTree.Controls.Add(Me.tvCartabl)
         Me.grpTree.Location = New System.Drawing.Point(7, -4)
         Me.grpTree.Name = "grpTree"
         Me.grpTree.Size = New System.Drawing.Size(811, 557)
         Me.grpTree.TabIndex = 1152
         Me.grpTree.TabStop = False
         '
         'GroupBox3
         '
         Me.GroupBox3.Controls.Add(Me.btnAccessDone)
         Me.GroupBox3.Controls.Add(Me.rb0)
         Me.GroupBox3.Controls.Add(Me.rb1)
         Me.GroupBox3.Controls.Add(Me.rb2)
         Me.GroupBox3.Controls.Add(Me.rb3)
         Me.GroupBox3.Controls.Add(Me.Label21)
         Me.GroupBox3.Location = New System.Drawing.Point(511, 20)
         Me.GroupBox3.Name = "GroupBox3"
         Me.GroupBox3.Size = New System.Drawing.Size(291, 194)
         Me.GroupBox3.TabIndex = 0
         Me.GroupBox3.TabStop = False
         '
         'btnAccessDone
         '
         Me.btnAccessDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnAccessDone.ForeColor = System.Drawing.Color.White
         Me.btnAccessDone.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnAccessDone.Location = New System.Drawing.Point(6, 157)
         Me.btnAccessDone.Name = "btnAccessDone"
         Me.btnAccessDone.Size = New System.Drawing.Size(59, 25)
         Me.btnAccessDone.TabIndex = 1161
         Me.btnAccessDone.Text = "اعمال "
         Me.btnAccessDone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         '
         'rb0
         '
         Me.rb0.ForeColor = System.Drawing.Color.White
         Me.rb0.Location = New System.Drawing.Point(112, 78)
         Me.rb0.Name = "rb0"
         Me.rb0.Size = New System.Drawing.Size(167, 24)
         Me.rb0.TabIndex = 1163
         Me.rb0.TabStop = True
         Me.rb0.Text = "بدون دسترسی"
         Me.rb0.UseVisualStyleBackColor = True
         '
         'rb1
         '
         Me.rb1.ForeColor = System.Drawing.Color.White
         Me.rb1.Location = New System.Drawing.Point(126, 107)
         Me.rb1.Name = "rb1"
         Me.rb1.Size = New System.Drawing.Size(153, 17)
         Me.rb1.TabIndex = 1164
         Me.rb1.TabStop = True
         Me.rb1.Text = "*   خواندن "
         Me.rb1.UseVisualStyleBackColor = True
         '
         'rb2
         '
         Me.rb2.ForeColor = System.Drawing.Color.White
         Me.rb2.Location = New System.Drawing.Point(102, 130)
         Me.rb2.Name = "rb2"
         Me.rb2.Size = New System.Drawing.Size(177, 17)
         Me.rb2.TabIndex = 1165
         Me.rb2.TabStop = True
         Me.rb2.Text = "**   خواندن و نوشتن "
         Me.rb2.UseVisualStyleBackColor = True
         '
         'rb3
         '
         Me.rb3.Checked = True
         Me.rb3.ForeColor = System.Drawing.Color.White
         Me.rb3.Location = New System.Drawing.Point(112, 153)
         Me.rb3.Name = "rb3"
         Me.rb3.Size = New System.Drawing.Size(167, 24)
         Me.rb3.TabIndex = 1166
         Me.rb3.TabStop = True
         Me.rb3.Text = "***  خواندن نوشتن حذف"
         Me.rb3.UseVisualStyleBackColor = True
         '
         'Label21
         '
         Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.Label21.BackColor = System.Drawing.Color.Transparent
         Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.Label21.Location = New System.Drawing.Point(1, 8)
         Me.Label21.Name = "Label21"
         Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.Label21.Size = New System.Drawing.Size(294, 48)
         Me.Label21.TabIndex = 1160
         Me.Label21.Text = "در صورت دادن دسترسی به یک شاخه همان دسترسی برای زیر شاخه های آن اعمال می شود"
         Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'GroupBox2
         '
         Me.GroupBox2.Controls.Add(Me.btnCartablAccess)
         Me.GroupBox2.Controls.Add(Me.cmbU)
         Me.GroupBox2.Controls.Add(Me.Label20)
         Me.GroupBox2.Location = New System.Drawing.Point(511, 231)
         Me.GroupBox2.Name = "GroupBox2"
         Me.GroupBox2.Size = New System.Drawing.Size(291, 76)
         Me.GroupBox2.TabIndex = 1171
         Me.GroupBox2.TabStop = False
         '
         'btnCartablAccess
         '
         Me.btnCartablAccess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.btnCartablAccess.ForeColor = System.Drawing.Color.White
         Me.btnCartablAccess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
         Me.btnCartablAccess.Location = New System.Drawing.Point(6, 36)
         Me.btnCartablAccess.Name = "btnCartablAccess"
         Me.btnCartablAccess.Size = New System.Drawing.Size(49, 25)
         Me.btnCartablAccess.TabIndex = 1157
         Me.btnCartablAccess.Text = "اعمال"
         Me.btnCartablAccess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
         '
         'cmbU
         '
         Me.cmbU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.cmbU.FormattingEnabled = True
         Me.cmbU.Location = New System.Drawing.Point(61, 39)
         Me.cmbU.Name = "cmbU"
         Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.cmbU.Size = New System.Drawing.Size(218, 21)
         Me.cmbU.TabIndex = 1156
         '
         'Label20
         '
         Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.Label20.BackColor = System.Drawing.Color.Transparent
         Me.Label20.ForeColor = System.Drawing.Color.White
         Me.Label20.Location = New System.Drawing.Point(125, 17)
         Me.Label20.Name = "Label20"
         Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.Label20.Size = New System.Drawing.Size(157, 19)
         Me.Label20.TabIndex = 1123
         Me.Label20.Text = "دسترسی به کارتابل ها مانند"
         '
         'btnCloseCartabl
         '
         Me.btnCloseCartabl.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnCloseCartabl.ForeColor = System.Drawing.Color.White
         Me.btnCloseCartabl.Location = New System.Drawing.Point(517, 332)
         Me.btnCloseCartabl.Name = "btnCloseCartabl"
         Me.btnCloseCartabl.Size = New System.Drawing.Size(121, 24)
         Me.btnCloseCartabl.TabIndex = 1168
         Me.btnCloseCartabl.Text = "بستن درخت       F11"
         Me.btnCloseCartabl.UseVisualStyleBackColor = False
         '
         'btnOpenCartabl
         '
         Me.btnOpenCartabl.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.btnOpenCartabl.ForeColor = System.Drawing.Color.White
         Me.btnOpenCartabl.Location = New System.Drawing.Point(517, 357)
         Me.btnOpenCartabl.Name = "btnOpenCartabl"
         Me.btnOpenCartabl.Size = New System.Drawing.Size(121, 24)
         Me.btnOpenCartabl.TabIndex = 1169
         Me.btnOpenCartabl.Text = "بازکردن درخت    F12"
         Me.btnOpenCartabl.UseVisualStyleBackColor = False
         '
         'btnRefreshCartabl
         '
         Me.btnRefreshCartabl.ForeColor = System.Drawing.Color.White
         Me.btnRefreshCartabl.Location = New System.Drawing.Point(517, 379)
         Me.btnRefreshCartabl.Name = "btnRefreshCartabl"
         Me.btnRefreshCartabl.Size = New System.Drawing.Size(121, 24)
         Me.btnRefreshCartabl.TabIndex = 1170
         Me.btnRefreshCartabl.Text = "F4                &Refresh"
         Me.btnRefreshCartabl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'dgCartabl
         '
         Me.dgCartabl.AllowUserToAddRows = False
         Me.dgCartabl.AllowUserToDeleteRows = False
         DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.dgCartabl.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
         Me.dgCartabl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.dgCartabl.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
         Me.dgCartabl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
         Me.dgCartabl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCartablName, Me.colReadCartabl, Me.colWriteCartabl, Me.colDelCartabl, Me.colCartablId, Me.colParentId})
         Me.dgCartabl.Location = New System.Drawing.Point(540, 478)
         Me.dgCartabl.Name = "dgCartabl"
         Me.dgCartabl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
         DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
         DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
         DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
         DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
         DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
         Me.dgCartabl.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
         Me.dgCartabl.RowHeadersVisible = False
         Me.dgCartabl.RowHeadersWidth = 10
         DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
         Me.dgCartabl.RowsDefaultCellStyle = DataGridViewCellStyle14
         Me.dgCartabl.Size = New System.Drawing.Size(243, 92)
         Me.dgCartabl.TabIndex = 1158
         Me.dgCartabl.Visible = False
         '
         'colCartablName
         '
         DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.colCartablName.DefaultCellStyle = DataGridViewCellStyle15
         Me.colCartablName.HeaderText = "نام کارتابل"
         Me.colCartablName.Name = "colCartablName"
         Me.colCartablName.ReadOnly = True
         Me.colCartablName.Width = 183
         '
         'colReadCartabl
         '
         DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
         DataGridViewCellStyle16.NullValue = False
         Me.colReadCartabl.DefaultCellStyle = DataGridViewCellStyle16
         Me.colReadCartabl.FalseValue = "0"
         Me.colReadCartabl.HeaderText = "خواندن"
         Me.colReadCartabl.Name = "colReadCartabl"
         Me.colReadCartabl.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colReadCartabl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.colReadCartabl.TrueValue = "1"
         Me.colReadCartabl.Width = 55
         '
         'colWriteCartabl
         '
         DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
         DataGridViewCellStyle17.NullValue = False
         Me.colWriteCartabl.DefaultCellStyle = DataGridViewCellStyle17
         Me.colWriteCartabl.FalseValue = "0"
         Me.colWriteCartabl.HeaderText = "نوشتن"
         Me.colWriteCartabl.Name = "colWriteCartabl"
         Me.colWriteCartabl.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colWriteCartabl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.colWriteCartabl.TrueValue = "1"
         Me.colWriteCartabl.Width = 55
         '
         'colDelCartabl
         '
         DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
         DataGridViewCellStyle18.NullValue = False
         Me.colDelCartabl.DefaultCellStyle = DataGridViewCellStyle18
         Me.colDelCartabl.FalseValue = "0"
         Me.colDelCartabl.HeaderText = "حذف"
         Me.colDelCartabl.Name = "colDelCartabl"
         Me.colDelCartabl.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
         Me.colDelCartabl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
         Me.colDelCartabl.TrueValue = "1"
         Me.colDelCartabl.Width = 40
         '
         'colCartablId
         '
         Me.colCartablId.HeaderText = "شماره"
         Me.colCartablId.Name = "colCartablId"
         Me.colCartablId.Width = 5
         '
         'colParentId
         '
         Me.colParentId.HeaderText = "شماه والد"
         Me.colParentId.Name = "colParentId"
         Me.colParentId.Visible = False
         '
         'lblCartablId
         '
         Me.lblCartablId.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.lblCartablId.BackColor = System.Drawing.Color.Transparent
         Me.lblCartablId.ForeColor = System.Drawing.Color.White
         Me.lblCartablId.Location = New System.Drawing.Point(537, 310)
         Me.lblCartablId.Name = "lblCartablId"
         Me.lblCartablId.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.lblCartablId.Size = New System.Drawing.Size(234, 19)
         Me.lblCartablId.TabIndex = 1167
         Me.lblCartablId.Visible = False
         '
         'cmbUCd
         '
         Me.cmbUCd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.cmbUCd.FormattingEnabled = True
         Me.cmbUCd.Location = New System.Drawing.Point(653, 495)
         Me.cmbUCd.Name = "cmbUCd"
         Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.cmbUCd.Size = New System.Drawing.Size(98, 21)
         Me.cmbUCd.TabIndex = 1159
         Me.cmbUCd.Visible = False
         '
         'tvCartabl
         '
         Me.tvCartabl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.tvCartabl.BackColor = System.Drawing.Color.White
         Me.tvCartabl.CheckBoxes = True
         Me.tvCartabl.ForeColor = System.Drawing.Color.Black
         Me.tvCartabl.Location = New System.Drawing.Point(6, 9)
         Me.tvCartabl.Name = "tvCartabl"
         Me.tvCartabl.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.tvCartabl.RightToLeftLayout = True
         Me.tvCartabl.Size = New System.Drawing.Size(499, 540)
         Me.tvCartabl.TabIndex = 1111
         Me.tvCartabl.Tag = "-1"
         '
         'FaMonthView1
         '
         Me.FaMonthView1.Anchor = System.Windows.Forms.AnchorStyles.None
         Me.FaMonthView1.IsNull = False
         Me.FaMonthView1.Location = New System.Drawing.Point(238, 585)
         Me.FaMonthView1.Name = "FaMonthView1"
         Me.FaMonthView1.SelectedDateTime = New Date(2007, 2, 4, 17, 10, 52, 93)
         Me.FaMonthView1.TabIndex = 1048
         Me.FaMonthView1.Tag = "0"
         Me.FaMonthView1.Visible = False
         '
         'lblPN2
         '
         Me.lblPN2.BackColor = System.Drawing.SystemColors.InactiveCaptionText
         Me.lblPN2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.lblPN2.Location = New System.Drawing.Point(478, 2)
         Me.lblPN2.Name = "lblPN2"
         Me.lblPN2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.lblPN2.Size = New System.Drawing.Size(165, 18)
         Me.lblPN2.TabIndex = 1050
         Me.lblPN2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'grpRep
         '
         Me.grpRep.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.grpRep.Controls.Add(Me.Label3)
         Me.grpRep.Controls.Add(Me.btnReturn)
         Me.grpRep.Controls.Add(Me.dg1)
         Me.grpRep.Location = New System.Drawing.Point(-1, 1)
         Me.grpRep.Name = "grpRep"
         Me.grpRep.Size = New System.Drawing.Size(37, 583)
         Me.grpRep.TabIndex = 1051
         Me.grpRep.TabStop = False
         Me.grpRep.Visible = False
         '
         'Label3
         '
         Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
         Me.Label3.Location = New System.Drawing.Point(-357, 12)
         Me.Label3.Name = "Label3"
         Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.Label3.Size = New System.Drawing.Size(389, 23)
         Me.Label3.TabIndex = 1042
         Me.Label3.Text = "جهت اعمال تغییرات روی سطر مورد نظر دوبار کلیک نمایید"
         Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
         '
         'btnReturn
         '
         Me.btnReturn.BackColor = System.Drawing.Color.Transparent
         Me.btnReturn.DialogResult = System.Windows.Forms.DialogResult.Cancel
         Me.btnReturn.ForeColor = System.Drawing.Color.White
         Me.btnReturn.Location = New System.Drawing.Point(10, 9)
         Me.btnReturn.Name = "btnReturn"
         Me.btnReturn.Size = New System.Drawing.Size(99, 24)
         Me.btnReturn.TabIndex = 5
         Me.btnReturn.Text = "بازگشت"
         Me.btnReturn.UseVisualStyleBackColor = False
         '
         'dg1
         '
         Me.dg1.AllowUserToAddRows = False
         Me.dg1.AllowUserToDeleteRows = False
         Me.dg1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                     Or System.Windows.Forms.AnchorStyles.Left) _
                     Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.dg1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
         Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
         Me.dg1.Location = New System.Drawing.Point(10, 36)
         Me.dg1.Name = "dg1"
         Me.dg1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
         Me.dg1.Size = New System.Drawing.Size(21, 536)
         Me.dg1.TabIndex = 0
         '
         'btnShow
         '
         Me.btnShow.ForeColor = System.Drawing.Color.White
         Me.btnShow.Location = New System.Drawing.Point(722, 1)
         Me.btnShow.Name = "btnShow"
         Me.btnShow.Size = New System.Drawing.Size(95, 21)
         Me.btnShow.TabIndex = 1052
         Me.btnShow.Text = "نمایش اطلاعات"
         '
         'frmPersonnel
         '
         Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
         Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
         Me.ClientSize = New System.Drawing.Size(1008, 585)
         Me.Controls.Add(Me.grpRep)
         Me.Controls.Add(Me.btnExit)
         Me.Controls.Add(Me.btnShow)
         Me.Controls.Add(Me.lblPN2)
         Me.Controls.Add(Me.cmbP)
         Me.Controls.Add(Me.Tab)
         Me.Controls.Add(Me.lvP)
         Me.Controls.Add(Me.lblCd)
         Me.Controls.Add(Me.FaMonthView1)
         Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
         Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
         Me.KeyPreview = True
         Me.Name = "frmPersonnel"
         Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
         Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
         Me.Tag = "1"
         Me.Text = "  پرسنل شرکت"
         CType(Me.picUser, System.ComponentModel.ISupportInitialize).EndInit()
         CType(Me.dgAccess, System.ComponentModel.ISupportInitialize).EndInit()
         Me.grpPersonal.ResumeLayout(False)
         Me.grpPersonal.PerformLayout()
         Me.GroupBox1.ResumeLayout(False)
         CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
         CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
         CType(Me.dgBuilding, System.ComponentModel.ISupportInitialize).EndInit()
         CType(Me.nEmployId, System.ComponentModel.ISupportInitialize).EndInit()
         CType(Me.nKartNo, System.ComponentModel.ISupportInitialize).EndInit()
         CType(Me.dgSalary, System.ComponentModel.ISupportInitialize).EndInit()
         Me.gcp.ResumeLayout(False)
         Me.gcp.PerformLayout()
         Me.g7.ResumeLayout(False)
         Me.g7.PerformLayout()
         CType(Me.dg2, System.ComponentModel.ISupportInitialize).EndInit()
         Me.Tab.ResumeLayout(False)
         Me.tab1.ResumeLayout(False)
         Me.tab2.ResumeLayout(False)
         Me.tab3.ResumeLayout(False)
         Me.tab4.ResumeLayout(False)
         Me.tab4.PerformLayout()
         Me.grpNoteBook.ResumeLayout(False)
         Me.grpNoteBook.PerformLayout()
         Me.tab5.ResumeLayout(False)
         Me.tab6.ResumeLayout(False)
         Me.grpTree.ResumeLayout(False)
         Me.GroupBox3.ResumeLayout(False)
         Me.GroupBox2.ResumeLayout(False)
         CType(Me.dgCartabl, System.ComponentModel.ISupportInitialize).EndInit()
         Me.grpRep.ResumeLayout(False)
         CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
         Me.ResumeLayout(False)

    End Sub
End Class
