Partial Class frmCartabl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCartabl))
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grpWait = New System.Windows.Forms.GroupBox
        Me.lblWait = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblATemp = New System.Windows.Forms.Label
        Me.lblA = New System.Windows.Forms.Label
        Me.txtDTMF = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnListenVoice = New System.Windows.Forms.Button
        Me.btnCartablVoice = New System.Windows.Forms.Button
        Me.lblCartablName = New System.Windows.Forms.Label
        Me.lblDes = New System.Windows.Forms.RichTextBox
        Me.lblRecNo = New System.Windows.Forms.Label
        Me.grpColor = New System.Windows.Forms.GroupBox
        Me.rbWhite = New System.Windows.Forms.RadioButton
        Me.rbBlue3 = New System.Windows.Forms.RadioButton
        Me.rbGreen3 = New System.Windows.Forms.RadioButton
        Me.rbGreen2 = New System.Windows.Forms.RadioButton
        Me.rbBlue2 = New System.Windows.Forms.RadioButton
        Me.rbGreen1 = New System.Windows.Forms.RadioButton
        Me.rbBlue1 = New System.Windows.Forms.RadioButton
        Me.dgWork = New System.Windows.Forms.DataGridView
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnColor = New System.Windows.Forms.Button
        Me.btnListen = New System.Windows.Forms.Button
        Me.dg = New System.Windows.Forms.DataGridView
        Me.FilePath1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tvCartabl = New System.Windows.Forms.TreeView
        Me.btnUpdateDes = New System.Windows.Forms.Button
        Me.grpButton = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnAutoCreateCartabl = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnExpand = New System.Windows.Forms.Button
        Me.grpSearch = New System.Windows.Forms.GroupBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.chkComplate = New System.Windows.Forms.CheckBox
        Me.chkMatchCase = New System.Windows.Forms.CheckBox
        Me.myComboBox = New System.Windows.Forms.ComboBox
        Me.cmbAtachCd = New System.Windows.Forms.ComboBox
        Me.btnClearColor = New System.Windows.Forms.Button
        Me.btnClearPath = New System.Windows.Forms.Button
        Me.cmbAtach = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblColor = New System.Windows.Forms.Label
        Me.lblId = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblPath = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnRoot = New System.Windows.Forms.Button
        Me.btnAtachFile = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkWeb = New System.Windows.Forms.CheckBox
        Me.mskIP = New System.Windows.Forms.MaskedTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpSearchHalf = New System.Windows.Forms.GroupBox
        Me.dgSearch = New System.Windows.Forms.DataGridView
        Me.iCartablId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chCartablName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnRe2 = New System.Windows.Forms.Button
        Me.btnRefreshAtach = New System.Windows.Forms.Button
        Me.grpAutoCartabl = New System.Windows.Forms.GroupBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.cmbInfo = New System.Windows.Forms.ComboBox
        Me.dg5 = New System.Windows.Forms.DataGridView
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.btnReturn = New System.Windows.Forms.Button
        Me.btnAuto = New System.Windows.Forms.Button
        Me.cmbPName = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCartablId = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpHelp = New System.Windows.Forms.GroupBox
        Me.lblHelp = New System.Windows.Forms.Label
        Me.btnHelpClose = New System.Windows.Forms.Button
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
        Me.ColSerial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColProduct = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtbSee = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.txtFilePath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CallId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cartabl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CartablId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpColor.SuspendLayout()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpButton.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearch.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.grpSearchHalf.SuspendLayout()
        CType(Me.dgSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAutoCartabl.SuspendLayout()
        CType(Me.dg5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpWait
        '
        Me.grpWait.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(-2, -5)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(6, 592)
        Me.grpWait.TabIndex = 1169
        Me.grpWait.TabStop = False
        Me.grpWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWait.Location = New System.Drawing.Point(5, 215)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(1, 23)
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
        Me.PictureBox1.Location = New System.Drawing.Point(3, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(0, 162)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'lblName
        '
        Me.lblName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.ForeColor = System.Drawing.Color.White
        Me.lblName.Location = New System.Drawing.Point(6, 255)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblName.Size = New System.Drawing.Size(336, 16)
        Me.lblName.TabIndex = 1180
        '
        'lblATemp
        '
        Me.lblATemp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblATemp.BackColor = System.Drawing.Color.White
        Me.lblATemp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblATemp.ForeColor = System.Drawing.Color.Black
        Me.lblATemp.Location = New System.Drawing.Point(437, 422)
        Me.lblATemp.Name = "lblATemp"
        Me.lblATemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblATemp.Size = New System.Drawing.Size(63, 22)
        Me.lblATemp.TabIndex = 1179
        Me.lblATemp.Visible = False
        '
        'lblA
        '
        Me.lblA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblA.BackColor = System.Drawing.Color.White
        Me.lblA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA.ForeColor = System.Drawing.Color.Black
        Me.lblA.Location = New System.Drawing.Point(185, 10)
        Me.lblA.Name = "lblA"
        Me.lblA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblA.Size = New System.Drawing.Size(161, 21)
        Me.lblA.TabIndex = 1178
        Me.lblA.Tag = "0"
        '
        'txtDTMF
        '
        Me.txtDTMF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDTMF.Location = New System.Drawing.Point(525, 10)
        Me.txtDTMF.MaxLength = 50
        Me.txtDTMF.Name = "txtDTMF"
        Me.txtDTMF.Size = New System.Drawing.Size(97, 21)
        Me.txtDTMF.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(622, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 1175
        Me.Label2.Text = "DTMF :"
        '
        'btnListenVoice
        '
        Me.btnListenVoice.BackColor = System.Drawing.Color.Transparent
        Me.btnListenVoice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnListenVoice.ForeColor = System.Drawing.Color.White
        Me.btnListenVoice.Image = CType(resources.GetObject("btnListenVoice.Image"), System.Drawing.Image)
        Me.btnListenVoice.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnListenVoice.Location = New System.Drawing.Point(160, 10)
        Me.btnListenVoice.Name = "btnListenVoice"
        Me.btnListenVoice.Size = New System.Drawing.Size(25, 21)
        Me.btnListenVoice.TabIndex = 3
        Me.btnListenVoice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListenVoice.UseVisualStyleBackColor = False
        '
        'btnCartablVoice
        '
        Me.btnCartablVoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCartablVoice.ForeColor = System.Drawing.Color.White
        Me.btnCartablVoice.Location = New System.Drawing.Point(349, 10)
        Me.btnCartablVoice.Name = "btnCartablVoice"
        Me.btnCartablVoice.Size = New System.Drawing.Size(68, 21)
        Me.btnCartablVoice.TabIndex = 2
        Me.btnCartablVoice.Text = "Atach file"
        Me.btnCartablVoice.UseVisualStyleBackColor = True
        '
        'lblCartablName
        '
        Me.lblCartablName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCartablName.ForeColor = System.Drawing.Color.White
        Me.lblCartablName.Location = New System.Drawing.Point(807, 375)
        Me.lblCartablName.Name = "lblCartablName"
        Me.lblCartablName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblCartablName.Size = New System.Drawing.Size(196, 13)
        Me.lblCartablName.TabIndex = 1172
        Me.lblCartablName.Text = "تعاملات کارتابل"
        '
        'lblDes
        '
        Me.lblDes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDes.BackColor = System.Drawing.SystemColors.Info
        Me.lblDes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDes.ForeColor = System.Drawing.Color.Black
        Me.lblDes.Location = New System.Drawing.Point(-1, 526)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(948, 59)
        Me.lblDes.TabIndex = 1171
        Me.lblDes.Text = ""
        '
        'lblRecNo
        '
        Me.lblRecNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecNo.ForeColor = System.Drawing.Color.White
        Me.lblRecNo.Location = New System.Drawing.Point(660, 375)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblRecNo.Size = New System.Drawing.Size(151, 16)
        Me.lblRecNo.TabIndex = 1170
        Me.lblRecNo.Text = " تعداد رکورد ها"
        '
        'grpColor
        '
        Me.grpColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpColor.Controls.Add(Me.rbWhite)
        Me.grpColor.Controls.Add(Me.rbBlue3)
        Me.grpColor.Controls.Add(Me.rbGreen3)
        Me.grpColor.Controls.Add(Me.rbGreen2)
        Me.grpColor.Controls.Add(Me.rbBlue2)
        Me.grpColor.Controls.Add(Me.rbGreen1)
        Me.grpColor.Controls.Add(Me.rbBlue1)
        Me.grpColor.ForeColor = System.Drawing.Color.White
        Me.grpColor.Location = New System.Drawing.Point(800, 397)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(149, 100)
        Me.grpColor.TabIndex = 1168
        Me.grpColor.TabStop = False
        Me.grpColor.Visible = False
        '
        'rbWhite
        '
        Me.rbWhite.BackColor = System.Drawing.Color.White
        Me.rbWhite.Checked = True
        Me.rbWhite.ForeColor = System.Drawing.Color.Black
        Me.rbWhite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbWhite.ImageIndex = 0
        Me.rbWhite.Location = New System.Drawing.Point(6, 8)
        Me.rbWhite.Name = "rbWhite"
        Me.rbWhite.Size = New System.Drawing.Size(137, 20)
        Me.rbWhite.TabIndex = 1073
        Me.rbWhite.TabStop = True
        Me.rbWhite.Text = "کار روزانه"
        Me.rbWhite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbWhite.UseVisualStyleBackColor = False
        '
        'rbBlue3
        '
        Me.rbBlue3.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.rbBlue3.ForeColor = System.Drawing.Color.Black
        Me.rbBlue3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbBlue3.ImageKey = "BEMESS~1.ICO"
        Me.rbBlue3.Location = New System.Drawing.Point(6, 125)
        Me.rbBlue3.Name = "rbBlue3"
        Me.rbBlue3.Size = New System.Drawing.Size(137, 20)
        Me.rbBlue3.TabIndex = 1109
        Me.rbBlue3.Text = " پیگیری درخواست ما"
        Me.rbBlue3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbBlue3.UseVisualStyleBackColor = False
        '
        'rbGreen3
        '
        Me.rbGreen3.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rbGreen3.ForeColor = System.Drawing.Color.Black
        Me.rbGreen3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbGreen3.ImageKey = "EMAILI~1.ICO"
        Me.rbGreen3.Location = New System.Drawing.Point(6, 65)
        Me.rbGreen3.Name = "rbGreen3"
        Me.rbGreen3.Size = New System.Drawing.Size(137, 20)
        Me.rbGreen3.TabIndex = 1108
        Me.rbGreen3.Text = "پیگیری درخواست"
        Me.rbGreen3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbGreen3.UseVisualStyleBackColor = False
        '
        'rbGreen2
        '
        Me.rbGreen2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rbGreen2.ForeColor = System.Drawing.Color.Black
        Me.rbGreen2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbGreen2.ImageKey = "Shell32 147.ico"
        Me.rbGreen2.Location = New System.Drawing.Point(6, 46)
        Me.rbGreen2.Name = "rbGreen2"
        Me.rbGreen2.Size = New System.Drawing.Size(137, 20)
        Me.rbGreen2.TabIndex = 1072
        Me.rbGreen2.Text = "پاسخ درخواست"
        Me.rbGreen2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbGreen2.UseVisualStyleBackColor = False
        '
        'rbBlue2
        '
        Me.rbBlue2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbBlue2.ForeColor = System.Drawing.Color.Black
        Me.rbBlue2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbBlue2.ImageKey = "BEMAIL~2.ICO"
        Me.rbBlue2.Location = New System.Drawing.Point(6, 106)
        Me.rbBlue2.Name = "rbBlue2"
        Me.rbBlue2.Size = New System.Drawing.Size(137, 20)
        Me.rbBlue2.TabIndex = 1071
        Me.rbBlue2.Text = "پاسخ به درخواست ما"
        Me.rbBlue2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbBlue2.UseVisualStyleBackColor = False
        '
        'rbGreen1
        '
        Me.rbGreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rbGreen1.ForeColor = System.Drawing.Color.Black
        Me.rbGreen1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbGreen1.ImageKey = "EMAILI~1.ICO"
        Me.rbGreen1.Location = New System.Drawing.Point(6, 26)
        Me.rbGreen1.Name = "rbGreen1"
        Me.rbGreen1.Size = New System.Drawing.Size(137, 20)
        Me.rbGreen1.TabIndex = 1070
        Me.rbGreen1.Text = "درخواست از ما"
        Me.rbGreen1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbGreen1.UseVisualStyleBackColor = False
        '
        'rbBlue1
        '
        Me.rbBlue1.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.rbBlue1.ForeColor = System.Drawing.Color.Black
        Me.rbBlue1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbBlue1.ImageKey = "BEMESS~1.ICO"
        Me.rbBlue1.Location = New System.Drawing.Point(6, 86)
        Me.rbBlue1.Name = "rbBlue1"
        Me.rbBlue1.Size = New System.Drawing.Size(137, 20)
        Me.rbBlue1.TabIndex = 1069
        Me.rbBlue1.Text = "درخواست ما"
        Me.rbBlue1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbBlue1.UseVisualStyleBackColor = False
        '
        'dgWork
        '
        Me.dgWork.AllowUserToAddRows = False
        Me.dgWork.AllowUserToDeleteRows = False
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.dgWork.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle34
        Me.dgWork.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgWork.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgWork.ColumnHeadersHeight = 21
        Me.dgWork.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.txtId, Me.txtRow, Me.txtDay, Me.txtDate, Me.txtTime, Me.txtPId, Me.txtP, Me.txtDes, Me.txtCPName, Me.txtAlarmDate, Me.txtAlarmTime, Me.txtiUserId, Me.txtiPId, Me.ColSerial, Me.ColProduct, Me.txtbSee, Me.txtFilePath, Me.CallId, Me.Cartabl, Me.CartablId})
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgWork.DefaultCellStyle = DataGridViewCellStyle35
        Me.dgWork.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgWork.Location = New System.Drawing.Point(1, 404)
        Me.dgWork.MultiSelect = False
        Me.dgWork.Name = "dgWork"
        Me.dgWork.RowHeadersWidth = 5
        Me.dgWork.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgWork.Size = New System.Drawing.Size(1005, 122)
        Me.dgWork.TabIndex = 5
        '
        'btnRefresh
        '
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(6, 177)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(121, 24)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "F4                &Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(6, 203)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(121, 24)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = " خروج                  Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnColor
        '
        Me.btnColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColor.ForeColor = System.Drawing.Color.White
        Me.btnColor.Location = New System.Drawing.Point(485, 10)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(36, 21)
        Me.btnColor.TabIndex = 1
        Me.btnColor.Text = "رنگ"
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'btnListen
        '
        Me.btnListen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnListen.BackColor = System.Drawing.SystemColors.Info
        Me.btnListen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnListen.Image = CType(resources.GetObject("btnListen.Image"), System.Drawing.Image)
        Me.btnListen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnListen.Location = New System.Drawing.Point(-6, 405)
        Me.btnListen.Name = "btnListen"
        Me.btnListen.Size = New System.Drawing.Size(89, 21)
        Me.btnListen.TabIndex = 4
        Me.btnListen.Text = "فایل ضمیمه"
        Me.btnListen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListen.UseVisualStyleBackColor = False
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FilePath1, Me.colName})
        Me.dg.Location = New System.Drawing.Point(333, 81)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.ReadOnly = True
        Me.dg.RowHeadersVisible = False
        Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(325, 324)
        Me.dg.TabIndex = 1161
        '
        'FilePath1
        '
        Me.FilePath1.HeaderText = "FilePath1"
        Me.FilePath1.Name = "FilePath1"
        Me.FilePath1.ReadOnly = True
        Me.FilePath1.Visible = False
        '
        'colName
        '
        Me.colName.HeaderText = "نام فایل"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 300
        '
        'tvCartabl
        '
        Me.tvCartabl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvCartabl.BackColor = System.Drawing.Color.White
        Me.tvCartabl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.tvCartabl.HideSelection = False
        Me.tvCartabl.LabelEdit = True
        Me.tvCartabl.Location = New System.Drawing.Point(2, 24)
        Me.tvCartabl.Name = "tvCartabl"
        Me.tvCartabl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tvCartabl.RightToLeftLayout = True
        Me.tvCartabl.ShowNodeToolTips = True
        Me.tvCartabl.Size = New System.Drawing.Size(331, 380)
        Me.tvCartabl.TabIndex = 6
        '
        'btnUpdateDes
        '
        Me.btnUpdateDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateDes.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnUpdateDes.ForeColor = System.Drawing.Color.White
        Me.btnUpdateDes.Location = New System.Drawing.Point(950, 563)
        Me.btnUpdateDes.Name = "btnUpdateDes"
        Me.btnUpdateDes.Size = New System.Drawing.Size(54, 24)
        Me.btnUpdateDes.TabIndex = 1181
        Me.btnUpdateDes.Text = "ذخیره"
        Me.btnUpdateDes.UseVisualStyleBackColor = False
        '
        'grpButton
        '
        Me.grpButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.grpButton.Controls.Add(Me.PictureBox2)
        Me.grpButton.Controls.Add(Me.btnNew)
        Me.grpButton.Controls.Add(Me.btnAutoCreateCartabl)
        Me.grpButton.Controls.Add(Me.btnAdd)
        Me.grpButton.Controls.Add(Me.btnUpdate)
        Me.grpButton.Controls.Add(Me.btnDelete)
        Me.grpButton.Controls.Add(Me.lblName)
        Me.grpButton.Controls.Add(Me.btnClose)
        Me.grpButton.Controls.Add(Me.btnExpand)
        Me.grpButton.Controls.Add(Me.btnRefresh)
        Me.grpButton.Controls.Add(Me.btnExit)
        Me.grpButton.Controls.Add(Me.grpSearch)
        Me.grpButton.Location = New System.Drawing.Point(660, 78)
        Me.grpButton.Name = "grpButton"
        Me.grpButton.Size = New System.Drawing.Size(345, 274)
        Me.grpButton.TabIndex = 3
        Me.grpButton.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(133, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(206, 140)
        Me.PictureBox2.TabIndex = 1179
        Me.PictureBox2.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(6, 30)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(121, 24)
        Me.btnNew.TabIndex = 295
        Me.btnNew.Text = "جدید                      F5"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnAutoCreateCartabl
        '
        Me.btnAutoCreateCartabl.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnAutoCreateCartabl.ForeColor = System.Drawing.Color.White
        Me.btnAutoCreateCartabl.Location = New System.Drawing.Point(6, 8)
        Me.btnAutoCreateCartabl.Name = "btnAutoCreateCartabl"
        Me.btnAutoCreateCartabl.Size = New System.Drawing.Size(121, 22)
        Me.btnAutoCreateCartabl.TabIndex = 1203
        Me.btnAutoCreateCartabl.Text = "ایجاد کارتابل اتومات"
        Me.btnAutoCreateCartabl.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.Location = New System.Drawing.Point(6, 55)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(121, 24)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "اضافه"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.ForeColor = System.Drawing.Color.White
        Me.btnUpdate.Location = New System.Drawing.Point(6, 80)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(121, 24)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "ویرایش                 F3"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnDelete.Enabled = False
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(6, 105)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(121, 24)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "حذف                      F8"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(6, 130)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(121, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "بستن درخت       F11"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExpand
        '
        Me.btnExpand.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExpand.ForeColor = System.Drawing.Color.White
        Me.btnExpand.Location = New System.Drawing.Point(6, 155)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(121, 24)
        Me.btnExpand.TabIndex = 4
        Me.btnExpand.Text = "بازکردن درخت    F12"
        Me.btnExpand.UseVisualStyleBackColor = False
        '
        'grpSearch
        '
        Me.grpSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpSearch.Controls.Add(Me.btnSearch)
        Me.grpSearch.Controls.Add(Me.chkComplate)
        Me.grpSearch.Controls.Add(Me.chkMatchCase)
        Me.grpSearch.Controls.Add(Me.myComboBox)
        Me.grpSearch.ForeColor = System.Drawing.Color.White
        Me.grpSearch.Location = New System.Drawing.Point(133, 170)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(206, 58)
        Me.grpSearch.TabIndex = 6
        Me.grpSearch.TabStop = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Location = New System.Drawing.Point(4, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(63, 44)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = " جستجو   F6"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'chkComplate
        '
        Me.chkComplate.AutoSize = True
        Me.chkComplate.Location = New System.Drawing.Point(71, 14)
        Me.chkComplate.Name = "chkComplate"
        Me.chkComplate.Size = New System.Drawing.Size(128, 17)
        Me.chkComplate.TabIndex = 1
        Me.chkComplate.Text = "Match &whole word"
        Me.chkComplate.UseVisualStyleBackColor = True
        '
        'chkMatchCase
        '
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.BackColor = System.Drawing.Color.Transparent
        Me.chkMatchCase.Location = New System.Drawing.Point(110, 14)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(90, 17)
        Me.chkMatchCase.TabIndex = 0
        Me.chkMatchCase.Text = "Match case"
        Me.chkMatchCase.UseVisualStyleBackColor = False
        '
        'myComboBox
        '
        Me.myComboBox.Items.AddRange(New Object() {"", "نود بعدي", "نود قبلي", "نود اول", "نود آخر"})
        Me.myComboBox.Location = New System.Drawing.Point(19, 15)
        Me.myComboBox.Name = "myComboBox"
        Me.myComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.myComboBox.Size = New System.Drawing.Size(48, 21)
        Me.myComboBox.TabIndex = 0
        Me.myComboBox.Visible = False
        '
        'cmbAtachCd
        '
        Me.cmbAtachCd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAtachCd.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAtachCd.Location = New System.Drawing.Point(418, 9)
        Me.cmbAtachCd.MaxLength = 50
        Me.cmbAtachCd.Name = "cmbAtachCd"
        Me.cmbAtachCd.Size = New System.Drawing.Size(49, 21)
        Me.cmbAtachCd.TabIndex = 1200
        Me.cmbAtachCd.Tag = ""
        Me.cmbAtachCd.Visible = False
        '
        'btnClearColor
        '
        Me.btnClearColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnClearColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearColor.ForeColor = System.Drawing.Color.White
        Me.btnClearColor.Image = CType(resources.GetObject("btnClearColor.Image"), System.Drawing.Image)
        Me.btnClearColor.Location = New System.Drawing.Point(422, 11)
        Me.btnClearColor.Name = "btnClearColor"
        Me.btnClearColor.Size = New System.Drawing.Size(24, 20)
        Me.btnClearColor.TabIndex = 1199
        Me.btnClearColor.UseVisualStyleBackColor = False
        '
        'btnClearPath
        '
        Me.btnClearPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnClearPath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearPath.ForeColor = System.Drawing.Color.White
        Me.btnClearPath.Image = CType(resources.GetObject("btnClearPath.Image"), System.Drawing.Image)
        Me.btnClearPath.Location = New System.Drawing.Point(134, 11)
        Me.btnClearPath.Name = "btnClearPath"
        Me.btnClearPath.Size = New System.Drawing.Size(24, 20)
        Me.btnClearPath.TabIndex = 1198
        Me.btnClearPath.UseVisualStyleBackColor = False
        '
        'cmbAtach
        '
        Me.cmbAtach.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAtach.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAtach.Location = New System.Drawing.Point(497, 3)
        Me.cmbAtach.MaxLength = 50
        Me.cmbAtach.Name = "cmbAtach"
        Me.cmbAtach.Size = New System.Drawing.Size(185, 21)
        Me.cmbAtach.TabIndex = 1
        Me.cmbAtach.Tag = ""
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(681, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(58, 23)
        Me.Label4.TabIndex = 1197
        Me.Label4.Text = ": اتصال به"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(163, 33)
        Me.txtNote.MaxLength = 50
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(459, 21)
        Me.txtNote.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(623, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 1194
        Me.Label3.Text = "شرح :"
        '
        'lblColor
        '
        Me.lblColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColor.BackColor = System.Drawing.Color.Black
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor.ForeColor = System.Drawing.Color.Black
        Me.lblColor.Location = New System.Drawing.Point(448, 10)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColor.Size = New System.Drawing.Size(34, 22)
        Me.lblColor.TabIndex = 1193
        '
        'lblId
        '
        Me.lblId.Location = New System.Drawing.Point(500, 435)
        Me.lblId.Name = "lblId"
        Me.lblId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblId.Size = New System.Drawing.Size(26, 20)
        Me.lblId.TabIndex = 1192
        Me.lblId.Text = "0"
        Me.lblId.Visible = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(756, 3)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 21)
        Me.txtName.TabIndex = 0
        Me.txtName.Tag = "0"
        '
        'bwRefresh
        '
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
        'lblPath
        '
        Me.lblPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPath.BackColor = System.Drawing.Color.White
        Me.lblPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPath.ForeColor = System.Drawing.Color.Black
        Me.lblPath.Location = New System.Drawing.Point(24, 1)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(307, 21)
        Me.lblPath.TabIndex = 1183
        Me.lblPath.Tag = "0"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(192, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(44, 17)
        Me.Label6.TabIndex = 1184
        Me.Label6.Text = ": مسير"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRoot
        '
        Me.btnRoot.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRoot.ForeColor = System.Drawing.Color.White
        Me.btnRoot.Location = New System.Drawing.Point(-4, 7)
        Me.btnRoot.Name = "btnRoot"
        Me.btnRoot.Size = New System.Drawing.Size(24, 20)
        Me.btnRoot.TabIndex = 1185
        Me.btnRoot.Text = "..."
        Me.btnRoot.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRoot.UseVisualStyleBackColor = False
        '
        'btnAtachFile
        '
        Me.btnAtachFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAtachFile.BackColor = System.Drawing.SystemColors.Info
        Me.btnAtachFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAtachFile.Image = CType(resources.GetObject("btnAtachFile.Image"), System.Drawing.Image)
        Me.btnAtachFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAtachFile.Location = New System.Drawing.Point(335, 82)
        Me.btnAtachFile.Name = "btnAtachFile"
        Me.btnAtachFile.Size = New System.Drawing.Size(89, 21)
        Me.btnAtachFile.TabIndex = 1186
        Me.btnAtachFile.Text = "فایل ضمیمه"
        Me.btnAtachFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAtachFile.UseVisualStyleBackColor = False
        '
        'grp
        '
        Me.grp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.Controls.Add(Me.Label17)
        Me.grp.Controls.Add(Me.btnListenVoice)
        Me.grp.Controls.Add(Me.chkWeb)
        Me.grp.Controls.Add(Me.mskIP)
        Me.grp.Controls.Add(Me.btnClearColor)
        Me.grp.Controls.Add(Me.btnClearPath)
        Me.grp.Controls.Add(Me.txtNote)
        Me.grp.Controls.Add(Me.Label3)
        Me.grp.Controls.Add(Me.lblColor)
        Me.grp.Controls.Add(Me.txtDTMF)
        Me.grp.Controls.Add(Me.btnColor)
        Me.grp.Controls.Add(Me.Label2)
        Me.grp.Controls.Add(Me.lblA)
        Me.grp.Controls.Add(Me.btnCartablVoice)
        Me.grp.Location = New System.Drawing.Point(334, 20)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(670, 62)
        Me.grp.TabIndex = 2
        Me.grp.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(110, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 1202
        Me.Label17.Text = "ش/ IP :"
        '
        'chkWeb
        '
        Me.chkWeb.AutoSize = True
        Me.chkWeb.BackColor = System.Drawing.Color.Transparent
        Me.chkWeb.ForeColor = System.Drawing.Color.White
        Me.chkWeb.Location = New System.Drawing.Point(12, 12)
        Me.chkWeb.Name = "chkWeb"
        Me.chkWeb.Size = New System.Drawing.Size(95, 17)
        Me.chkWeb.TabIndex = 1200
        Me.chkWeb.Text = "نمایش سایت"
        Me.chkWeb.UseVisualStyleBackColor = False
        '
        'mskIP
        '
        Me.mskIP.Location = New System.Drawing.Point(2, 34)
        Me.mskIP.Mask = "###.###.###.###"
        Me.mskIP.Name = "mskIP"
        Me.mskIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskIP.Size = New System.Drawing.Size(105, 21)
        Me.mskIP.TabIndex = 1201
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(959, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 1196
        Me.Label5.Text = ": نام"
        '
        'grpSearchHalf
        '
        Me.grpSearchHalf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearchHalf.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpSearchHalf.Controls.Add(Me.dgSearch)
        Me.grpSearchHalf.Controls.Add(Me.btnRe2)
        Me.grpSearchHalf.Location = New System.Drawing.Point(661, 78)
        Me.grpSearchHalf.Name = "grpSearchHalf"
        Me.grpSearchHalf.Size = New System.Drawing.Size(343, 273)
        Me.grpSearchHalf.TabIndex = 1201
        Me.grpSearchHalf.TabStop = False
        Me.grpSearchHalf.Visible = False
        '
        'dgSearch
        '
        Me.dgSearch.AllowUserToAddRows = False
        Me.dgSearch.AllowUserToDeleteRows = False
        Me.dgSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgSearch.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSearch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.iCartablId, Me.chCartablName})
        Me.dgSearch.Location = New System.Drawing.Point(10, 14)
        Me.dgSearch.MultiSelect = False
        Me.dgSearch.Name = "dgSearch"
        Me.dgSearch.ReadOnly = True
        Me.dgSearch.RowHeadersVisible = False
        Me.dgSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSearch.Size = New System.Drawing.Size(321, 227)
        Me.dgSearch.TabIndex = 0
        '
        'iCartablId
        '
        Me.iCartablId.HeaderText = "شماره"
        Me.iCartablId.Name = "iCartablId"
        Me.iCartablId.ReadOnly = True
        Me.iCartablId.Visible = False
        '
        'chCartablName
        '
        Me.chCartablName.HeaderText = "نام فایل"
        Me.chCartablName.Name = "chCartablName"
        Me.chCartablName.ReadOnly = True
        Me.chCartablName.Width = 300
        '
        'btnRe2
        '
        Me.btnRe2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRe2.ForeColor = System.Drawing.Color.White
        Me.btnRe2.Location = New System.Drawing.Point(92, 244)
        Me.btnRe2.Name = "btnRe2"
        Me.btnRe2.Size = New System.Drawing.Size(169, 25)
        Me.btnRe2.TabIndex = 74
        Me.btnRe2.Text = "بازگشت"
        Me.btnRe2.UseVisualStyleBackColor = False
        '
        'btnRefreshAtach
        '
        Me.btnRefreshAtach.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshAtach.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefreshAtach.ForeColor = System.Drawing.Color.White
        Me.btnRefreshAtach.Location = New System.Drawing.Point(470, 4)
        Me.btnRefreshAtach.Name = "btnRefreshAtach"
        Me.btnRefreshAtach.Size = New System.Drawing.Size(25, 20)
        Me.btnRefreshAtach.TabIndex = 1202
        Me.btnRefreshAtach.Text = "R"
        Me.btnRefreshAtach.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRefreshAtach.UseVisualStyleBackColor = False
        '
        'grpAutoCartabl
        '
        Me.grpAutoCartabl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAutoCartabl.Controls.Add(Me.chk1)
        Me.grpAutoCartabl.Controls.Add(Me.cmbInfo)
        Me.grpAutoCartabl.Controls.Add(Me.dg5)
        Me.grpAutoCartabl.Controls.Add(Me.btnReturn)
        Me.grpAutoCartabl.Controls.Add(Me.btnAuto)
        Me.grpAutoCartabl.Controls.Add(Me.cmbPName)
        Me.grpAutoCartabl.Controls.Add(Me.Label7)
        Me.grpAutoCartabl.Location = New System.Drawing.Point(333, -4)
        Me.grpAutoCartabl.Name = "grpAutoCartabl"
        Me.grpAutoCartabl.Size = New System.Drawing.Size(673, 17)
        Me.grpAutoCartabl.TabIndex = 1204
        Me.grpAutoCartabl.TabStop = False
        Me.grpAutoCartabl.Visible = False
        '
        'chk1
        '
        Me.chk1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(599, 44)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(15, 14)
        Me.chk1.TabIndex = 1209
        Me.chk1.UseVisualStyleBackColor = True
        '
        'cmbInfo
        '
        Me.cmbInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbInfo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbInfo.Location = New System.Drawing.Point(192, 16)
        Me.cmbInfo.MaxLength = 50
        Me.cmbInfo.Name = "cmbInfo"
        Me.cmbInfo.Size = New System.Drawing.Size(23, 21)
        Me.cmbInfo.TabIndex = 1207
        Me.cmbInfo.Tag = ""
        Me.cmbInfo.Visible = False
        '
        'dg5
        '
        Me.dg5.AllowUserToAddRows = False
        Me.dg5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg5.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck})
        Me.dg5.Location = New System.Drawing.Point(26, 44)
        Me.dg5.Name = "dg5"
        Me.dg5.RowHeadersVisible = False
        Me.dg5.Size = New System.Drawing.Size(600, 0)
        Me.dg5.TabIndex = 1206
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCheck.Width = 40
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnReturn.ForeColor = System.Drawing.Color.White
        Me.btnReturn.Location = New System.Drawing.Point(25, 16)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(109, 22)
        Me.btnReturn.TabIndex = 1205
        Me.btnReturn.Text = "بازگشت"
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'btnAuto
        '
        Me.btnAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnAuto.ForeColor = System.Drawing.Color.White
        Me.btnAuto.Location = New System.Drawing.Point(237, 16)
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(121, 22)
        Me.btnAuto.TabIndex = 1204
        Me.btnAuto.Text = "ایجاد کارتابل اتومات"
        Me.btnAuto.UseVisualStyleBackColor = False
        '
        'cmbPName
        '
        Me.cmbPName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPName.Location = New System.Drawing.Point(384, 18)
        Me.cmbPName.MaxLength = 50
        Me.cmbPName.Name = "cmbPName"
        Me.cmbPName.Size = New System.Drawing.Size(240, 21)
        Me.cmbPName.TabIndex = 2
        Me.cmbPName.Tag = ""
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(616, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(48, 23)
        Me.Label7.TabIndex = 1199
        Me.Label7.Text = " برای"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCartablId
        '
        Me.txtCartablId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCartablId.Enabled = False
        Me.txtCartablId.Location = New System.Drawing.Point(336, 4)
        Me.txtCartablId.MaxLength = 20
        Me.txtCartablId.Name = "txtCartablId"
        Me.txtCartablId.Size = New System.Drawing.Size(58, 21)
        Me.txtCartablId.TabIndex = 1181
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(394, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.TabIndex = 1182
        Me.Label1.Text = ": ش/ کارتابل"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHelp.Location = New System.Drawing.Point(950, 526)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(55, 37)
        Me.btnHelp.TabIndex = 1205
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'grpHelp
        '
        Me.grpHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHelp.BackColor = System.Drawing.SystemColors.Info
        Me.grpHelp.Controls.Add(Me.lblHelp)
        Me.grpHelp.Controls.Add(Me.btnHelpClose)
        Me.grpHelp.Location = New System.Drawing.Point(0, 0)
        Me.grpHelp.Name = "grpHelp"
        Me.grpHelp.Size = New System.Drawing.Size(10, 587)
        Me.grpHelp.TabIndex = 1206
        Me.grpHelp.TabStop = False
        Me.grpHelp.Visible = False
        '
        'lblHelp
        '
        Me.lblHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHelp.BackColor = System.Drawing.SystemColors.Info
        Me.lblHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(17, 11)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(0, 522)
        Me.lblHelp.TabIndex = 1139
        Me.lblHelp.Text = resources.GetString("lblHelp.Text")
        '
        'btnHelpClose
        '
        Me.btnHelpClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelpClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelpClose.Location = New System.Drawing.Point(4, 560)
        Me.btnHelpClose.Name = "btnHelpClose"
        Me.btnHelpClose.Size = New System.Drawing.Size(89, 24)
        Me.btnHelpClose.TabIndex = 1140
        Me.btnHelpClose.Text = "Close"
        Me.btnHelpClose.UseVisualStyleBackColor = False
        '
        'colImage
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle36.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        Me.colImage.DefaultCellStyle = DataGridViewCellStyle36
        Me.colImage.HeaderText = ""
        Me.colImage.Name = "colImage"
        Me.colImage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colImage.Width = 30
        '
        'txtId
        '
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtId.DefaultCellStyle = DataGridViewCellStyle37
        Me.txtId.HeaderText = "شماره"
        Me.txtId.Name = "txtId"
        Me.txtId.Visible = False
        Me.txtId.Width = 5
        '
        'txtRow
        '
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtRow.DefaultCellStyle = DataGridViewCellStyle38
        Me.txtRow.HeaderText = "ردیف"
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ReadOnly = True
        Me.txtRow.Visible = False
        Me.txtRow.Width = 5
        '
        'txtDay
        '
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDay.DefaultCellStyle = DataGridViewCellStyle39
        Me.txtDay.HeaderText = "روز"
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Width = 60
        '
        'txtDate
        '
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDate.DefaultCellStyle = DataGridViewCellStyle40
        Me.txtDate.HeaderText = "تاریخ"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtDate.Width = 78
        '
        'txtTime
        '
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTime.DefaultCellStyle = DataGridViewCellStyle41
        Me.txtTime.HeaderText = "زمان"
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Width = 55
        '
        'txtPId
        '
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPId.DefaultCellStyle = DataGridViewCellStyle42
        Me.txtPId.HeaderText = " از "
        Me.txtPId.Name = "txtPId"
        Me.txtPId.ReadOnly = True
        Me.txtPId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtPId.Width = 80
        '
        'txtP
        '
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtP.DefaultCellStyle = DataGridViewCellStyle43
        Me.txtP.HeaderText = "به"
        Me.txtP.Name = "txtP"
        Me.txtP.ReadOnly = True
        Me.txtP.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtP.Width = 75
        '
        'txtDes
        '
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDes.DefaultCellStyle = DataGridViewCellStyle44
        Me.txtDes.FillWeight = 400.0!
        Me.txtDes.HeaderText = "شرح"
        Me.txtDes.Name = "txtDes"
        Me.txtDes.ReadOnly = True
        Me.txtDes.Width = 200
        '
        'txtCPName
        '
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtCPName.DefaultCellStyle = DataGridViewCellStyle45
        Me.txtCPName.HeaderText = "نام شرکت "
        Me.txtCPName.Name = "txtCPName"
        Me.txtCPName.ReadOnly = True
        Me.txtCPName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtCPName.Width = 80
        '
        'txtAlarmDate
        '
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmDate.DefaultCellStyle = DataGridViewCellStyle46
        Me.txtAlarmDate.HeaderText = "ت/یادآوری"
        Me.txtAlarmDate.Name = "txtAlarmDate"
        Me.txtAlarmDate.ReadOnly = True
        Me.txtAlarmDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtAlarmDate.Width = 78
        '
        'txtAlarmTime
        '
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmTime.DefaultCellStyle = DataGridViewCellStyle47
        Me.txtAlarmTime.HeaderText = "ز/یادآوری"
        Me.txtAlarmTime.Name = "txtAlarmTime"
        Me.txtAlarmTime.Width = 78
        '
        'txtiUserId
        '
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiUserId.DefaultCellStyle = DataGridViewCellStyle48
        Me.txtiUserId.HeaderText = "txtiUserId"
        Me.txtiUserId.Name = "txtiUserId"
        Me.txtiUserId.Visible = False
        Me.txtiUserId.Width = 50
        '
        'txtiPId
        '
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiPId.DefaultCellStyle = DataGridViewCellStyle49
        Me.txtiPId.HeaderText = "txtiPId"
        Me.txtiPId.Name = "txtiPId"
        Me.txtiPId.Visible = False
        Me.txtiPId.Width = 50
        '
        'ColSerial
        '
        Me.ColSerial.HeaderText = "سریال"
        Me.ColSerial.Name = "ColSerial"
        '
        'ColProduct
        '
        Me.ColProduct.HeaderText = "محصول"
        Me.ColProduct.Name = "ColProduct"
        '
        'txtbSee
        '
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle50.NullValue = False
        Me.txtbSee.DefaultCellStyle = DataGridViewCellStyle50
        Me.txtbSee.HeaderText = "دیده"
        Me.txtbSee.Name = "txtbSee"
        Me.txtbSee.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtbSee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.txtbSee.Width = 30
        '
        'txtFilePath
        '
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtFilePath.DefaultCellStyle = DataGridViewCellStyle51
        Me.txtFilePath.FillWeight = 250.0!
        Me.txtFilePath.HeaderText = "فایل ضمیمه"
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Width = 150
        '
        'CallId
        '
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CallId.DefaultCellStyle = DataGridViewCellStyle52
        Me.CallId.HeaderText = "CallId"
        Me.CallId.Name = "CallId"
        Me.CallId.Visible = False
        '
        'Cartabl
        '
        Me.Cartabl.HeaderText = "کارتابل"
        Me.Cartabl.Name = "Cartabl"
        Me.Cartabl.Visible = False
        '
        'CartablId
        '
        Me.CartablId.HeaderText = "کدکارتابل"
        Me.CartablId.Name = "CartablId"
        Me.CartablId.Visible = False
        '
        'frmCartabl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1006, 586)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.grpHelp)
        Me.Controls.Add(Me.grpAutoCartabl)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCartablId)
        Me.Controls.Add(Me.btnRefreshAtach)
        Me.Controls.Add(Me.btnListen)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmbAtach)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbAtachCd)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnAtachFile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.lblCartablName)
        Me.Controls.Add(Me.lblATemp)
        Me.Controls.Add(Me.lblRecNo)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.tvCartabl)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnRoot)
        Me.Controls.Add(Me.dgWork)
        Me.Controls.Add(Me.grpColor)
        Me.Controls.Add(Me.lblDes)
        Me.Controls.Add(Me.btnUpdateDes)
        Me.Controls.Add(Me.grpButton)
        Me.Controls.Add(Me.grpSearchHalf)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmCartabl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "کارتابل ها"
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpColor.ResumeLayout(False)
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpButton.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.grpSearchHalf.ResumeLayout(False)
        CType(Me.dgSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAutoCartabl.ResumeLayout(False)
        Me.grpAutoCartabl.PerformLayout()
        CType(Me.dg5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
