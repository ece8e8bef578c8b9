<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDailyWork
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDailyWork))
        Me.grpWork = New System.Windows.Forms.GroupBox()
        Me.cmbBoxProductId = New System.Windows.Forms.ComboBox()
        Me.btnSearchProduct = New System.Windows.Forms.Button()
        Me.cmbBoxProductName = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBoxSerialNumber = New System.Windows.Forms.TextBox()
        Me.cmbBoxReqFromUserId = New System.Windows.Forms.ComboBox()
        Me.cmbBoxReqFromUserNAme = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grpHour = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.dgHour = New System.Windows.Forms.DataGridView()
        Me.chDay1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Before8Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CMSEditCell = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.toolEditCompany = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolEditCartabl = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolEditDes = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolEditHour = New System.Windows.Forms.ToolStripMenuItem()
        Me.Slot8To10Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Slot10To12Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Slot12To14Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Slot14To16Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Slot16To18Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Slot18To20Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SlotAfter20Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbU = New System.Windows.Forms.ComboBox()
        Me.cmbUCd = New System.Windows.Forms.ComboBox()
        Me.btnYearL = New System.Windows.Forms.Button()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.btnMonthL = New System.Windows.Forms.Button()
        Me.btnYearR = New System.Windows.Forms.Button()
        Me.lblWeek = New System.Windows.Forms.Label()
        Me.btnMonthR = New System.Windows.Forms.Button()
        Me.btnWeekL = New System.Windows.Forms.Button()
        Me.btnWeekR = New System.Windows.Forms.Button()
        Me.grpTree = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnRe = New System.Windows.Forms.Button()
        Me.tvCartabl = New System.Windows.Forms.TreeView()
        Me.dgCP = New System.Windows.Forms.DataGridView()
        Me.btnWorkHour = New System.Windows.Forms.Button()
        Me.lblCartablTemp = New System.Windows.Forms.Label()
        Me.btnClearPath = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblCartabl = New System.Windows.Forms.Label()
        Me.lblATemp = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.lblPIdString = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nMin = New System.Windows.Forms.NumericUpDown()
        Me.nHour = New System.Windows.Forms.NumericUpDown()
        Me.NewModePicture = New System.Windows.Forms.PictureBox()
        Me.ReplyModePicture = New System.Windows.Forms.PictureBox()
        Me.UpdateModePicture = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lDay = New System.Windows.Forms.Label()
        Me.lblA = New System.Windows.Forms.Label()
        Me.btnText = New System.Windows.Forms.Button()
        Me.btnVoice = New System.Windows.Forms.Button()
        Me.lTime = New System.Windows.Forms.Label()
        Me.lDate = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.mskAlarmDate = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.grpReq = New System.Windows.Forms.GroupBox()
        Me.lPId = New System.Windows.Forms.Label()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.cmbUser = New System.Windows.Forms.ComboBox()
        Me.tv1 = New System.Windows.Forms.TreeView()
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CPPic = New System.Windows.Forms.PictureBox()
        Me.lblCPId = New System.Windows.Forms.Label()
        Me.lblCallID = New System.Windows.Forms.TextBox()
        Me.btnFilePath = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tDes = New System.Windows.Forms.RichTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bwCPRefresh = New System.ComponentModel.BackgroundWorker()
        Me.grpWork.SuspendLayout()
        Me.grpHour.SuspendLayout()
        CType(Me.dgHour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSEditCell.SuspendLayout()
        Me.grpTree.SuspendLayout()
        CType(Me.dgCP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewModePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReplyModePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpdateModePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReq.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.CPPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpWork
        '
        Me.grpWork.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWork.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpWork.Controls.Add(Me.cmbBoxProductId)
        Me.grpWork.Controls.Add(Me.btnSearchProduct)
        Me.grpWork.Controls.Add(Me.cmbBoxProductName)
        Me.grpWork.Controls.Add(Me.Label9)
        Me.grpWork.Controls.Add(Me.Label8)
        Me.grpWork.Controls.Add(Me.txtBoxSerialNumber)
        Me.grpWork.Controls.Add(Me.cmbBoxReqFromUserId)
        Me.grpWork.Controls.Add(Me.cmbBoxReqFromUserNAme)
        Me.grpWork.Controls.Add(Me.Label7)
        Me.grpWork.Controls.Add(Me.grpHour)
        Me.grpWork.Controls.Add(Me.grpTree)
        Me.grpWork.Controls.Add(Me.btnWorkHour)
        Me.grpWork.Controls.Add(Me.lblCartablTemp)
        Me.grpWork.Controls.Add(Me.btnClearPath)
        Me.grpWork.Controls.Add(Me.Label11)
        Me.grpWork.Controls.Add(Me.lblCartabl)
        Me.grpWork.Controls.Add(Me.lblATemp)
        Me.grpWork.Controls.Add(Me.txtCP)
        Me.grpWork.Controls.Add(Me.btnReturn)
        Me.grpWork.Controls.Add(Me.lblPIdString)
        Me.grpWork.Controls.Add(Me.Label1)
        Me.grpWork.Controls.Add(Me.nMin)
        Me.grpWork.Controls.Add(Me.nHour)
        Me.grpWork.Controls.Add(Me.NewModePicture)
        Me.grpWork.Controls.Add(Me.ReplyModePicture)
        Me.grpWork.Controls.Add(Me.UpdateModePicture)
        Me.grpWork.Controls.Add(Me.Label2)
        Me.grpWork.Controls.Add(Me.lDay)
        Me.grpWork.Controls.Add(Me.lblA)
        Me.grpWork.Controls.Add(Me.btnText)
        Me.grpWork.Controls.Add(Me.btnVoice)
        Me.grpWork.Controls.Add(Me.lTime)
        Me.grpWork.Controls.Add(Me.lDate)
        Me.grpWork.Controls.Add(Me.btnSave)
        Me.grpWork.Controls.Add(Me.mskAlarmDate)
        Me.grpWork.Controls.Add(Me.grpReq)
        Me.grpWork.Controls.Add(Me.GroupBox1)
        Me.grpWork.Controls.Add(Me.btnFilePath)
        Me.grpWork.Controls.Add(Me.Label3)
        Me.grpWork.Controls.Add(Me.tDes)
        Me.grpWork.Controls.Add(Me.Label5)
        Me.grpWork.ForeColor = System.Drawing.Color.Black
        Me.grpWork.Location = New System.Drawing.Point(5, 5)
        Me.grpWork.Name = "grpWork"
        Me.grpWork.Size = New System.Drawing.Size(810, 433)
        Me.grpWork.TabIndex = 1079
        Me.grpWork.TabStop = False
        '
        'cmbBoxProductId
        '
        Me.cmbBoxProductId.FormattingEnabled = True
        Me.cmbBoxProductId.Location = New System.Drawing.Point(755, 260)
        Me.cmbBoxProductId.Name = "cmbBoxProductId"
        Me.cmbBoxProductId.Size = New System.Drawing.Size(18, 21)
        Me.cmbBoxProductId.TabIndex = 1183
        Me.cmbBoxProductId.Visible = False
        '
        'btnSearchProduct
        '
        Me.btnSearchProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSearchProduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchProduct.ForeColor = System.Drawing.Color.White
        Me.btnSearchProduct.Image = My.Resources.Resources.ZoomHS
        Me.btnSearchProduct.Location = New System.Drawing.Point(441, 257)
        Me.btnSearchProduct.Name = "btnSearchProduct"
        Me.btnSearchProduct.Size = New System.Drawing.Size(24, 24)
        Me.btnSearchProduct.TabIndex = 1182
        Me.btnSearchProduct.UseVisualStyleBackColor = False
        '
        'cmbBoxProductName
        '
        Me.cmbBoxProductName.FormattingEnabled = True
        Me.cmbBoxProductName.Location = New System.Drawing.Point(471, 259)
        Me.cmbBoxProductName.Name = "cmbBoxProductName"
        Me.cmbBoxProductName.Size = New System.Drawing.Size(278, 21)
        Me.cmbBoxProductName.TabIndex = 1181
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(754, 265)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 1180
        Me.Label9.Text = ": محصول"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(680, 288)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(127, 13)
        Me.Label8.TabIndex = 1179
        Me.Label8.Text = ": شماره سریال محصول"
        '
        'txtBoxSerialNumber
        '
        Me.txtBoxSerialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBoxSerialNumber.Location = New System.Drawing.Point(438, 284)
        Me.txtBoxSerialNumber.Name = "txtBoxSerialNumber"
        Me.txtBoxSerialNumber.Size = New System.Drawing.Size(238, 21)
        Me.txtBoxSerialNumber.TabIndex = 1178
        '
        'cmbBoxReqFromUserId
        '
        Me.cmbBoxReqFromUserId.FormattingEnabled = True
        Me.cmbBoxReqFromUserId.Location = New System.Drawing.Point(459, 100)
        Me.cmbBoxReqFromUserId.Name = "cmbBoxReqFromUserId"
        Me.cmbBoxReqFromUserId.Size = New System.Drawing.Size(26, 21)
        Me.cmbBoxReqFromUserId.TabIndex = 1176
        Me.cmbBoxReqFromUserId.Visible = False
        '
        'cmbBoxReqFromUserNAme
        '
        Me.cmbBoxReqFromUserNAme.FormattingEnabled = True
        Me.cmbBoxReqFromUserNAme.Location = New System.Drawing.Point(441, 100)
        Me.cmbBoxReqFromUserNAme.Name = "cmbBoxReqFromUserNAme"
        Me.cmbBoxReqFromUserNAme.Size = New System.Drawing.Size(262, 21)
        Me.cmbBoxReqFromUserNAme.TabIndex = 1175
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(709, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 1174
        Me.Label7.Text = "درخواست کننده :"
        '
        'grpHour
        '
        Me.grpHour.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.grpHour.Controls.Add(Me.Label6)
        Me.grpHour.Controls.Add(Me.Button1)
        Me.grpHour.Controls.Add(Me.lblYear)
        Me.grpHour.Controls.Add(Me.dgHour)
        Me.grpHour.Controls.Add(Me.cmbU)
        Me.grpHour.Controls.Add(Me.cmbUCd)
        Me.grpHour.Controls.Add(Me.btnYearL)
        Me.grpHour.Controls.Add(Me.lblMonth)
        Me.grpHour.Controls.Add(Me.btnMonthL)
        Me.grpHour.Controls.Add(Me.btnYearR)
        Me.grpHour.Controls.Add(Me.lblWeek)
        Me.grpHour.Controls.Add(Me.btnMonthR)
        Me.grpHour.Controls.Add(Me.btnWeekL)
        Me.grpHour.Controls.Add(Me.btnWeekR)
        Me.grpHour.Location = New System.Drawing.Point(-2, -6)
        Me.grpHour.Name = "grpHour"
        Me.grpHour.Size = New System.Drawing.Size(25, 439)
        Me.grpHour.TabIndex = 1173
        Me.grpHour.TabStop = False
        Me.grpHour.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(78, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(188, 20)
        Me.Label6.TabIndex = 1175
        Me.Label6.Text = "به منظور انتخاب دابل کلیک نمایید"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(2, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(70, 22)
        Me.Button1.TabIndex = 1174
        Me.Button1.Text = "بازگشت"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblYear
        '
        Me.lblYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblYear.BackColor = System.Drawing.SystemColors.Control
        Me.lblYear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblYear.ForeColor = System.Drawing.Color.Black
        Me.lblYear.Location = New System.Drawing.Point(-88, 6)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(77, 22)
        Me.lblYear.TabIndex = 1149
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgHour
        '
        Me.dgHour.AllowUserToAddRows = False
        Me.dgHour.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgHour.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgHour.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgHour.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chDay1, Me.chDate, Me.chDes, Me.Before8Column, Me.Slot8To10Column, Me.Slot10To12Column, Me.Slot12To14Column, Me.Slot14To16Column, Me.Slot16To18Column, Me.Slot18To20Column, Me.SlotAfter20Column})
        Me.dgHour.Location = New System.Drawing.Point(2, 32)
        Me.dgHour.MultiSelect = False
        Me.dgHour.Name = "dgHour"
        Me.dgHour.RowHeadersVisible = False
        Me.dgHour.RowHeadersWidth = 5
        Me.dgHour.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.dgHour.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgHour.RowTemplate.Height = 25
        Me.dgHour.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgHour.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgHour.Size = New System.Drawing.Size(9, 402)
        Me.dgHour.TabIndex = 1173
        '
        'chDay1
        '
        Me.chDay1.HeaderText = "روز"
        Me.chDay1.Name = "chDay1"
        Me.chDay1.Width = 80
        '
        'chDate
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        Me.chDate.DefaultCellStyle = DataGridViewCellStyle1
        Me.chDate.HeaderText = "تاریخ"
        Me.chDate.MinimumWidth = 10
        Me.chDate.Name = "chDate"
        Me.chDate.ReadOnly = True
        Me.chDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chDate.Visible = False
        Me.chDate.Width = 80
        '
        'chDes
        '
        Me.chDes.HeaderText = "شرح"
        Me.chDes.Name = "chDes"
        Me.chDes.ReadOnly = True
        Me.chDes.Visible = False
        Me.chDes.Width = 60
        '
        'Before8Column
        '
        Me.Before8Column.ContextMenuStrip = Me.CMSEditCell
        Me.Before8Column.HeaderText = "8 <"
        Me.Before8Column.Name = "Before8Column"
        Me.Before8Column.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Before8Column.Width = 90
        '
        'CMSEditCell
        '
        Me.CMSEditCell.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolEditCompany, Me.toolEditCartabl, Me.toolEditDes, Me.toolEditHour})
        Me.CMSEditCell.Name = "CMSEditCell"
        Me.CMSEditCell.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CMSEditCell.Size = New System.Drawing.Size(184, 92)
        '
        'toolEditCompany
        '
        Me.toolEditCompany.Name = "toolEditCompany"
        Me.toolEditCompany.Size = New System.Drawing.Size(183, 22)
        Me.toolEditCompany.Text = "ToolStripMenuItem1"
        Me.toolEditCompany.ToolTipText = "تغییر نام شرکت"
        '
        'toolEditCartabl
        '
        Me.toolEditCartabl.Name = "toolEditCartabl"
        Me.toolEditCartabl.Size = New System.Drawing.Size(183, 22)
        Me.toolEditCartabl.Text = "ToolStripMenuItem2"
        Me.toolEditCartabl.ToolTipText = "تغییر  کارتابل"
        '
        'toolEditDes
        '
        Me.toolEditDes.Name = "toolEditDes"
        Me.toolEditDes.Size = New System.Drawing.Size(183, 22)
        Me.toolEditDes.Text = "ToolStripMenuItem3"
        Me.toolEditDes.ToolTipText = "تغییر شرح کار"
        '
        'toolEditHour
        '
        Me.toolEditHour.Name = "toolEditHour"
        Me.toolEditHour.Size = New System.Drawing.Size(183, 22)
        Me.toolEditHour.Text = "ToolStripMenuItem1"
        Me.toolEditHour.ToolTipText = "تغییر ساعت"
        '
        'Slot8To10Column
        '
        Me.Slot8To10Column.ContextMenuStrip = Me.CMSEditCell
        Me.Slot8To10Column.HeaderText = "8 - 10"
        Me.Slot8To10Column.Name = "Slot8To10Column"
        Me.Slot8To10Column.Width = 90
        '
        'Slot10To12Column
        '
        Me.Slot10To12Column.ContextMenuStrip = Me.CMSEditCell
        Me.Slot10To12Column.HeaderText = "10 - 12"
        Me.Slot10To12Column.Name = "Slot10To12Column"
        Me.Slot10To12Column.Width = 90
        '
        'Slot12To14Column
        '
        Me.Slot12To14Column.ContextMenuStrip = Me.CMSEditCell
        Me.Slot12To14Column.HeaderText = "12 - 14"
        Me.Slot12To14Column.Name = "Slot12To14Column"
        Me.Slot12To14Column.Width = 90
        '
        'Slot14To16Column
        '
        Me.Slot14To16Column.ContextMenuStrip = Me.CMSEditCell
        Me.Slot14To16Column.HeaderText = "14 - 16"
        Me.Slot14To16Column.Name = "Slot14To16Column"
        Me.Slot14To16Column.Width = 90
        '
        'Slot16To18Column
        '
        Me.Slot16To18Column.ContextMenuStrip = Me.CMSEditCell
        Me.Slot16To18Column.HeaderText = "16 - 18"
        Me.Slot16To18Column.Name = "Slot16To18Column"
        Me.Slot16To18Column.Width = 90
        '
        'Slot18To20Column
        '
        Me.Slot18To20Column.ContextMenuStrip = Me.CMSEditCell
        Me.Slot18To20Column.HeaderText = "18 - 20"
        Me.Slot18To20Column.Name = "Slot18To20Column"
        Me.Slot18To20Column.Width = 90
        '
        'SlotAfter20Column
        '
        Me.SlotAfter20Column.ContextMenuStrip = Me.CMSEditCell
        Me.SlotAfter20Column.HeaderText = "> 20"
        Me.SlotAfter20Column.Name = "SlotAfter20Column"
        Me.SlotAfter20Column.Width = 90
        '
        'cmbU
        '
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(266, 8)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(126, 21)
        Me.cmbU.TabIndex = 1159
        Me.cmbU.Visible = False
        '
        'cmbUCd
        '
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(246, 8)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbUCd.Size = New System.Drawing.Size(81, 21)
        Me.cmbUCd.TabIndex = 1161
        Me.cmbUCd.Visible = False
        '
        'btnYearL
        '
        Me.btnYearL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYearL.BackColor = System.Drawing.SystemColors.Control
        Me.btnYearL.Image = CType(resources.GetObject("btnYearL.Image"), System.Drawing.Image)
        Me.btnYearL.Location = New System.Drawing.Point(-113, 6)
        Me.btnYearL.Name = "btnYearL"
        Me.btnYearL.Size = New System.Drawing.Size(30, 23)
        Me.btnYearL.TabIndex = 1146
        Me.btnYearL.UseVisualStyleBackColor = False
        '
        'lblMonth
        '
        Me.lblMonth.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblMonth.ForeColor = System.Drawing.Color.Black
        Me.lblMonth.Location = New System.Drawing.Point(566, 6)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(80, 22)
        Me.lblMonth.TabIndex = 1150
        Me.lblMonth.Tag = "0"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMonthL
        '
        Me.btnMonthL.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonthL.Image = CType(resources.GetObject("btnMonthL.Image"), System.Drawing.Image)
        Me.btnMonthL.Location = New System.Drawing.Point(539, 6)
        Me.btnMonthL.Name = "btnMonthL"
        Me.btnMonthL.Size = New System.Drawing.Size(30, 23)
        Me.btnMonthL.TabIndex = 1148
        Me.btnMonthL.UseVisualStyleBackColor = False
        '
        'btnYearR
        '
        Me.btnYearR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYearR.BackColor = System.Drawing.SystemColors.Control
        Me.btnYearR.Image = CType(resources.GetObject("btnYearR.Image"), System.Drawing.Image)
        Me.btnYearR.Location = New System.Drawing.Point(-12, 6)
        Me.btnYearR.Name = "btnYearR"
        Me.btnYearR.Size = New System.Drawing.Size(23, 23)
        Me.btnYearR.TabIndex = 1145
        Me.btnYearR.UseVisualStyleBackColor = False
        '
        'lblWeek
        '
        Me.lblWeek.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeek.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblWeek.ForeColor = System.Drawing.Color.Black
        Me.lblWeek.Location = New System.Drawing.Point(421, 6)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(77, 22)
        Me.lblWeek.TabIndex = 1155
        Me.lblWeek.Tag = "1"
        Me.lblWeek.Text = "هفته اول"
        Me.lblWeek.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMonthR
        '
        Me.btnMonthR.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonthR.Image = CType(resources.GetObject("btnMonthR.Image"), System.Drawing.Image)
        Me.btnMonthR.Location = New System.Drawing.Point(645, 6)
        Me.btnMonthR.Name = "btnMonthR"
        Me.btnMonthR.Size = New System.Drawing.Size(30, 23)
        Me.btnMonthR.TabIndex = 1147
        Me.btnMonthR.UseVisualStyleBackColor = False
        '
        'btnWeekL
        '
        Me.btnWeekL.BackColor = System.Drawing.SystemColors.Control
        Me.btnWeekL.Enabled = False
        Me.btnWeekL.Image = CType(resources.GetObject("btnWeekL.Image"), System.Drawing.Image)
        Me.btnWeekL.Location = New System.Drawing.Point(395, 6)
        Me.btnWeekL.Name = "btnWeekL"
        Me.btnWeekL.Size = New System.Drawing.Size(30, 23)
        Me.btnWeekL.TabIndex = 1154
        Me.btnWeekL.UseVisualStyleBackColor = False
        '
        'btnWeekR
        '
        Me.btnWeekR.BackColor = System.Drawing.SystemColors.Control
        Me.btnWeekR.Image = CType(resources.GetObject("btnWeekR.Image"), System.Drawing.Image)
        Me.btnWeekR.Location = New System.Drawing.Point(497, 6)
        Me.btnWeekR.Name = "btnWeekR"
        Me.btnWeekR.Size = New System.Drawing.Size(30, 23)
        Me.btnWeekR.TabIndex = 1153
        Me.btnWeekR.UseVisualStyleBackColor = False
        '
        'grpTree
        '
        Me.grpTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTree.Controls.Add(Me.Label4)
        Me.grpTree.Controls.Add(Me.btnRe)
        Me.grpTree.Controls.Add(Me.tvCartabl)
        Me.grpTree.Controls.Add(Me.dgCP)
        Me.grpTree.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpTree.Location = New System.Drawing.Point(-1, 0)
        Me.grpTree.Name = "grpTree"
        Me.grpTree.Size = New System.Drawing.Size(439, 433)
        Me.grpTree.TabIndex = 1151
        Me.grpTree.TabStop = False
        Me.grpTree.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(244, 416)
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
        Me.btnRe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnRe.ForeColor = System.Drawing.Color.White
        Me.btnRe.Location = New System.Drawing.Point(7, 410)
        Me.btnRe.Name = "btnRe"
        Me.btnRe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRe.Size = New System.Drawing.Size(70, 22)
        Me.btnRe.TabIndex = 1112
        Me.btnRe.Text = "بازگشت"
        Me.btnRe.UseVisualStyleBackColor = False
        '
        'tvCartabl
        '
        Me.tvCartabl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvCartabl.BackColor = System.Drawing.Color.White
        Me.tvCartabl.ForeColor = System.Drawing.Color.Black
        Me.tvCartabl.Location = New System.Drawing.Point(7, 7)
        Me.tvCartabl.Name = "tvCartabl"
        Me.tvCartabl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tvCartabl.RightToLeftLayout = True
        Me.tvCartabl.Size = New System.Drawing.Size(426, 397)
        Me.tvCartabl.TabIndex = 1111
        Me.tvCartabl.Tag = "-1"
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
        Me.dgCP.Location = New System.Drawing.Point(7, 7)
        Me.dgCP.MultiSelect = False
        Me.dgCP.Name = "dgCP"
        Me.dgCP.ReadOnly = True
        Me.dgCP.RowHeadersVisible = False
        Me.dgCP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCP.Size = New System.Drawing.Size(427, 397)
        Me.dgCP.TabIndex = 1146
        Me.dgCP.Visible = False
        '
        'btnWorkHour
        '
        Me.btnWorkHour.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnWorkHour.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnWorkHour.ForeColor = System.Drawing.Color.White
        Me.btnWorkHour.Location = New System.Drawing.Point(558, 51)
        Me.btnWorkHour.Name = "btnWorkHour"
        Me.btnWorkHour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnWorkHour.Size = New System.Drawing.Size(81, 45)
        Me.btnWorkHour.TabIndex = 1163
        Me.btnWorkHour.Text = "ساعات هفته"
        Me.btnWorkHour.UseVisualStyleBackColor = False
        '
        'lblCartablTemp
        '
        Me.lblCartablTemp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCartablTemp.BackColor = System.Drawing.Color.White
        Me.lblCartablTemp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCartablTemp.ForeColor = System.Drawing.Color.Black
        Me.lblCartablTemp.Location = New System.Drawing.Point(438, 235)
        Me.lblCartablTemp.Name = "lblCartablTemp"
        Me.lblCartablTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCartablTemp.Size = New System.Drawing.Size(326, 21)
        Me.lblCartablTemp.TabIndex = 1162
        Me.lblCartablTemp.Tag = "0"
        Me.lblCartablTemp.Visible = False
        '
        'btnClearPath
        '
        Me.btnClearPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnClearPath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearPath.ForeColor = System.Drawing.Color.White
        Me.btnClearPath.Image = CType(resources.GetObject("btnClearPath.Image"), System.Drawing.Image)
        Me.btnClearPath.Location = New System.Drawing.Point(441, 146)
        Me.btnClearPath.Name = "btnClearPath"
        Me.btnClearPath.Size = New System.Drawing.Size(24, 24)
        Me.btnClearPath.TabIndex = 1161
        Me.btnClearPath.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(762, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(41, 15)
        Me.Label11.TabIndex = 1159
        Me.Label11.Text = ": تاریخ "
        '
        'lblCartabl
        '
        Me.lblCartabl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCartabl.BackColor = System.Drawing.Color.White
        Me.lblCartabl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCartabl.ForeColor = System.Drawing.Color.Black
        Me.lblCartabl.Location = New System.Drawing.Point(471, 148)
        Me.lblCartabl.Name = "lblCartabl"
        Me.lblCartabl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCartabl.Size = New System.Drawing.Size(205, 21)
        Me.lblCartabl.TabIndex = 1124
        Me.lblCartabl.Tag = "0"
        '
        'lblATemp
        '
        Me.lblATemp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblATemp.BackColor = System.Drawing.Color.White
        Me.lblATemp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblATemp.ForeColor = System.Drawing.Color.Black
        Me.lblATemp.Location = New System.Drawing.Point(440, 173)
        Me.lblATemp.Name = "lblATemp"
        Me.lblATemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblATemp.Size = New System.Drawing.Size(362, 21)
        Me.lblATemp.TabIndex = 1152
        Me.lblATemp.Visible = False
        '
        'txtCP
        '
        Me.txtCP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCP.BackColor = System.Drawing.Color.White
        Me.txtCP.Location = New System.Drawing.Point(440, 124)
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(309, 21)
        Me.txtCP.TabIndex = 1145
        Me.txtCP.Tag = "0"
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnReturn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReturn.ForeColor = System.Drawing.Color.White
        Me.btnReturn.Location = New System.Drawing.Point(442, 198)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReturn.Size = New System.Drawing.Size(61, 36)
        Me.btnReturn.TabIndex = 12
        Me.btnReturn.Text = "Esc    لغو"
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'lblPIdString
        '
        Me.lblPIdString.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.lblPIdString.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPIdString.ForeColor = System.Drawing.Color.White
        Me.lblPIdString.Location = New System.Drawing.Point(5, 25)
        Me.lblPIdString.Name = "lblPIdString"
        Me.lblPIdString.Size = New System.Drawing.Size(182, 231)
        Me.lblPIdString.TabIndex = 1112
        Me.lblPIdString.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(700, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(8, 15)
        Me.Label1.TabIndex = 1132
        Me.Label1.Text = ":"
        '
        'nMin
        '
        Me.nMin.Location = New System.Drawing.Point(718, 75)
        Me.nMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nMin.Name = "nMin"
        Me.nMin.Size = New System.Drawing.Size(40, 21)
        Me.nMin.TabIndex = 1131
        '
        'nHour
        '
        Me.nHour.Location = New System.Drawing.Point(642, 75)
        Me.nHour.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.nHour.Name = "nHour"
        Me.nHour.Size = New System.Drawing.Size(45, 21)
        Me.nHour.TabIndex = 1130
        '
        'NewModePicture
        '
        Me.NewModePicture.BackColor = System.Drawing.Color.Transparent
        Me.NewModePicture.BackgroundImage = CType(resources.GetObject("Pic1.BackgroundImage"), System.Drawing.Image)
        Me.NewModePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.NewModePicture.Location = New System.Drawing.Point(438, 11)
        Me.NewModePicture.Name = "NewModePicture"
        Me.NewModePicture.Size = New System.Drawing.Size(116, 84)
        Me.NewModePicture.TabIndex = 1078
        Me.NewModePicture.TabStop = False
        Me.NewModePicture.Visible = False
        '
        'ReplyModePicture
        '
        Me.ReplyModePicture.BackColor = System.Drawing.Color.Black
        Me.ReplyModePicture.BackgroundImage = CType(resources.GetObject("Pic3.BackgroundImage"), System.Drawing.Image)
        Me.ReplyModePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ReplyModePicture.Location = New System.Drawing.Point(441, 11)
        Me.ReplyModePicture.Name = "ReplyModePicture"
        Me.ReplyModePicture.Size = New System.Drawing.Size(114, 85)
        Me.ReplyModePicture.TabIndex = 1079
        Me.ReplyModePicture.TabStop = False
        '
        'UpdateModePicture
        '
        Me.UpdateModePicture.BackColor = System.Drawing.Color.Transparent
        Me.UpdateModePicture.BackgroundImage = CType(resources.GetObject("Pic2.BackgroundImage"), System.Drawing.Image)
        Me.UpdateModePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UpdateModePicture.Location = New System.Drawing.Point(441, 11)
        Me.UpdateModePicture.Name = "UpdateModePicture"
        Me.UpdateModePicture.Size = New System.Drawing.Size(113, 85)
        Me.UpdateModePicture.TabIndex = 1080
        Me.UpdateModePicture.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(767, 237)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 1127
        Me.Label2.Text = ": شرح"
        '
        'lDay
        '
        Me.lDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lDay.BackColor = System.Drawing.Color.Transparent
        Me.lDay.ForeColor = System.Drawing.Color.White
        Me.lDay.Location = New System.Drawing.Point(743, 11)
        Me.lDay.Name = "lDay"
        Me.lDay.Size = New System.Drawing.Size(61, 21)
        Me.lDay.TabIndex = 1105
        '
        'lblA
        '
        Me.lblA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblA.BackColor = System.Drawing.Color.White
        Me.lblA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA.ForeColor = System.Drawing.Color.Black
        Me.lblA.Location = New System.Drawing.Point(440, 172)
        Me.lblA.Name = "lblA"
        Me.lblA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblA.Size = New System.Drawing.Size(362, 21)
        Me.lblA.TabIndex = 1122
        Me.lblA.Tag = "0"
        '
        'btnText
        '
        Me.btnText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnText.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnText.ForeColor = System.Drawing.Color.White
        Me.btnText.Image = CType(resources.GetObject("btnText.Image"), System.Drawing.Image)
        Me.btnText.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnText.Location = New System.Drawing.Point(698, 198)
        Me.btnText.Name = "btnText"
        Me.btnText.Size = New System.Drawing.Size(108, 36)
        Me.btnText.TabIndex = 1123
        Me.btnText.Text = "فایل ضمیمه"
        Me.btnText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnText.UseVisualStyleBackColor = False
        '
        'btnVoice
        '
        Me.btnVoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnVoice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnVoice.ForeColor = System.Drawing.Color.White
        Me.btnVoice.Image = CType(resources.GetObject("btnVoice.Image"), System.Drawing.Image)
        Me.btnVoice.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVoice.Location = New System.Drawing.Point(585, 198)
        Me.btnVoice.Name = "btnVoice"
        Me.btnVoice.Size = New System.Drawing.Size(110, 36)
        Me.btnVoice.TabIndex = 1120
        Me.btnVoice.Text = "فایل مکالمه" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnVoice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVoice.UseVisualStyleBackColor = False
        Me.btnVoice.Visible = False
        '
        'lTime
        '
        Me.lTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lTime.BackColor = System.Drawing.Color.Transparent
        Me.lTime.ForeColor = System.Drawing.Color.White
        Me.lTime.Location = New System.Drawing.Point(628, 11)
        Me.lTime.Name = "lTime"
        Me.lTime.Size = New System.Drawing.Size(48, 21)
        Me.lTime.TabIndex = 1107
        '
        'lDate
        '
        Me.lDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lDate.BackColor = System.Drawing.Color.Transparent
        Me.lDate.ForeColor = System.Drawing.Color.White
        Me.lDate.Location = New System.Drawing.Point(672, 11)
        Me.lDate.Name = "lDate"
        Me.lDate.Size = New System.Drawing.Size(77, 21)
        Me.lDate.TabIndex = 1106
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(505, 198)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(77, 36)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "ذخیره"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'mskAlarmDate
        '
        Me.mskAlarmDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskAlarmDate.Location = New System.Drawing.Point(641, 51)
        Me.mskAlarmDate.Name = "mskAlarmDate"
        Me.mskAlarmDate.Size = New System.Drawing.Size(118, 21)
        Me.mskAlarmDate.TabIndex = 2
        '
        'grpReq
        '
        Me.grpReq.Controls.Add(Me.lPId)
        Me.grpReq.Controls.Add(Me.chkSelectAll)
        Me.grpReq.Controls.Add(Me.cmbUser)
        Me.grpReq.Controls.Add(Me.tv1)
        Me.grpReq.Controls.Add(Me.btnExpand)
        Me.grpReq.Controls.Add(Me.btnClose)
        Me.grpReq.ForeColor = System.Drawing.Color.White
        Me.grpReq.Location = New System.Drawing.Point(185, 7)
        Me.grpReq.Name = "grpReq"
        Me.grpReq.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.grpReq.Size = New System.Drawing.Size(252, 249)
        Me.grpReq.TabIndex = 1118
        Me.grpReq.TabStop = False
        '
        'lPId
        '
        Me.lPId.AutoSize = True
        Me.lPId.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.lPId.ForeColor = System.Drawing.Color.White
        Me.lPId.Location = New System.Drawing.Point(175, 0)
        Me.lPId.Name = "lPId"
        Me.lPId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPId.Size = New System.Drawing.Size(77, 13)
        Me.lPId.TabIndex = 1126
        Me.lPId.Text = ": درخواست از" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.chkSelectAll.ForeColor = System.Drawing.Color.White
        Me.chkSelectAll.Location = New System.Drawing.Point(162, 20)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(86, 17)
        Me.chkSelectAll.TabIndex = 1119
        Me.chkSelectAll.Text = "تمام پرسنل"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'cmbUser
        '
        Me.cmbUser.FormattingEnabled = True
        Me.cmbUser.Location = New System.Drawing.Point(6, 16)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbUser.Size = New System.Drawing.Size(154, 21)
        Me.cmbUser.TabIndex = 1114
        '
        'tv1
        '
        Me.tv1.BackColor = System.Drawing.Color.White
        Me.tv1.CheckBoxes = True
        Me.tv1.ForeColor = System.Drawing.Color.Black
        Me.tv1.Location = New System.Drawing.Point(8, 39)
        Me.tv1.Name = "tv1"
        Me.tv1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tv1.RightToLeftLayout = True
        Me.tv1.Size = New System.Drawing.Size(244, 210)
        Me.tv1.TabIndex = 1110
        Me.tv1.Tag = "-1"
        '
        'btnExpand
        '
        Me.btnExpand.BackColor = System.Drawing.SystemColors.Control
        Me.btnExpand.ForeColor = System.Drawing.Color.Black
        Me.btnExpand.Location = New System.Drawing.Point(58, 89)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(91, 25)
        Me.btnExpand.TabIndex = 1117
        Me.btnExpand.Text = "F12  &Open"
        Me.btnExpand.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(84, 137)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(91, 25)
        Me.btnClose.TabIndex = 1116
        Me.btnClose.Text = "F11  &Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CPPic)
        Me.GroupBox1.Controls.Add(Me.lblCPId)
        Me.GroupBox1.Controls.Add(Me.lblCallID)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(269, 324)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(234, 77)
        Me.GroupBox1.TabIndex = 1111
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.Visible = False
        '
        'CPPic
        '
        Me.CPPic.BackColor = System.Drawing.Color.Transparent
        Me.CPPic.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.CPPic.Image = CType(resources.GetObject("CPPic.Image"), System.Drawing.Image)
        Me.CPPic.Location = New System.Drawing.Point(98, 51)
        Me.CPPic.Name = "CPPic"
        Me.CPPic.Size = New System.Drawing.Size(118, 23)
        Me.CPPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.CPPic.TabIndex = 1124
        Me.CPPic.TabStop = False
        Me.CPPic.UseWaitCursor = True
        Me.CPPic.Visible = False
        '
        'lblCPId
        '
        Me.lblCPId.BackColor = System.Drawing.Color.White
        Me.lblCPId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCPId.Location = New System.Drawing.Point(29, 51)
        Me.lblCPId.Name = "lblCPId"
        Me.lblCPId.Size = New System.Drawing.Size(47, 20)
        Me.lblCPId.TabIndex = 1144
        Me.lblCPId.Text = "-1"
        Me.lblCPId.Visible = False
        '
        'lblCallID
        '
        Me.lblCallID.BackColor = System.Drawing.SystemColors.Info
        Me.lblCallID.Enabled = False
        Me.lblCallID.Location = New System.Drawing.Point(41, 20)
        Me.lblCallID.MaxLength = 100
        Me.lblCallID.Name = "lblCallID"
        Me.lblCallID.Size = New System.Drawing.Size(24, 21)
        Me.lblCallID.TabIndex = 1124
        Me.lblCallID.Visible = False
        '
        'btnFilePath
        '
        Me.btnFilePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFilePath.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnFilePath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFilePath.ForeColor = System.Drawing.Color.White
        Me.btnFilePath.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFilePath.Location = New System.Drawing.Point(681, 147)
        Me.btnFilePath.Name = "btnFilePath"
        Me.btnFilePath.Size = New System.Drawing.Size(122, 21)
        Me.btnFilePath.TabIndex = 1147
        Me.btnFilePath.Text = "مسیر کارتابل اداری"
        Me.btnFilePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFilePath.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(756, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(47, 15)
        Me.Label3.TabIndex = 1133
        Me.Label3.Text = "ساعت :"
        '
        'tDes
        '
        Me.tDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tDes.BackColor = System.Drawing.Color.White
        Me.tDes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tDes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.tDes.ForeColor = System.Drawing.Color.Black
        Me.tDes.Location = New System.Drawing.Point(5, 313)
        Me.tDes.Name = "tDes"
        Me.tDes.Size = New System.Drawing.Size(802, 116)
        Me.tDes.TabIndex = 0
        Me.tDes.Text = ""
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(755, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 1158
        Me.Label5.Text = ": شرکت"
        '
        'frmDailyWork
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(820, 444)
        Me.Controls.Add(Me.grpWork)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmDailyWork"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "2"
        Me.Text = "کار روزانه"
        Me.grpWork.ResumeLayout(False)
        Me.grpWork.PerformLayout()
        Me.grpHour.ResumeLayout(False)
        CType(Me.dgHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSEditCell.ResumeLayout(False)
        Me.grpTree.ResumeLayout(False)
        CType(Me.dgCP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewModePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReplyModePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpdateModePicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReq.ResumeLayout(False)
        Me.grpReq.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.CPPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpWork As System.Windows.Forms.GroupBox
    Friend WithEvents CPPic As System.Windows.Forms.PictureBox
    Friend WithEvents lblA As System.Windows.Forms.Label
    Friend WithEvents btnText As System.Windows.Forms.Button
    Friend WithEvents btnVoice As System.Windows.Forms.Button
    Friend WithEvents tDes As System.Windows.Forms.RichTextBox
    Friend WithEvents grpReq As System.Windows.Forms.GroupBox
    Friend WithEvents tv1 As System.Windows.Forms.TreeView
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmbUser As System.Windows.Forms.ComboBox
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents lblPIdString As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCallID As System.Windows.Forms.TextBox
    Friend WithEvents lTime As System.Windows.Forms.Label
    Friend WithEvents lDate As System.Windows.Forms.Label
    Friend WithEvents lDay As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents mskAlarmDate As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents NewModePicture As System.Windows.Forms.PictureBox
    Friend WithEvents ReplyModePicture As System.Windows.Forms.PictureBox
    Friend WithEvents UpdateModePicture As System.Windows.Forms.PictureBox
    Friend WithEvents lPId As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents nHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bwCPRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgCP As System.Windows.Forms.DataGridView
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
    Friend WithEvents lblCPId As System.Windows.Forms.Label
    Friend WithEvents btnFilePath As System.Windows.Forms.Button
    Friend WithEvents tvCartabl As System.Windows.Forms.TreeView
    Friend WithEvents grpTree As System.Windows.Forms.GroupBox
    Friend WithEvents btnRe As System.Windows.Forms.Button
    Friend WithEvents lblATemp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCartabl As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnClearPath As System.Windows.Forms.Button
    Friend WithEvents lblCartablTemp As System.Windows.Forms.Label
    Friend WithEvents btnWorkHour As System.Windows.Forms.Button
    Friend WithEvents CMSEditCell As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents toolEditCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolEditCartabl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolEditDes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolEditHour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpHour As System.Windows.Forms.GroupBox
    Friend WithEvents dgHour As System.Windows.Forms.DataGridView
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents btnYearL As System.Windows.Forms.Button
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents btnMonthL As System.Windows.Forms.Button
    Friend WithEvents btnYearR As System.Windows.Forms.Button
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents btnMonthR As System.Windows.Forms.Button
    Friend WithEvents btnWeekL As System.Windows.Forms.Button
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents btnWeekR As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chDay1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Before8Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Slot8To10Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Slot10To12Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Slot12To14Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Slot14To16Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Slot16To18Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Slot18To20Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SlotAfter20Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbBoxReqFromUserId As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxReqFromUserNAme As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBoxSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSearchProduct As System.Windows.Forms.Button
    Friend WithEvents cmbBoxProductName As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxProductId As System.Windows.Forms.ComboBox
End Class
