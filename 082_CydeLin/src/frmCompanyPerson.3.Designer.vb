Partial Class frmCompanyPerson
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyPerson))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.img1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnVIPSupport = New System.Windows.Forms.Button
        Me.btnExpandTree = New System.Windows.Forms.Button
        Me.btnCloseTree = New System.Windows.Forms.Button
        Me.btnRoot = New System.Windows.Forms.Button
        Me.gCP = New System.Windows.Forms.GroupBox
        Me.lblPJobTitle = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.btnLicenseMng = New System.Windows.Forms.Button
        Me.btnFactur = New System.Windows.Forms.Button
        Me.btnCall = New System.Windows.Forms.Button
        Me.lblP = New System.Windows.Forms.Label
        Me.grpSearch = New System.Windows.Forms.GroupBox
        Me.txtAdvanceSearch = New System.Windows.Forms.TextBox
        Me.chkAdvanceSearch = New System.Windows.Forms.CheckBox
        Me.chkAllGroup = New System.Windows.Forms.CheckBox
        Me.rbEveryWhere = New System.Windows.Forms.RadioButton
        Me.chkP = New System.Windows.Forms.CheckBox
        Me.chkC = New System.Windows.Forms.CheckBox
        Me.chkComplate = New System.Windows.Forms.CheckBox
        Me.rbFirst = New System.Windows.Forms.RadioButton
        Me.rbLast = New System.Windows.Forms.RadioButton
        Me.lblAdvanceSearch = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnSub = New System.Windows.Forms.Button
        Me.grpEmploy = New System.Windows.Forms.GroupBox
        Me.btnEmploy = New System.Windows.Forms.Button
        Me.nEmployId = New System.Windows.Forms.NumericUpDown
        Me.lblA = New System.Windows.Forms.Label
        Me.btnSearchCP = New System.Windows.Forms.Button
        Me.btnClearPath = New System.Windows.Forms.Button
        Me.btnCartablVoice = New System.Windows.Forms.Button
        Me.btnListenVoice = New System.Windows.Forms.Button
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.lblWeb_Page = New System.Windows.Forms.Label
        Me.lblE_Mail = New System.Windows.Forms.Label
        Me.lblFax = New System.Windows.Forms.Label
        Me.btnCustLevel = New System.Windows.Forms.Button
        Me.txtCustNo = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnWork = New System.Windows.Forms.Button
        Me.btnQurantine = New System.Windows.Forms.Button
        Me.btnR = New System.Windows.Forms.Button
        Me.rbP = New System.Windows.Forms.RadioButton
        Me.rbC = New System.Windows.Forms.RadioButton
        Me.g7 = New System.Windows.Forms.GroupBox
        Me.tTel1 = New System.Windows.Forms.TextBox
        Me.tTel2 = New System.Windows.Forms.TextBox
        Me.tTel3 = New System.Windows.Forms.TextBox
        Me.tTel4 = New System.Windows.Forms.TextBox
        Me.tTel5 = New System.Windows.Forms.TextBox
        Me.tTel6 = New System.Windows.Forms.TextBox
        Me.tTel7 = New System.Windows.Forms.TextBox
        Me.tTel8 = New System.Windows.Forms.TextBox
        Me.tTel9 = New System.Windows.Forms.TextBox
        Me.tTel10 = New System.Windows.Forms.TextBox
        Me.chkQ = New System.Windows.Forms.CheckBox
        Me.cmbC = New System.Windows.Forms.ComboBox
        Me.cmbCity = New System.Windows.Forms.ComboBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.txtE_Mail = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblTime = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.cmbPJobTitleCd = New System.Windows.Forms.ComboBox
        Me.txtWeb_Page = New System.Windows.Forms.TextBox
        Me.myComboBox = New System.Windows.Forms.ComboBox
        Me.cmbCityCd = New System.Windows.Forms.ComboBox
        Me.cmbCJobGroupCd = New System.Windows.Forms.ComboBox
        Me.btnCity = New System.Windows.Forms.Button
        Me.lblM = New System.Windows.Forms.Label
        Me.lblPersonnel = New System.Windows.Forms.Label
        Me.cmbCType = New System.Windows.Forms.ComboBox
        Me.lblQ = New System.Windows.Forms.Label
        Me.txtPFName = New System.Windows.Forms.TextBox
        Me.cmbCustLevel = New System.Windows.Forms.ComboBox
        Me.cmbCJobGroup = New System.Windows.Forms.ComboBox
        Me.btnCJobGroup = New System.Windows.Forms.Button
        Me.cmbPJobTitle = New System.Windows.Forms.ComboBox
        Me.btnPJobTitle = New System.Windows.Forms.Button
        Me.lblCity = New System.Windows.Forms.Label
        Me.btnRepFinance = New System.Windows.Forms.Button
        Me.btnFinance = New System.Windows.Forms.Button
        Me.btnFinanceDetail = New System.Windows.Forms.Button
        Me.btnCallInfo = New System.Windows.Forms.Button
        Me.lblCustLevel = New System.Windows.Forms.Label
        Me.lblCustNo = New System.Windows.Forms.Label
        Me.lblCType = New System.Windows.Forms.Label
        Me.grpWait = New System.Windows.Forms.GroupBox
        Me.lblWait = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmbTBase = New System.Windows.Forms.ComboBox
        Me.tv = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnExort = New System.Windows.Forms.Button
        Me.lblRecNo = New System.Windows.Forms.Label
        Me.btnImport = New System.Windows.Forms.Button
        Me.lblId = New System.Windows.Forms.Label
        Me.lblCId = New System.Windows.Forms.Label
        Me.cmbUserCd = New System.Windows.Forms.ComboBox
        Me.cmbUser = New System.Windows.Forms.ComboBox
        Me.cmbCCd = New System.Windows.Forms.ComboBox
        Me.dgNo = New System.Windows.Forms.DataGridView
        Me.bwOffLineCallInfo = New System.ComponentModel.BackgroundWorker
        Me.btnListen = New System.Windows.Forms.Button
        Me.dgWork = New System.Windows.Forms.DataGridView
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn
        Me.txtId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtRow = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtDay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtPId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtDes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtCPName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtAlarmDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtAlarmTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtiUserId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtiPId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSerial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colProduct = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtbSee = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.txtFilePath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CallId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cartabl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CartablId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker
        Me.grpWorkWait = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.grpColor = New System.Windows.Forms.GroupBox
        Me.lblATemp = New System.Windows.Forms.Label
        Me.cmbState = New System.Windows.Forms.ComboBox
        Me.cmbCustLevelCd = New System.Windows.Forms.ComboBox
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.gCP.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.grpEmploy.SuspendLayout()
        CType(Me.nEmployId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.g7.SuspendLayout()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.grpWorkWait.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpColor.SuspendLayout()
        Me.SuspendLayout()
        '
        'img1
        '
        Me.img1.ImageStream = CType(resources.GetObject("img1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img1.TransparentColor = System.Drawing.Color.Transparent
        Me.img1.Images.SetKeyName(0, "USER.ICO")
        Me.img1.Images.SetKeyName(1, "OSMBIBLE.ICO")
        Me.img1.Images.SetKeyName(2, "BEMAGN~1.ICO")
        Me.img1.Images.SetKeyName(3, "HP-Company.ico")
        Me.img1.Images.SetKeyName(4, "ICON_151.ICO")
        Me.img1.Images.SetKeyName(5, "FOLDER~1.ICO")
        Me.img1.Images.SetKeyName(6, "ICON_153.ICO")
        Me.img1.Images.SetKeyName(7, "ICON_053.ICO")
        Me.img1.Images.SetKeyName(8, "ICON_256.ICO")
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(1, 31)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(88, 25)
        Me.btnRefresh.TabIndex = 23
        Me.btnRefresh.Text = "F4  &Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnVIPSupport
        '
        Me.btnVIPSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVIPSupport.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnVIPSupport.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnVIPSupport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnVIPSupport.ForeColor = System.Drawing.Color.White
        Me.btnVIPSupport.Location = New System.Drawing.Point(107, 77)
        Me.btnVIPSupport.Name = "btnVIPSupport"
        Me.btnVIPSupport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnVIPSupport.Size = New System.Drawing.Size(100, 25)
        Me.btnVIPSupport.TabIndex = 29
        Me.btnVIPSupport.Tag = ""
        Me.btnVIPSupport.Text = "پشتیبانی VIP"
        Me.btnVIPSupport.UseVisualStyleBackColor = False
        '
        'btnExpandTree
        '
        Me.btnExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.btnExpandTree.Location = New System.Drawing.Point(42, 123)
        Me.btnExpandTree.Name = "btnExpandTree"
        Me.btnExpandTree.Size = New System.Drawing.Size(65, 25)
        Me.btnExpandTree.TabIndex = 6
        Me.btnExpandTree.Text = "F12  &Open"
        Me.btnExpandTree.UseVisualStyleBackColor = False
        '
        'btnCloseTree
        '
        Me.btnCloseTree.BackColor = System.Drawing.SystemColors.Control
        Me.btnCloseTree.Location = New System.Drawing.Point(42, 92)
        Me.btnCloseTree.Name = "btnCloseTree"
        Me.btnCloseTree.Size = New System.Drawing.Size(65, 25)
        Me.btnCloseTree.TabIndex = 5
        Me.btnCloseTree.Text = "F11  &Close"
        Me.btnCloseTree.UseVisualStyleBackColor = False
        '
        'btnRoot
        '
        Me.btnRoot.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRoot.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnRoot.ForeColor = System.Drawing.Color.White
        Me.btnRoot.Location = New System.Drawing.Point(9, 5)
        Me.btnRoot.Name = "btnRoot"
        Me.btnRoot.Size = New System.Drawing.Size(44, 21)
        Me.btnRoot.TabIndex = 31
        Me.btnRoot.Text = "Clear"
        Me.btnRoot.UseVisualStyleBackColor = False
        '
        'gCP
        '
        Me.gCP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gCP.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.gCP.Controls.Add(Me.lblPJobTitle)
        Me.gCP.Controls.Add(Me.lblName)
        Me.gCP.Controls.Add(Me.btnLicenseMng)
        Me.gCP.Controls.Add(Me.btnFactur)
        Me.gCP.Controls.Add(Me.btnCall)
        Me.gCP.Controls.Add(Me.lblP)
        Me.gCP.Controls.Add(Me.grpSearch)
        Me.gCP.Controls.Add(Me.btnAdd)
        Me.gCP.Controls.Add(Me.btnSub)
        Me.gCP.Controls.Add(Me.grpEmploy)
        Me.gCP.Controls.Add(Me.lblA)
        Me.gCP.Controls.Add(Me.btnSearchCP)
        Me.gCP.Controls.Add(Me.btnClearPath)
        Me.gCP.Controls.Add(Me.btnCartablVoice)
        Me.gCP.Controls.Add(Me.btnListenVoice)
        Me.gCP.Controls.Add(Me.txtFax)
        Me.gCP.Controls.Add(Me.lblAddress)
        Me.gCP.Controls.Add(Me.lblNote)
        Me.gCP.Controls.Add(Me.lblPostalCode)
        Me.gCP.Controls.Add(Me.lblWeb_Page)
        Me.gCP.Controls.Add(Me.lblE_Mail)
        Me.gCP.Controls.Add(Me.lblFax)
        Me.gCP.Controls.Add(Me.btnCustLevel)
        Me.gCP.Controls.Add(Me.txtCustNo)
        Me.gCP.Controls.Add(Me.btnSave)
        Me.gCP.Controls.Add(Me.btnRefresh)
        Me.gCP.Controls.Add(Me.btnNew)
        Me.gCP.Controls.Add(Me.btnDelete)
        Me.gCP.Controls.Add(Me.btnWork)
        Me.gCP.Controls.Add(Me.btnQurantine)
        Me.gCP.Controls.Add(Me.btnR)
        Me.gCP.Controls.Add(Me.rbP)
        Me.gCP.Controls.Add(Me.rbC)
        Me.gCP.Controls.Add(Me.g7)
        Me.gCP.Controls.Add(Me.chkQ)
        Me.gCP.Controls.Add(Me.cmbC)
        Me.gCP.Controls.Add(Me.cmbCity)
        Me.gCP.Controls.Add(Me.txtNote)
        Me.gCP.Controls.Add(Me.txtAddress)
        Me.gCP.Controls.Add(Me.txtPostalCode)
        Me.gCP.Controls.Add(Me.txtE_Mail)
        Me.gCP.Controls.Add(Me.txtName)
        Me.gCP.Controls.Add(Me.lblTime)
        Me.gCP.Controls.Add(Me.txtMobile)
        Me.gCP.Controls.Add(Me.cmbPJobTitleCd)
        Me.gCP.Controls.Add(Me.txtWeb_Page)
        Me.gCP.Controls.Add(Me.myComboBox)
        Me.gCP.Controls.Add(Me.cmbCityCd)
        Me.gCP.Controls.Add(Me.cmbCJobGroupCd)
        Me.gCP.Controls.Add(Me.btnCity)
        Me.gCP.Controls.Add(Me.lblM)
        Me.gCP.Controls.Add(Me.lblPersonnel)
        Me.gCP.Controls.Add(Me.cmbCType)
        Me.gCP.Controls.Add(Me.lblQ)
        Me.gCP.Controls.Add(Me.txtPFName)
        Me.gCP.Controls.Add(Me.cmbCustLevel)
        Me.gCP.Controls.Add(Me.btnVIPSupport)
        Me.gCP.Controls.Add(Me.cmbCJobGroup)
        Me.gCP.Controls.Add(Me.btnCJobGroup)
        Me.gCP.Controls.Add(Me.cmbPJobTitle)
        Me.gCP.Controls.Add(Me.btnPJobTitle)
        Me.gCP.Controls.Add(Me.lblCity)
        Me.gCP.Controls.Add(Me.btnRepFinance)
        Me.gCP.Controls.Add(Me.btnFinance)
        Me.gCP.Controls.Add(Me.btnFinanceDetail)
        Me.gCP.Controls.Add(Me.btnCallInfo)
        Me.gCP.Controls.Add(Me.lblCustLevel)
        Me.gCP.Controls.Add(Me.lblCustNo)
        Me.gCP.Controls.Add(Me.lblCType)
        Me.gCP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.gCP.Location = New System.Drawing.Point(253, 2)
        Me.gCP.Name = "gCP"
        Me.gCP.Size = New System.Drawing.Size(780, 292)
        Me.gCP.TabIndex = 0
        Me.gCP.TabStop = False
        Me.gCP.Tag = "0"
        '
        'lblPJobTitle
        '
        Me.lblPJobTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPJobTitle.ForeColor = System.Drawing.Color.White
        Me.lblPJobTitle.Location = New System.Drawing.Point(481, 100)
        Me.lblPJobTitle.Name = "lblPJobTitle"
        Me.lblPJobTitle.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblPJobTitle.Size = New System.Drawing.Size(91, 17)
        Me.lblPJobTitle.TabIndex = 129
        Me.lblPJobTitle.Text = "گروه شغلی"
        Me.lblPJobTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.White
        Me.lblName.Location = New System.Drawing.Point(694, 31)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(75, 21)
        Me.lblName.TabIndex = 124
        Me.lblName.Text = "نام شرکت"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLicenseMng
        '
        Me.btnLicenseMng.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLicenseMng.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnLicenseMng.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnLicenseMng.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnLicenseMng.ForeColor = System.Drawing.Color.White
        Me.btnLicenseMng.Location = New System.Drawing.Point(107, 123)
        Me.btnLicenseMng.Name = "btnLicenseMng"
        Me.btnLicenseMng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLicenseMng.Size = New System.Drawing.Size(100, 25)
        Me.btnLicenseMng.TabIndex = 1206
        Me.btnLicenseMng.Tag = ""
        Me.btnLicenseMng.Text = "لایسنس"
        Me.btnLicenseMng.UseVisualStyleBackColor = False
        '
        'btnFactur
        '
        Me.btnFactur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFactur.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnFactur.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnFactur.ForeColor = System.Drawing.Color.White
        Me.btnFactur.Location = New System.Drawing.Point(2, 123)
        Me.btnFactur.Name = "btnFactur"
        Me.btnFactur.Size = New System.Drawing.Size(100, 25)
        Me.btnFactur.TabIndex = 1205
        Me.btnFactur.Tag = ""
        Me.btnFactur.Text = "ثبت فاکتور"
        Me.btnFactur.UseVisualStyleBackColor = False
        '
        'btnCall
        '
        Me.btnCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCall.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCall.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCall.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnCall.ForeColor = System.Drawing.Color.White
        Me.btnCall.Location = New System.Drawing.Point(107, 100)
        Me.btnCall.Name = "btnCall"
        Me.btnCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCall.Size = New System.Drawing.Size(100, 25)
        Me.btnCall.TabIndex = 1207
        Me.btnCall.Tag = ""
        Me.btnCall.Text = "تماس"
        Me.btnCall.UseVisualStyleBackColor = False
        '
        'lblP
        '
        Me.lblP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblP.AutoSize = True
        Me.lblP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblP.ForeColor = System.Drawing.Color.White
        Me.lblP.Location = New System.Drawing.Point(606, 13)
        Me.lblP.Name = "lblP"
        Me.lblP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblP.Size = New System.Drawing.Size(56, 13)
        Me.lblP.TabIndex = 1204
        Me.lblP.Text = "در شرکت"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpSearch
        '
        Me.grpSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearch.BackColor = System.Drawing.Color.Transparent
        Me.grpSearch.Controls.Add(Me.txtAdvanceSearch)
        Me.grpSearch.Controls.Add(Me.chkAdvanceSearch)
        Me.grpSearch.Controls.Add(Me.chkAllGroup)
        Me.grpSearch.Controls.Add(Me.rbEveryWhere)
        Me.grpSearch.Controls.Add(Me.chkP)
        Me.grpSearch.Controls.Add(Me.chkC)
        Me.grpSearch.Controls.Add(Me.chkComplate)
        Me.grpSearch.Controls.Add(Me.rbFirst)
        Me.grpSearch.Controls.Add(Me.rbLast)
        Me.grpSearch.Controls.Add(Me.lblAdvanceSearch)
        Me.grpSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpSearch.ForeColor = System.Drawing.Color.White
        Me.grpSearch.Location = New System.Drawing.Point(107, 8)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(100, 53)
        Me.grpSearch.TabIndex = 21
        Me.grpSearch.TabStop = False
        '
        'txtAdvanceSearch
        '
        Me.txtAdvanceSearch.Location = New System.Drawing.Point(4, 29)
        Me.txtAdvanceSearch.MaxLength = 254
        Me.txtAdvanceSearch.Name = "txtAdvanceSearch"
        Me.txtAdvanceSearch.Size = New System.Drawing.Size(90, 21)
        Me.txtAdvanceSearch.TabIndex = 2
        Me.txtAdvanceSearch.Visible = False
        '
        'chkAdvanceSearch
        '
        Me.chkAdvanceSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkAdvanceSearch.ForeColor = System.Drawing.Color.White
        Me.chkAdvanceSearch.Location = New System.Drawing.Point(4, 11)
        Me.chkAdvanceSearch.Name = "chkAdvanceSearch"
        Me.chkAdvanceSearch.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAdvanceSearch.Size = New System.Drawing.Size(90, 21)
        Me.chkAdvanceSearch.TabIndex = 1
        Me.chkAdvanceSearch.Text = "جستجو"
        Me.chkAdvanceSearch.UseVisualStyleBackColor = True
        '
        'chkAllGroup
        '
        Me.chkAllGroup.Checked = True
        Me.chkAllGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllGroup.ForeColor = System.Drawing.Color.White
        Me.chkAllGroup.Location = New System.Drawing.Point(4, 11)
        Me.chkAllGroup.Name = "chkAllGroup"
        Me.chkAllGroup.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAllGroup.Size = New System.Drawing.Size(90, 21)
        Me.chkAllGroup.TabIndex = 0
        Me.chkAllGroup.Text = "تمام گروه ها"
        Me.chkAllGroup.UseVisualStyleBackColor = True
        '
        'rbEveryWhere
        '
        Me.rbEveryWhere.AutoSize = True
        Me.rbEveryWhere.Checked = True
        Me.rbEveryWhere.Location = New System.Drawing.Point(15, 97)
        Me.rbEveryWhere.Name = "rbEveryWhere"
        Me.rbEveryWhere.Size = New System.Drawing.Size(88, 17)
        Me.rbEveryWhere.TabIndex = 7
        Me.rbEveryWhere.TabStop = True
        Me.rbEveryWhere.Text = "هر جای جمله"
        Me.rbEveryWhere.UseVisualStyleBackColor = True
        '
        'chkP
        '
        Me.chkP.Checked = True
        Me.chkP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkP.Location = New System.Drawing.Point(4, 116)
        Me.chkP.Name = "chkP"
        Me.chkP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkP.Size = New System.Drawing.Size(44, 23)
        Me.chkP.TabIndex = 300
        Me.chkP.Text = "فرد"
        Me.chkP.UseVisualStyleBackColor = True
        '
        'chkC
        '
        Me.chkC.Checked = True
        Me.chkC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC.Location = New System.Drawing.Point(48, 116)
        Me.chkC.Name = "chkC"
        Me.chkC.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC.Size = New System.Drawing.Size(63, 23)
        Me.chkC.TabIndex = 301
        Me.chkC.Text = "شرکت"
        Me.chkC.UseVisualStyleBackColor = True
        '
        'chkComplate
        '
        Me.chkComplate.Location = New System.Drawing.Point(9, 50)
        Me.chkComplate.Name = "chkComplate"
        Me.chkComplate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkComplate.Size = New System.Drawing.Size(95, 23)
        Me.chkComplate.TabIndex = 4
        Me.chkComplate.Text = " کاملاً منطبق "
        Me.chkComplate.UseVisualStyleBackColor = True
        '
        'rbFirst
        '
        Me.rbFirst.AutoSize = True
        Me.rbFirst.Location = New System.Drawing.Point(47, 69)
        Me.rbFirst.Name = "rbFirst"
        Me.rbFirst.Size = New System.Drawing.Size(56, 17)
        Me.rbFirst.TabIndex = 5
        Me.rbFirst.TabStop = True
        Me.rbFirst.Text = "در ابتدا"
        Me.rbFirst.UseVisualStyleBackColor = True
        '
        'rbLast
        '
        Me.rbLast.AutoSize = True
        Me.rbLast.Location = New System.Drawing.Point(47, 83)
        Me.rbLast.Name = "rbLast"
        Me.rbLast.Size = New System.Drawing.Size(56, 17)
        Me.rbLast.TabIndex = 6
        Me.rbLast.TabStop = True
        Me.rbLast.Text = "در انتها"
        Me.rbLast.UseVisualStyleBackColor = True
        '
        'lblAdvanceSearch
        '
        Me.lblAdvanceSearch.Location = New System.Drawing.Point(7, 47)
        Me.lblAdvanceSearch.Name = "lblAdvanceSearch"
        Me.lblAdvanceSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdvanceSearch.Size = New System.Drawing.Size(103, 67)
        Me.lblAdvanceSearch.TabIndex = 303
        Me.lblAdvanceSearch.Text = "مدت جستجو طولانی " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": متن جستجو"
        Me.lblAdvanceSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAdvanceSearch.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(741, 259)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(22, 21)
        Me.btnAdd.TabIndex = 33
        Me.btnAdd.Text = "+"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnSub
        '
        Me.btnSub.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSub.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSub.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnSub.ForeColor = System.Drawing.Color.White
        Me.btnSub.Location = New System.Drawing.Point(713, 259)
        Me.btnSub.Name = "btnSub"
        Me.btnSub.Size = New System.Drawing.Size(22, 21)
        Me.btnSub.TabIndex = 34
        Me.btnSub.Text = "-"
        Me.btnSub.UseVisualStyleBackColor = False
        '
        'grpEmploy
        '
        Me.grpEmploy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEmploy.Controls.Add(Me.btnEmploy)
        Me.grpEmploy.Controls.Add(Me.nEmployId)
        Me.grpEmploy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpEmploy.ForeColor = System.Drawing.Color.White
        Me.grpEmploy.Location = New System.Drawing.Point(106, 230)
        Me.grpEmploy.Name = "grpEmploy"
        Me.grpEmploy.Size = New System.Drawing.Size(102, 45)
        Me.grpEmploy.TabIndex = 1097
        Me.grpEmploy.TabStop = False
        Me.grpEmploy.Text = "ش/استخدام:"
        Me.grpEmploy.Visible = False
        '
        'btnEmploy
        '
        Me.btnEmploy.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnEmploy.ForeColor = System.Drawing.Color.White
        Me.btnEmploy.Location = New System.Drawing.Point(3, 19)
        Me.btnEmploy.Name = "btnEmploy"
        Me.btnEmploy.Size = New System.Drawing.Size(27, 21)
        Me.btnEmploy.TabIndex = 1075
        Me.btnEmploy.Text = "..."
        Me.btnEmploy.UseVisualStyleBackColor = False
        '
        'nEmployId
        '
        Me.nEmployId.Enabled = False
        Me.nEmployId.Location = New System.Drawing.Point(27, 20)
        Me.nEmployId.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nEmployId.Name = "nEmployId"
        Me.nEmployId.Size = New System.Drawing.Size(72, 21)
        Me.nEmployId.TabIndex = 1074
        '
        'lblA
        '
        Me.lblA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblA.BackColor = System.Drawing.Color.White
        Me.lblA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblA.ForeColor = System.Drawing.Color.Black
        Me.lblA.Location = New System.Drawing.Point(111, 174)
        Me.lblA.Name = "lblA"
        Me.lblA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblA.Size = New System.Drawing.Size(92, 20)
        Me.lblA.TabIndex = 1201
        Me.lblA.Tag = "0"
        '
        'btnSearchCP
        '
        Me.btnSearchCP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchCP.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSearchCP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSearchCP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnSearchCP.ForeColor = System.Drawing.Color.White
        Me.btnSearchCP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearchCP.Location = New System.Drawing.Point(2, 31)
        Me.btnSearchCP.Name = "btnSearchCP"
        Me.btnSearchCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSearchCP.Size = New System.Drawing.Size(100, 25)
        Me.btnSearchCP.TabIndex = 3
        Me.btnSearchCP.Text = "F4 جستجو"
        Me.btnSearchCP.UseVisualStyleBackColor = False
        '
        'btnClearPath
        '
        Me.btnClearPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnClearPath.BackgroundImage = CType(resources.GetObject("btnClearPath.BackgroundImage"), System.Drawing.Image)
        Me.btnClearPath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearPath.ForeColor = System.Drawing.Color.White
        Me.btnClearPath.Location = New System.Drawing.Point(161, 197)
        Me.btnClearPath.Name = "btnClearPath"
        Me.btnClearPath.Size = New System.Drawing.Size(23, 26)
        Me.btnClearPath.TabIndex = 1202
        Me.btnClearPath.UseVisualStyleBackColor = False
        '
        'btnCartablVoice
        '
        Me.btnCartablVoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCartablVoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCartablVoice.ForeColor = System.Drawing.Color.White
        Me.btnCartablVoice.Location = New System.Drawing.Point(107, 146)
        Me.btnCartablVoice.Name = "btnCartablVoice"
        Me.btnCartablVoice.Size = New System.Drawing.Size(100, 25)
        Me.btnCartablVoice.TabIndex = 1199
        Me.btnCartablVoice.Text = "Attach file"
        Me.btnCartablVoice.UseVisualStyleBackColor = False
        '
        'btnListenVoice
        '
        Me.btnListenVoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnListenVoice.BackColor = System.Drawing.Color.Transparent
        Me.btnListenVoice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnListenVoice.ForeColor = System.Drawing.Color.White
        Me.btnListenVoice.Image = CType(resources.GetObject("btnListenVoice.Image"), System.Drawing.Image)
        Me.btnListenVoice.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnListenVoice.Location = New System.Drawing.Point(132, 197)
        Me.btnListenVoice.Name = "btnListenVoice"
        Me.btnListenVoice.Size = New System.Drawing.Size(23, 26)
        Me.btnListenVoice.TabIndex = 1200
        Me.btnListenVoice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListenVoice.UseVisualStyleBackColor = False
        '
        'txtFax
        '
        Me.txtFax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtFax.Location = New System.Drawing.Point(219, 237)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtFax.Size = New System.Drawing.Size(90, 21)
        Me.txtFax.TabIndex = 15
        '
        'lblAddress
        '
        Me.lblAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.White
        Me.lblAddress.Location = New System.Drawing.Point(694, 147)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(75, 22)
        Me.lblAddress.TabIndex = 1096
        Me.lblAddress.Text = "آدرس"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.White
        Me.lblNote.Location = New System.Drawing.Point(694, 190)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(75, 19)
        Me.lblNote.TabIndex = 1095
        Me.lblNote.Text = "توضیحات"
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPostalCode
        '
        Me.lblPostalCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPostalCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblPostalCode.ForeColor = System.Drawing.Color.White
        Me.lblPostalCode.Location = New System.Drawing.Point(694, 120)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPostalCode.Size = New System.Drawing.Size(75, 19)
        Me.lblPostalCode.TabIndex = 1094
        Me.lblPostalCode.Text = "کد پستی "
        Me.lblPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWeb_Page
        '
        Me.lblWeb_Page.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWeb_Page.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblWeb_Page.ForeColor = System.Drawing.Color.White
        Me.lblWeb_Page.Location = New System.Drawing.Point(694, 98)
        Me.lblWeb_Page.Name = "lblWeb_Page"
        Me.lblWeb_Page.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeb_Page.Size = New System.Drawing.Size(75, 20)
        Me.lblWeb_Page.TabIndex = 1093
        Me.lblWeb_Page.Text = "WWW"
        Me.lblWeb_Page.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblE_Mail
        '
        Me.lblE_Mail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblE_Mail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblE_Mail.ForeColor = System.Drawing.Color.White
        Me.lblE_Mail.Location = New System.Drawing.Point(694, 74)
        Me.lblE_Mail.Name = "lblE_Mail"
        Me.lblE_Mail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblE_Mail.Size = New System.Drawing.Size(75, 23)
        Me.lblE_Mail.TabIndex = 1092
        Me.lblE_Mail.Text = "E_Mail"
        Me.lblE_Mail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFax
        '
        Me.lblFax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblFax.ForeColor = System.Drawing.Color.White
        Me.lblFax.Location = New System.Drawing.Point(312, 239)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFax.Size = New System.Drawing.Size(42, 17)
        Me.lblFax.TabIndex = 1091
        Me.lblFax.Text = "فکس"
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCustLevel
        '
        Me.btnCustLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCustLevel.ForeColor = System.Drawing.Color.White
        Me.btnCustLevel.Location = New System.Drawing.Point(319, 75)
        Me.btnCustLevel.Name = "btnCustLevel"
        Me.btnCustLevel.Size = New System.Drawing.Size(27, 21)
        Me.btnCustLevel.TabIndex = 9
        Me.btnCustLevel.Text = "..."
        Me.btnCustLevel.UseVisualStyleBackColor = False
        '
        'txtCustNo
        '
        Me.txtCustNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtCustNo.Location = New System.Drawing.Point(352, 54)
        Me.txtCustNo.MaxLength = 20
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(123, 21)
        Me.txtCustNo.TabIndex = 7
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(2, 8)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnSave.Size = New System.Drawing.Size(100, 25)
        Me.btnSave.TabIndex = 22
        Me.btnSave.Text = "ذخیره"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(2, 54)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNew.Size = New System.Drawing.Size(100, 25)
        Me.btnNew.TabIndex = 24
        Me.btnNew.Text = "F5 جدید"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(2, 77)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(100, 25)
        Me.btnDelete.TabIndex = 25
        Me.btnDelete.Text = "F8 حذف"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnWork
        '
        Me.btnWork.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWork.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnWork.ForeColor = System.Drawing.Color.White
        Me.btnWork.Location = New System.Drawing.Point(2, 100)
        Me.btnWork.Name = "btnWork"
        Me.btnWork.Size = New System.Drawing.Size(100, 25)
        Me.btnWork.TabIndex = 26
        Me.btnWork.Text = "ثبت تعامل"
        Me.btnWork.UseCompatibleTextRendering = True
        Me.btnWork.UseVisualStyleBackColor = False
        '
        'btnQurantine
        '
        Me.btnQurantine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQurantine.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnQurantine.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnQurantine.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnQurantine.ForeColor = System.Drawing.Color.White
        Me.btnQurantine.Location = New System.Drawing.Point(2, 238)
        Me.btnQurantine.Name = "btnQurantine"
        Me.btnQurantine.Size = New System.Drawing.Size(100, 25)
        Me.btnQurantine.TabIndex = 27
        Me.btnQurantine.Text = "مالکیت مشتری"
        Me.btnQurantine.UseVisualStyleBackColor = False
        '
        'btnR
        '
        Me.btnR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnR.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnR.ForeColor = System.Drawing.Color.White
        Me.btnR.Image = My.Resources.Resources.ZoomHS
        Me.btnR.Location = New System.Drawing.Point(578, 7)
        Me.btnR.Name = "btnR"
        Me.btnR.Size = New System.Drawing.Size(25, 25)
        Me.btnR.TabIndex = 20
        Me.btnR.UseVisualStyleBackColor = False
        Me.btnR.Visible = False
        '
        'rbP
        '
        Me.rbP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbP.AutoSize = True
        Me.rbP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.rbP.ForeColor = System.Drawing.Color.White
        Me.rbP.Location = New System.Drawing.Point(665, 11)
        Me.rbP.Name = "rbP"
        Me.rbP.Size = New System.Drawing.Size(46, 17)
        Me.rbP.TabIndex = 18
        Me.rbP.Text = "فرد "
        Me.rbP.UseVisualStyleBackColor = True
        '
        'rbC
        '
        Me.rbC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbC.AutoSize = True
        Me.rbC.Checked = True
        Me.rbC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.rbC.ForeColor = System.Drawing.Color.White
        Me.rbC.Location = New System.Drawing.Point(709, 11)
        Me.rbC.Name = "rbC"
        Me.rbC.Size = New System.Drawing.Size(60, 17)
        Me.rbC.TabIndex = 17
        Me.rbC.TabStop = True
        Me.rbC.Text = "شرکت"
        Me.rbC.UseVisualStyleBackColor = True
        '
        'g7
        '
        Me.g7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g7.Controls.Add(Me.tTel1)
        Me.g7.Controls.Add(Me.tTel2)
        Me.g7.Controls.Add(Me.tTel3)
        Me.g7.Controls.Add(Me.tTel4)
        Me.g7.Controls.Add(Me.tTel5)
        Me.g7.Controls.Add(Me.tTel6)
        Me.g7.Controls.Add(Me.tTel7)
        Me.g7.Controls.Add(Me.tTel8)
        Me.g7.Controls.Add(Me.tTel9)
        Me.g7.Controls.Add(Me.tTel10)
        Me.g7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.g7.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.g7.Location = New System.Drawing.Point(213, 8)
        Me.g7.Name = "g7"
        Me.g7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.g7.Size = New System.Drawing.Size(100, 229)
        Me.g7.TabIndex = 16
        Me.g7.TabStop = False
        Me.g7.Text = "شماره های تلفن"
        '
        'tTel1
        '
        Me.tTel1.BackColor = System.Drawing.SystemColors.Window
        Me.tTel1.Location = New System.Drawing.Point(5, 22)
        Me.tTel1.MaxLength = 20
        Me.tTel1.Name = "tTel1"
        Me.tTel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel1.Size = New System.Drawing.Size(90, 21)
        Me.tTel1.TabIndex = 0
        '
        'tTel2
        '
        Me.tTel2.BackColor = System.Drawing.SystemColors.Window
        Me.tTel2.Location = New System.Drawing.Point(5, 42)
        Me.tTel2.MaxLength = 20
        Me.tTel2.Name = "tTel2"
        Me.tTel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel2.Size = New System.Drawing.Size(90, 21)
        Me.tTel2.TabIndex = 1
        '
        'tTel3
        '
        Me.tTel3.BackColor = System.Drawing.SystemColors.Window
        Me.tTel3.Location = New System.Drawing.Point(5, 62)
        Me.tTel3.MaxLength = 20
        Me.tTel3.Name = "tTel3"
        Me.tTel3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel3.Size = New System.Drawing.Size(90, 21)
        Me.tTel3.TabIndex = 2
        '
        'tTel4
        '
        Me.tTel4.BackColor = System.Drawing.SystemColors.Window
        Me.tTel4.Location = New System.Drawing.Point(5, 82)
        Me.tTel4.MaxLength = 20
        Me.tTel4.Name = "tTel4"
        Me.tTel4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel4.Size = New System.Drawing.Size(90, 21)
        Me.tTel4.TabIndex = 3
        '
        'tTel5
        '
        Me.tTel5.BackColor = System.Drawing.SystemColors.Window
        Me.tTel5.Location = New System.Drawing.Point(5, 102)
        Me.tTel5.MaxLength = 20
        Me.tTel5.Name = "tTel5"
        Me.tTel5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel5.Size = New System.Drawing.Size(90, 21)
        Me.tTel5.TabIndex = 4
        '
        'tTel6
        '
        Me.tTel6.BackColor = System.Drawing.SystemColors.Window
        Me.tTel6.Location = New System.Drawing.Point(5, 122)
        Me.tTel6.MaxLength = 20
        Me.tTel6.Name = "tTel6"
        Me.tTel6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel6.Size = New System.Drawing.Size(90, 21)
        Me.tTel6.TabIndex = 5
        '
        'tTel7
        '
        Me.tTel7.BackColor = System.Drawing.SystemColors.Window
        Me.tTel7.Location = New System.Drawing.Point(5, 142)
        Me.tTel7.MaxLength = 20
        Me.tTel7.Name = "tTel7"
        Me.tTel7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel7.Size = New System.Drawing.Size(90, 21)
        Me.tTel7.TabIndex = 6
        '
        'tTel8
        '
        Me.tTel8.BackColor = System.Drawing.SystemColors.Window
        Me.tTel8.Location = New System.Drawing.Point(5, 162)
        Me.tTel8.MaxLength = 20
        Me.tTel8.Name = "tTel8"
        Me.tTel8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel8.Size = New System.Drawing.Size(90, 21)
        Me.tTel8.TabIndex = 7
        '
        'tTel9
        '
        Me.tTel9.BackColor = System.Drawing.SystemColors.Window
        Me.tTel9.Location = New System.Drawing.Point(5, 182)
        Me.tTel9.MaxLength = 20
        Me.tTel9.Name = "tTel9"
        Me.tTel9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel9.Size = New System.Drawing.Size(90, 21)
        Me.tTel9.TabIndex = 8
        '
        'tTel10
        '
        Me.tTel10.BackColor = System.Drawing.SystemColors.Window
        Me.tTel10.Location = New System.Drawing.Point(5, 202)
        Me.tTel10.MaxLength = 20
        Me.tTel10.Name = "tTel10"
        Me.tTel10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tTel10.Size = New System.Drawing.Size(90, 21)
        Me.tTel10.TabIndex = 9
        '
        'chkQ
        '
        Me.chkQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkQ.AutoSize = True
        Me.chkQ.Enabled = False
        Me.chkQ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkQ.ForeColor = System.Drawing.Color.White
        Me.chkQ.Location = New System.Drawing.Point(8, 265)
        Me.chkQ.Name = "chkQ"
        Me.chkQ.Size = New System.Drawing.Size(88, 17)
        Me.chkQ.TabIndex = 32
        Me.chkQ.Tag = "0"
        Me.chkQ.Text = "مالکیت دائم"
        Me.chkQ.UseVisualStyleBackColor = True
        '
        'cmbC
        '
        Me.cmbC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbC.BackColor = System.Drawing.Color.White
        Me.cmbC.DropDownHeight = 424
        Me.cmbC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbC.IntegralHeight = False
        Me.cmbC.Location = New System.Drawing.Point(352, 9)
        Me.cmbC.MaxLength = 50
        Me.cmbC.Name = "cmbC"
        Me.cmbC.Size = New System.Drawing.Size(226, 21)
        Me.cmbC.TabIndex = 19
        Me.cmbC.Visible = False
        '
        'cmbCity
        '
        Me.cmbCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCity.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCity.DropDownHeight = 424
        Me.cmbCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbCity.IntegralHeight = False
        Me.cmbCity.Location = New System.Drawing.Point(352, 123)
        Me.cmbCity.MaxLength = 50
        Me.cmbCity.Name = "cmbCity"
        Me.cmbCity.Size = New System.Drawing.Size(123, 21)
        Me.cmbCity.TabIndex = 12
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtNote.Location = New System.Drawing.Point(319, 190)
        Me.txtNote.MaxLength = 254
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(369, 41)
        Me.txtNote.TabIndex = 6
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(319, 147)
        Me.txtAddress.MaxLength = 254
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddress.Size = New System.Drawing.Size(369, 41)
        Me.txtAddress.TabIndex = 5
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPostalCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPostalCode.Location = New System.Drawing.Point(578, 123)
        Me.txtPostalCode.MaxLength = 50
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(110, 21)
        Me.txtPostalCode.TabIndex = 4
        '
        'txtE_Mail
        '
        Me.txtE_Mail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtE_Mail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtE_Mail.Location = New System.Drawing.Point(578, 77)
        Me.txtE_Mail.MaxLength = 50
        Me.txtE_Mail.Name = "txtE_Mail"
        Me.txtE_Mail.Size = New System.Drawing.Size(110, 21)
        Me.txtE_Mail.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtName.Location = New System.Drawing.Point(352, 31)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(336, 21)
        Me.txtName.TabIndex = 0
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(578, 237)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTime.Size = New System.Drawing.Size(110, 21)
        Me.lblTime.TabIndex = 1028
        Me.lblTime.Tag = "0"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMobile
        '
        Me.txtMobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMobile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtMobile.Location = New System.Drawing.Point(219, 261)
        Me.txtMobile.MaxLength = 20
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(90, 21)
        Me.txtMobile.TabIndex = 14
        '
        'cmbPJobTitleCd
        '
        Me.cmbPJobTitleCd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbPJobTitleCd.ItemHeight = 13
        Me.cmbPJobTitleCd.Location = New System.Drawing.Point(861, 319)
        Me.cmbPJobTitleCd.MaxLength = 30
        Me.cmbPJobTitleCd.Name = "cmbPJobTitleCd"
        Me.cmbPJobTitleCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbPJobTitleCd.Size = New System.Drawing.Size(21, 21)
        Me.cmbPJobTitleCd.TabIndex = 270
        Me.cmbPJobTitleCd.Visible = False
        '
        'txtWeb_Page
        '
        Me.txtWeb_Page.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeb_Page.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtWeb_Page.Location = New System.Drawing.Point(578, 100)
        Me.txtWeb_Page.MaxLength = 50
        Me.txtWeb_Page.Name = "txtWeb_Page"
        Me.txtWeb_Page.Size = New System.Drawing.Size(110, 21)
        Me.txtWeb_Page.TabIndex = 3
        '
        'myComboBox
        '
        Me.myComboBox.Items.AddRange(New Object() {"", "نود بعدي", "نود قبلي", "نود اول", "نود آخر"})
        Me.myComboBox.Location = New System.Drawing.Point(888, 320)
        Me.myComboBox.Name = "myComboBox"
        Me.myComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.myComboBox.Size = New System.Drawing.Size(19, 21)
        Me.myComboBox.TabIndex = 274
        Me.myComboBox.Visible = False
        '
        'cmbCityCd
        '
        Me.cmbCityCd.Location = New System.Drawing.Point(863, 344)
        Me.cmbCityCd.MaxLength = 30
        Me.cmbCityCd.Name = "cmbCityCd"
        Me.cmbCityCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbCityCd.Size = New System.Drawing.Size(44, 21)
        Me.cmbCityCd.TabIndex = 12
        Me.cmbCityCd.Visible = False
        '
        'cmbCJobGroupCd
        '
        Me.cmbCJobGroupCd.Location = New System.Drawing.Point(863, 365)
        Me.cmbCJobGroupCd.MaxLength = 80
        Me.cmbCJobGroupCd.Name = "cmbCJobGroupCd"
        Me.cmbCJobGroupCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbCJobGroupCd.Size = New System.Drawing.Size(44, 21)
        Me.cmbCJobGroupCd.TabIndex = 267
        Me.cmbCJobGroupCd.Visible = False
        '
        'btnCity
        '
        Me.btnCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCity.ForeColor = System.Drawing.Color.White
        Me.btnCity.Location = New System.Drawing.Point(319, 119)
        Me.btnCity.Name = "btnCity"
        Me.btnCity.Size = New System.Drawing.Size(27, 21)
        Me.btnCity.TabIndex = 13
        Me.btnCity.Text = "..."
        Me.btnCity.UseVisualStyleBackColor = False
        '
        'lblM
        '
        Me.lblM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblM.ForeColor = System.Drawing.Color.White
        Me.lblM.Location = New System.Drawing.Point(310, 263)
        Me.lblM.Name = "lblM"
        Me.lblM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblM.Size = New System.Drawing.Size(47, 17)
        Me.lblM.TabIndex = 268
        Me.lblM.Text = "موبایل"
        Me.lblM.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPersonnel
        '
        Me.lblPersonnel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPersonnel.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonnel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonnel.ForeColor = System.Drawing.Color.White
        Me.lblPersonnel.Location = New System.Drawing.Point(360, 261)
        Me.lblPersonnel.Name = "lblPersonnel"
        Me.lblPersonnel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPersonnel.Size = New System.Drawing.Size(328, 21)
        Me.lblPersonnel.TabIndex = 1026
        Me.lblPersonnel.Tag = "0"
        Me.lblPersonnel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCType
        '
        Me.cmbCType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbCType.Items.AddRange(New Object() {"خصوصي", "دولتي", "نيمه خصوصي", "ساير"})
        Me.cmbCType.Location = New System.Drawing.Point(578, 54)
        Me.cmbCType.MaxLength = 50
        Me.cmbCType.Name = "cmbCType"
        Me.cmbCType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbCType.Size = New System.Drawing.Size(110, 21)
        Me.cmbCType.TabIndex = 1
        '
        'lblQ
        '
        Me.lblQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ.BackColor = System.Drawing.Color.Transparent
        Me.lblQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQ.ForeColor = System.Drawing.Color.White
        Me.lblQ.Location = New System.Drawing.Point(360, 237)
        Me.lblQ.Name = "lblQ"
        Me.lblQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQ.Size = New System.Drawing.Size(218, 21)
        Me.lblQ.TabIndex = 1027
        Me.lblQ.Tag = "-1"
        Me.lblQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPFName
        '
        Me.txtPFName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPFName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPFName.Location = New System.Drawing.Point(578, 54)
        Me.txtPFName.MaxLength = 100
        Me.txtPFName.Name = "txtPFName"
        Me.txtPFName.Size = New System.Drawing.Size(110, 21)
        Me.txtPFName.TabIndex = 1
        Me.txtPFName.Visible = False
        '
        'cmbCustLevel
        '
        Me.cmbCustLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCustLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCustLevel.DropDownHeight = 424
        Me.cmbCustLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbCustLevel.IntegralHeight = False
        Me.cmbCustLevel.Location = New System.Drawing.Point(352, 77)
        Me.cmbCustLevel.MaxLength = 50
        Me.cmbCustLevel.Name = "cmbCustLevel"
        Me.cmbCustLevel.Size = New System.Drawing.Size(123, 21)
        Me.cmbCustLevel.TabIndex = 8
        '
        'cmbCJobGroup
        '
        Me.cmbCJobGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCJobGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCJobGroup.DropDownHeight = 424
        Me.cmbCJobGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbCJobGroup.IntegralHeight = False
        Me.cmbCJobGroup.Location = New System.Drawing.Point(352, 100)
        Me.cmbCJobGroup.MaxLength = 50
        Me.cmbCJobGroup.Name = "cmbCJobGroup"
        Me.cmbCJobGroup.Size = New System.Drawing.Size(123, 21)
        Me.cmbCJobGroup.TabIndex = 10
        '
        'btnCJobGroup
        '
        Me.btnCJobGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCJobGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCJobGroup.ForeColor = System.Drawing.Color.White
        Me.btnCJobGroup.Location = New System.Drawing.Point(319, 97)
        Me.btnCJobGroup.Name = "btnCJobGroup"
        Me.btnCJobGroup.Size = New System.Drawing.Size(27, 21)
        Me.btnCJobGroup.TabIndex = 11
        Me.btnCJobGroup.Text = "..."
        Me.btnCJobGroup.UseVisualStyleBackColor = False
        '
        'cmbPJobTitle
        '
        Me.cmbPJobTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPJobTitle.DropDownHeight = 424
        Me.cmbPJobTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbPJobTitle.IntegralHeight = False
        Me.cmbPJobTitle.Location = New System.Drawing.Point(352, 100)
        Me.cmbPJobTitle.MaxLength = 50
        Me.cmbPJobTitle.Name = "cmbPJobTitle"
        Me.cmbPJobTitle.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbPJobTitle.Size = New System.Drawing.Size(123, 21)
        Me.cmbPJobTitle.TabIndex = 10
        Me.cmbPJobTitle.Visible = False
        '
        'btnPJobTitle
        '
        Me.btnPJobTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPJobTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnPJobTitle.ForeColor = System.Drawing.Color.White
        Me.btnPJobTitle.Location = New System.Drawing.Point(319, 97)
        Me.btnPJobTitle.Name = "btnPJobTitle"
        Me.btnPJobTitle.Size = New System.Drawing.Size(27, 21)
        Me.btnPJobTitle.TabIndex = 11
        Me.btnPJobTitle.Text = "..."
        Me.btnPJobTitle.UseVisualStyleBackColor = False
        Me.btnPJobTitle.Visible = False
        '
        'lblCity
        '
        Me.lblCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.ForeColor = System.Drawing.Color.White
        Me.lblCity.Location = New System.Drawing.Point(481, 121)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCity.Size = New System.Drawing.Size(91, 17)
        Me.lblCity.TabIndex = 1029
        Me.lblCity.Text = "شهر" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        " & _
            "                                        "
        '
        'btnRepFinance
        '
        Me.btnRepFinance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRepFinance.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRepFinance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnRepFinance.ForeColor = System.Drawing.Color.White
        Me.btnRepFinance.Location = New System.Drawing.Point(2, 192)
        Me.btnRepFinance.Name = "btnRepFinance"
        Me.btnRepFinance.Size = New System.Drawing.Size(100, 25)
        Me.btnRepFinance.TabIndex = 1092
        Me.btnRepFinance.Tag = ""
        Me.btnRepFinance.Text = "گزارش مالی"
        Me.btnRepFinance.UseVisualStyleBackColor = False
        '
        'btnFinance
        '
        Me.btnFinance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinance.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnFinance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnFinance.ForeColor = System.Drawing.Color.White
        Me.btnFinance.Location = New System.Drawing.Point(2, 169)
        Me.btnFinance.Name = "btnFinance"
        Me.btnFinance.Size = New System.Drawing.Size(100, 25)
        Me.btnFinance.TabIndex = 1091
        Me.btnFinance.Tag = ""
        Me.btnFinance.Text = "سند مالی"
        Me.btnFinance.UseVisualStyleBackColor = False
        '
        'btnFinanceDetail
        '
        Me.btnFinanceDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinanceDetail.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnFinanceDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnFinanceDetail.ForeColor = System.Drawing.Color.White
        Me.btnFinanceDetail.Location = New System.Drawing.Point(2, 215)
        Me.btnFinanceDetail.Name = "btnFinanceDetail"
        Me.btnFinanceDetail.Size = New System.Drawing.Size(100, 25)
        Me.btnFinanceDetail.TabIndex = 1203
        Me.btnFinanceDetail.Tag = ""
        Me.btnFinanceDetail.Text = "جزئیات حساب"
        Me.btnFinanceDetail.UseVisualStyleBackColor = False
        '
        'btnCallInfo
        '
        Me.btnCallInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCallInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCallInfo.Enabled = False
        Me.btnCallInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnCallInfo.ForeColor = System.Drawing.Color.White
        Me.btnCallInfo.Location = New System.Drawing.Point(2, 146)
        Me.btnCallInfo.Name = "btnCallInfo"
        Me.btnCallInfo.Size = New System.Drawing.Size(100, 25)
        Me.btnCallInfo.TabIndex = 28
        Me.btnCallInfo.Tag = ""
        Me.btnCallInfo.Text = "مکالمات"
        Me.btnCallInfo.UseVisualStyleBackColor = False
        '
        'lblCustLevel
        '
        Me.lblCustLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustLevel.ForeColor = System.Drawing.Color.White
        Me.lblCustLevel.Location = New System.Drawing.Point(481, 77)
        Me.lblCustLevel.Name = "lblCustLevel"
        Me.lblCustLevel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblCustLevel.Size = New System.Drawing.Size(91, 17)
        Me.lblCustLevel.TabIndex = 1089
        Me.lblCustLevel.Text = "سطح مشتری"
        Me.lblCustLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCustNo
        '
        Me.lblCustNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblCustNo.ForeColor = System.Drawing.Color.White
        Me.lblCustNo.Location = New System.Drawing.Point(481, 55)
        Me.lblCustNo.Name = "lblCustNo"
        Me.lblCustNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblCustNo.Size = New System.Drawing.Size(91, 17)
        Me.lblCustNo.TabIndex = 1087
        Me.lblCustNo.Text = "شماره مشتری"
        Me.lblCustNo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCType
        '
        Me.lblCType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblCType.ForeColor = System.Drawing.Color.White
        Me.lblCType.Location = New System.Drawing.Point(694, 54)
        Me.lblCType.Name = "lblCType"
        Me.lblCType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCType.Size = New System.Drawing.Size(75, 19)
        Me.lblCType.TabIndex = 25
        Me.lblCType.Text = "نوع شرکت"
        Me.lblCType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpWait
        '
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(3, 5)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(10, 281)
        Me.grpWait.TabIndex = 1024
        Me.grpWait.TabStop = False
        Me.grpWait.Text = " "
        Me.grpWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWait.Location = New System.Drawing.Point(1, 130)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(4, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Location = New System.Drawing.Point(1, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(4, 119)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'cmbTBase
        '
        Me.cmbTBase.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTBase.Items.AddRange(New Object() {"شرکت ها", "گروه شغلی شرکت ها", "نوع شرکت ها", "شهر شرکت ها", "ایجاد ها و مالکیت مشتری ها", "نتیجه جستجو", "افراد بدون شرکت"})
        Me.cmbTBase.Location = New System.Drawing.Point(56, 5)
        Me.cmbTBase.MaxLength = 50
        Me.cmbTBase.Name = "cmbTBase"
        Me.cmbTBase.Size = New System.Drawing.Size(137, 21)
        Me.cmbTBase.TabIndex = 30
        Me.cmbTBase.Tag = "0"
        '
        'tv
        '
        Me.tv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tv.ImageIndex = 2
        Me.tv.ImageList = Me.img1
        Me.tv.Location = New System.Drawing.Point(3, 32)
        Me.tv.Name = "tv"
        Me.tv.SelectedImageIndex = 2
        Me.tv.Size = New System.Drawing.Size(247, 262)
        Me.tv.TabIndex = 1080
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(199, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 295
        Me.Label1.Text = "نمایش"
        '
        'btnExort
        '
        Me.btnExort.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExort.ForeColor = System.Drawing.Color.White
        Me.btnExort.Location = New System.Drawing.Point(42, 63)
        Me.btnExort.Name = "btnExort"
        Me.btnExort.Size = New System.Drawing.Size(78, 23)
        Me.btnExort.TabIndex = 1
        Me.btnExort.Text = "&Export"
        Me.btnExort.UseVisualStyleBackColor = False
        Me.btnExort.Visible = False
        '
        'lblRecNo
        '
        Me.lblRecNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecNo.BackColor = System.Drawing.Color.DimGray
        Me.lblRecNo.ForeColor = System.Drawing.Color.White
        Me.lblRecNo.Location = New System.Drawing.Point(7, 109)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblRecNo.Size = New System.Drawing.Size(29, 15)
        Me.lblRecNo.TabIndex = 258
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnImport.ForeColor = System.Drawing.Color.White
        Me.btnImport.Location = New System.Drawing.Point(42, 35)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(78, 23)
        Me.btnImport.TabIndex = 297
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        Me.btnImport.Visible = False
        '
        'lblId
        '
        Me.lblId.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblId.Location = New System.Drawing.Point(59, 17)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(30, 13)
        Me.lblId.TabIndex = 268
        Me.lblId.Visible = False
        '
        'lblCId
        '
        Me.lblCId.BackColor = System.Drawing.SystemColors.GrayText
        Me.lblCId.Location = New System.Drawing.Point(6, 131)
        Me.lblCId.Name = "lblCId"
        Me.lblCId.Size = New System.Drawing.Size(31, 14)
        Me.lblCId.TabIndex = 271
        Me.lblCId.Visible = False
        '
        'cmbUserCd
        '
        Me.cmbUserCd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUserCd.FormattingEnabled = True
        Me.cmbUserCd.Location = New System.Drawing.Point(7, 35)
        Me.cmbUserCd.Name = "cmbUserCd"
        Me.cmbUserCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUserCd.Size = New System.Drawing.Size(29, 21)
        Me.cmbUserCd.TabIndex = 1023
        Me.cmbUserCd.Visible = False
        '
        'cmbUser
        '
        Me.cmbUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUser.Enabled = False
        Me.cmbUser.FormattingEnabled = True
        Me.cmbUser.Location = New System.Drawing.Point(7, 60)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbUser.Size = New System.Drawing.Size(32, 21)
        Me.cmbUser.TabIndex = 1022
        Me.cmbUser.Visible = False
        '
        'cmbCCd
        '
        Me.cmbCCd.BackColor = System.Drawing.SystemColors.HighlightText
        Me.cmbCCd.Location = New System.Drawing.Point(120, 20)
        Me.cmbCCd.MaxLength = 50
        Me.cmbCCd.Name = "cmbCCd"
        Me.cmbCCd.Size = New System.Drawing.Size(95, 21)
        Me.cmbCCd.TabIndex = 272
        Me.cmbCCd.Visible = False
        '
        'dgNo
        '
        Me.dgNo.AllowUserToAddRows = False
        Me.dgNo.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgNo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgNo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgNo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgNo.ColumnHeadersHeight = 21
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgNo.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgNo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgNo.Location = New System.Drawing.Point(3, 300)
        Me.dgNo.MultiSelect = False
        Me.dgNo.Name = "dgNo"
        Me.dgNo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgNo.Size = New System.Drawing.Size(1030, 114)
        Me.dgNo.TabIndex = 1083
        '
        'bwOffLineCallInfo
        '
        '
        'btnListen
        '
        Me.btnListen.BackColor = System.Drawing.SystemColors.Info
        Me.btnListen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnListen.Image = CType(resources.GetObject("btnListen.Image"), System.Drawing.Image)
        Me.btnListen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnListen.Location = New System.Drawing.Point(14, 383)
        Me.btnListen.Name = "btnListen"
        Me.btnListen.Size = New System.Drawing.Size(88, 23)
        Me.btnListen.TabIndex = 27
        Me.btnListen.Text = "فایل ضمیمه"
        Me.btnListen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListen.UseVisualStyleBackColor = False
        Me.btnListen.Visible = False
        '
        'dgWork
        '
        Me.dgWork.AllowUserToAddRows = False
        Me.dgWork.AllowUserToDeleteRows = False
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.Navy
        Me.dgWork.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.dgWork.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgWork.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgWork.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgWork.ColumnHeadersHeight = 21
        Me.dgWork.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.txtId, Me.txtRow, Me.txtDay, Me.txtDate, Me.txtTime, Me.txtPId, Me.txtP, Me.txtDes, Me.txtCPName, Me.txtAlarmDate, Me.txtAlarmTime, Me.txtiUserId, Me.txtiPId, Me.colSerial, Me.colProduct, Me.txtbSee, Me.txtFilePath, Me.CallId, Me.Cartabl, Me.CartablId})
        Me.dgWork.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgWork.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgWork.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgWork.Location = New System.Drawing.Point(3, 420)
        Me.dgWork.MultiSelect = False
        Me.dgWork.Name = "dgWork"
        Me.dgWork.RowHeadersWidth = 5
        Me.dgWork.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgWork.Size = New System.Drawing.Size(1030, 174)
        Me.dgWork.TabIndex = 1088
        '
        'colImage
        '
        Me.colImage.HeaderText = ""
        Me.colImage.Name = "colImage"
        Me.colImage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colImage.Width = 30
        '
        'txtId
        '
        Me.txtId.HeaderText = "شماره"
        Me.txtId.Name = "txtId"
        Me.txtId.Visible = False
        Me.txtId.Width = 5
        '
        'txtRow
        '
        Me.txtRow.HeaderText = "ردیف"
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ReadOnly = True
        Me.txtRow.Visible = False
        Me.txtRow.Width = 5
        '
        'txtDay
        '
        Me.txtDay.HeaderText = "روز"
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Width = 60
        '
        'txtDate
        '
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDate.DefaultCellStyle = DataGridViewCellStyle17
        Me.txtDate.HeaderText = "تاریخ"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtDate.Width = 78
        '
        'txtTime
        '
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTime.DefaultCellStyle = DataGridViewCellStyle18
        Me.txtTime.HeaderText = "زمان"
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Width = 55
        '
        'txtPId
        '
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPId.DefaultCellStyle = DataGridViewCellStyle19
        Me.txtPId.HeaderText = " از "
        Me.txtPId.Name = "txtPId"
        Me.txtPId.ReadOnly = True
        Me.txtPId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtPId.Width = 80
        '
        'txtP
        '
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtP.DefaultCellStyle = DataGridViewCellStyle20
        Me.txtP.HeaderText = "به"
        Me.txtP.Name = "txtP"
        Me.txtP.ReadOnly = True
        Me.txtP.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtP.Width = 70
        '
        'txtDes
        '
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDes.DefaultCellStyle = DataGridViewCellStyle21
        Me.txtDes.FillWeight = 300.0!
        Me.txtDes.HeaderText = "شرح"
        Me.txtDes.Name = "txtDes"
        Me.txtDes.ReadOnly = True
        Me.txtDes.Width = 250
        '
        'txtCPName
        '
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtCPName.DefaultCellStyle = DataGridViewCellStyle22
        Me.txtCPName.HeaderText = "نام شرکت "
        Me.txtCPName.Name = "txtCPName"
        Me.txtCPName.ReadOnly = True
        Me.txtCPName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'txtAlarmDate
        '
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmDate.DefaultCellStyle = DataGridViewCellStyle23
        Me.txtAlarmDate.HeaderText = "ت/یادآوری"
        Me.txtAlarmDate.Name = "txtAlarmDate"
        Me.txtAlarmDate.ReadOnly = True
        Me.txtAlarmDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtAlarmDate.Width = 78
        '
        'txtAlarmTime
        '
        Me.txtAlarmTime.HeaderText = "ز/یادآوری"
        Me.txtAlarmTime.Name = "txtAlarmTime"
        Me.txtAlarmTime.Width = 78
        '
        'txtiUserId
        '
        Me.txtiUserId.HeaderText = "txtiUserId"
        Me.txtiUserId.Name = "txtiUserId"
        Me.txtiUserId.Visible = False
        Me.txtiUserId.Width = 50
        '
        'txtiPId
        '
        Me.txtiPId.HeaderText = "txtiPId"
        Me.txtiPId.Name = "txtiPId"
        Me.txtiPId.Visible = False
        Me.txtiPId.Width = 50
        '
        'colSerial
        '
        Me.colSerial.HeaderText = "سریال"
        Me.colSerial.Name = "colSerial"
        '
        'colProduct
        '
        Me.colProduct.HeaderText = "محصول"
        Me.colProduct.Name = "colProduct"
        '
        'txtbSee
        '
        Me.txtbSee.HeaderText = "دیده"
        Me.txtbSee.Name = "txtbSee"
        Me.txtbSee.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtbSee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.txtbSee.Width = 30
        '
        'txtFilePath
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.txtFilePath.DefaultCellStyle = DataGridViewCellStyle24
        Me.txtFilePath.HeaderText = "فایل ضمیمه"
        Me.txtFilePath.Name = "txtFilePath"
        '
        'CallId
        '
        Me.CallId.HeaderText = "CallId"
        Me.CallId.Name = "CallId"
        Me.CallId.Visible = False
        '
        'Cartabl
        '
        Me.Cartabl.HeaderText = "کارتابل"
        Me.Cartabl.Name = "Cartabl"
        '
        'CartablId
        '
        Me.CartablId.HeaderText = "کد کارتابل"
        Me.CartablId.Name = "CartablId"
        Me.CartablId.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemCopy})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 26)
        '
        'ToolStripMenuItemCopy
        '
        Me.ToolStripMenuItemCopy.Name = "ToolStripMenuItemCopy"
        Me.ToolStripMenuItemCopy.Size = New System.Drawing.Size(102, 22)
        Me.ToolStripMenuItemCopy.Text = "Copy"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "BEICON~1.ICO")
        Me.ImageList1.Images.SetKeyName(1, "BEMESS~1.ICO")
        Me.ImageList1.Images.SetKeyName(2, "BEMAIL~2.ICO")
        Me.ImageList1.Images.SetKeyName(3, "Shell32 147.ico")
        Me.ImageList1.Images.SetKeyName(4, "EMAILI~1.ICO")
        Me.ImageList1.Images.SetKeyName(5, "Audiodev 005.ico")
        Me.ImageList1.Images.SetKeyName(6, "CKIT.ICO")
        '
        'bwRefresh
        '
        '
        'grpWorkWait
        '
        Me.grpWorkWait.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWorkWait.BackColor = System.Drawing.Color.White
        Me.grpWorkWait.Controls.Add(Me.PictureBox3)
        Me.grpWorkWait.Controls.Add(Me.Label4)
        Me.grpWorkWait.Location = New System.Drawing.Point(-6, 243)
        Me.grpWorkWait.Name = "grpWorkWait"
        Me.grpWorkWait.Size = New System.Drawing.Size(35, 349)
        Me.grpWorkWait.TabIndex = 1089
        Me.grpWorkWait.TabStop = False
        Me.grpWorkWait.Text = " "
        Me.grpWorkWait.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Location = New System.Drawing.Point(2, 17)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(33, 119)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(0, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 23)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpColor
        '
        Me.grpColor.BackColor = System.Drawing.Color.White
        Me.grpColor.Controls.Add(Me.lblRecNo)
        Me.grpColor.Controls.Add(Me.lblATemp)
        Me.grpColor.Controls.Add(Me.lblCId)
        Me.grpColor.Controls.Add(Me.lblId)
        Me.grpColor.Controls.Add(Me.btnCloseTree)
        Me.grpColor.Controls.Add(Me.cmbState)
        Me.grpColor.Controls.Add(Me.cmbCCd)
        Me.grpColor.Controls.Add(Me.btnExpandTree)
        Me.grpColor.Controls.Add(Me.cmbUserCd)
        Me.grpColor.Controls.Add(Me.cmbUser)
        Me.grpColor.Controls.Add(Me.cmbCustLevelCd)
        Me.grpColor.Controls.Add(Me.btnImport)
        Me.grpColor.Controls.Add(Me.btnExort)
        Me.grpColor.Location = New System.Drawing.Point(8, 302)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(242, 72)
        Me.grpColor.TabIndex = 1086
        Me.grpColor.TabStop = False
        Me.grpColor.Visible = False
        '
        'lblATemp
        '
        Me.lblATemp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblATemp.BackColor = System.Drawing.Color.White
        Me.lblATemp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblATemp.ForeColor = System.Drawing.Color.Black
        Me.lblATemp.Location = New System.Drawing.Point(126, 47)
        Me.lblATemp.Name = "lblATemp"
        Me.lblATemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblATemp.Size = New System.Drawing.Size(43, 22)
        Me.lblATemp.TabIndex = 1180
        Me.lblATemp.Visible = False
        '
        'cmbState
        '
        Me.cmbState.FormattingEnabled = True
        Me.cmbState.Items.AddRange(New Object() {"مشاهده شد", "در دست اقدام", "انجام شد", "لغو گردید"})
        Me.cmbState.Location = New System.Drawing.Point(9, 83)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbState.Size = New System.Drawing.Size(30, 21)
        Me.cmbState.TabIndex = 1117
        Me.cmbState.Tag = "-1"
        Me.cmbState.Visible = False
        '
        'cmbCustLevelCd
        '
        Me.cmbCustLevelCd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCustLevelCd.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCustLevelCd.DropDownHeight = 424
        Me.cmbCustLevelCd.IntegralHeight = False
        Me.cmbCustLevelCd.Location = New System.Drawing.Point(7, 13)
        Me.cmbCustLevelCd.MaxLength = 50
        Me.cmbCustLevelCd.Name = "cmbCustLevelCd"
        Me.cmbCustLevelCd.Size = New System.Drawing.Size(29, 21)
        Me.cmbCustLevelCd.TabIndex = 1118
        '
        'dlgOpen
        '
        Me.dlgOpen.FileName = "dlgOpen"
        '
        'frmCompanyPerson
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1035, 596)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.btnRoot)
        Me.Controls.Add(Me.cmbTBase)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grpWorkWait)
        Me.Controls.Add(Me.grpColor)
        Me.Controls.Add(Me.gCP)
        Me.Controls.Add(Me.btnListen)
        Me.Controls.Add(Me.dgWork)
        Me.Controls.Add(Me.dgNo)
        Me.Controls.Add(Me.tv)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmCompanyPerson"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " شرکت ها و افراد"
        Me.gCP.ResumeLayout(False)
        Me.gCP.PerformLayout()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.grpEmploy.ResumeLayout(False)
        CType(Me.nEmployId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.g7.ResumeLayout(False)
        Me.g7.PerformLayout()
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.grpWorkWait.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpColor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
