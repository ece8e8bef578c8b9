Partial Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonnelStrap))
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grpWait = New System.Windows.Forms.GroupBox
        Me.lblWait = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.dgTime = New System.Windows.Forms.DataGridView
        Me.iId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chWDay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chInOld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chIn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RecordsCMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tool0 = New System.Windows.Forms.ToolStripMenuItem
        Me.tool1 = New System.Windows.Forms.ToolStripMenuItem
        Me.chOutOld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chOut = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chDef = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chDes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chDailyWork = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bLateOk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bInKartOk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bEndOk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bOutKartOk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bDailyWorkOk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bParticularDay = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.CMSWork = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.toolWork0 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblAz = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.FaMonthView1 = New FarsiLibrary.Win.Controls.FAMonthView
        Me.cmbUCd = New System.Windows.Forms.ComboBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker
        Me.btnExit = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblPersonnelStrapId = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.HoursBox = New System.Windows.Forms.TextBox
        Me.grpTime = New System.Windows.Forms.GroupBox
        Me.grpInput = New System.Windows.Forms.GroupBox
        Me.txtAccountNo = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtKartNumber = New System.Windows.Forms.TextBox
        Me.mskDate = New System.Windows.Forms.MaskedTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.btnStrap = New System.Windows.Forms.Button
        Me.dgStrap = New System.Windows.Forms.DataGridView
        Me.FirstColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SecondColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ThirdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgGratuity = New System.Windows.Forms.DataGridView
        Me.colR = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.colDes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.iGratuityCd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.iNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnPrint = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtWorkNo = New System.Windows.Forms.TextBox
        Me.lblWorkNo = New System.Windows.Forms.Label
        Me.txtLateNo = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtMSG = New System.Windows.Forms.TextBox
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.cmbU = New System.Windows.Forms.ComboBox
        Me.MinutesBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgSalary = New System.Windows.Forms.DataGridView
        Me.SalaryCd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SalaryDay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SalaryDate = New FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn
        Me.coliFix = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coliHour = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coliIncreaseHour = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coliByLawGeneral = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.coliByLawUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bInsurance = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bBenefit = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.grpGratuality = New System.Windows.Forms.GroupBox
        Me.btnFactor = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.dgGratuityManual = New System.Windows.Forms.DataGridView
        Me.colId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAccHidden = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colAdd2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.colDes2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblEidi = New System.Windows.Forms.Label
        Me.chkEidi = New System.Windows.Forms.CheckBox
        Me.btnDeleteStrap = New System.Windows.Forms.Button
        Me.txtParticular = New System.Windows.Forms.TextBox
        Me.txtDailyWorkNo = New System.Windows.Forms.TextBox
        Me.lblDailyWork = New System.Windows.Forms.Label
        Me.grpDown = New System.Windows.Forms.GroupBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.txtEndNo = New System.Windows.Forms.TextBox
        Me.txtEndOkNo = New System.Windows.Forms.TextBox
        Me.txtParticularDayNo = New System.Windows.Forms.TextBox
        Me.lblEnd = New System.Windows.Forms.Label
        Me.PrimaryCheckBox = New System.Windows.Forms.CheckBox
        Me.lblKartOk = New System.Windows.Forms.Label
        Me.txtKartOkNo = New System.Windows.Forms.TextBox
        Me.lblEndOk = New System.Windows.Forms.Label
        Me.lblParticularDay = New System.Windows.Forms.Label
        Me.lblKart = New System.Windows.Forms.Label
        Me.txtDailyWorkOkNo = New System.Windows.Forms.TextBox
        Me.txtKartNo = New System.Windows.Forms.TextBox
        Me.lblDailyWorkOk = New System.Windows.Forms.Label
        Me.txtLateOkNo = New System.Windows.Forms.TextBox
        Me.lblLateOk = New System.Windows.Forms.Label
        Me.lblLate = New System.Windows.Forms.Label
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.CodeBox = New System.Windows.Forms.TextBox
        Me.txtLate = New System.Windows.Forms.TextBox
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.lblHelp = New System.Windows.Forms.Label
        Me.grpHelp = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtInsurancePrice = New System.Windows.Forms.TextBox
        Me.txtInsuranceHour = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtWorkHour = New System.Windows.Forms.TextBox
        Me.txtWorkHourSub = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtWorkRepSub = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtLateSub = New System.Windows.Forms.TextBox
        Me.txtKartSub = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFix = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.nLateNo = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.btnIn = New System.Windows.Forms.Button
        Me.btnRep = New System.Windows.Forms.Button
        Me.grpButton = New System.Windows.Forms.GroupBox
        Me.btnPrintSave = New System.Windows.Forms.Button
        Me.cmbPSelect = New System.Windows.Forms.ComboBox
        Me.btnNewStrap = New System.Windows.Forms.Button
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter
        Me.btnOffCalculate = New System.Windows.Forms.Button
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecordsCMS.SuspendLayout()
        Me.CMSWork.SuspendLayout()
        Me.grpTime.SuspendLayout()
        Me.grpInput.SuspendLayout()
        CType(Me.dgStrap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgGratuity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGratuality.SuspendLayout()
        CType(Me.dgGratuityManual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDown.SuspendLayout()
        Me.grpHelp.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpButton.SuspendLayout()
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
        Me.grpWait.Location = New System.Drawing.Point(1, -5)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(5, 589)
        Me.grpWait.TabIndex = 1097
        Me.grpWait.TabStop = False
        Me.grpWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Location = New System.Drawing.Point(284, 215)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(364, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(172, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(586, 177)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'dgTime
        '
        Me.dgTime.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgTime.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgTime.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTime.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.iId, Me.chWDay, Me.chDate, Me.chInOld, Me.chIn, Me.chOutOld, Me.chOut, Me.chDef, Me.chDes, Me.chDailyWork, Me.bLateOk, Me.bInKartOk, Me.bEndOk, Me.bOutKartOk, Me.bDailyWorkOk, Me.bParticularDay})
        Me.dgTime.Location = New System.Drawing.Point(1, 1)
        Me.dgTime.MultiSelect = False
        Me.dgTime.Name = "dgTime"
        Me.dgTime.RowHeadersWidth = 21
        Me.dgTime.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgTime.Size = New System.Drawing.Size(488, 526)
        Me.dgTime.TabIndex = 1093
        Me.dgTime.Tag = "0"
        '
        'iId
        '
        Me.iId.Frozen = True
        Me.iId.HeaderText = "کد"
        Me.iId.Name = "iId"
        Me.iId.Visible = False
        Me.iId.Width = 5
        '
        'chWDay
        '
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chWDay.DefaultCellStyle = DataGridViewCellStyle20
        Me.chWDay.Frozen = True
        Me.chWDay.HeaderText = "روز"
        Me.chWDay.Name = "chWDay"
        Me.chWDay.ReadOnly = True
        Me.chWDay.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chWDay.Width = 50
        '
        'chDate
        '
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        Me.chDate.DefaultCellStyle = DataGridViewCellStyle21
        Me.chDate.Frozen = True
        Me.chDate.HeaderText = "تاریخ"
        Me.chDate.MinimumWidth = 10
        Me.chDate.Name = "chDate"
        Me.chDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chDate.Width = 85
        '
        'chInOld
        '
        Me.chInOld.HeaderText = "ساعت "
        Me.chInOld.MaxInputLength = 5
        Me.chInOld.Name = "chInOld"
        Me.chInOld.ReadOnly = True
        Me.chInOld.Visible = False
        Me.chInOld.Width = 45
        '
        'chIn
        '
        Me.chIn.ContextMenuStrip = Me.RecordsCMS
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        Me.chIn.DefaultCellStyle = DataGridViewCellStyle22
        Me.chIn.HeaderText = "ورود"
        Me.chIn.MaxInputLength = 5
        Me.chIn.Name = "chIn"
        Me.chIn.Width = 45
        '
        'RecordsCMS
        '
        Me.RecordsCMS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordsCMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tool0, Me.tool1})
        Me.RecordsCMS.Name = "ContextMenuStrip1"
        Me.RecordsCMS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RecordsCMS.Size = New System.Drawing.Size(68, 48)
        '
        'tool0
        '
        Me.tool0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tool0.Name = "tool0"
        Me.tool0.Size = New System.Drawing.Size(67, 22)
        '
        'tool1
        '
        Me.tool1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tool1.Name = "tool1"
        Me.tool1.Size = New System.Drawing.Size(67, 22)
        '
        'chOutOld
        '
        Me.chOutOld.HeaderText = "ساعت"
        Me.chOutOld.MaxInputLength = 5
        Me.chOutOld.Name = "chOutOld"
        Me.chOutOld.ReadOnly = True
        Me.chOutOld.Visible = False
        Me.chOutOld.Width = 45
        '
        'chOut
        '
        Me.chOut.ContextMenuStrip = Me.RecordsCMS
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.White
        Me.chOut.DefaultCellStyle = DataGridViewCellStyle23
        Me.chOut.HeaderText = "خروج"
        Me.chOut.MaxInputLength = 5
        Me.chOut.Name = "chOut"
        Me.chOut.Width = 45
        '
        'chDef
        '
        Me.chDef.ContextMenuStrip = Me.RecordsCMS
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        Me.chDef.DefaultCellStyle = DataGridViewCellStyle24
        Me.chDef.HeaderText = "حضور"
        Me.chDef.MaxInputLength = 5
        Me.chDef.Name = "chDef"
        Me.chDef.Width = 45
        '
        'chDes
        '
        Me.chDes.ContextMenuStrip = Me.RecordsCMS
        Me.chDes.HeaderText = "شرح"
        Me.chDes.Name = "chDes"
        Me.chDes.Width = 70
        '
        'chDailyWork
        '
        Me.chDailyWork.ContextMenuStrip = Me.RecordsCMS
        Me.chDailyWork.HeaderText = "گزارش کار روزانه"
        Me.chDailyWork.Name = "chDailyWork"
        Me.chDailyWork.ReadOnly = True
        Me.chDailyWork.Width = 3000
        '
        'bLateOk
        '
        Me.bLateOk.HeaderText = "دیرکرد موجه"
        Me.bLateOk.Name = "bLateOk"
        Me.bLateOk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bLateOk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.bLateOk.Visible = False
        '
        'bInKartOk
        '
        Me.bInKartOk.HeaderText = "نزدن کارت ورود موجه"
        Me.bInKartOk.Name = "bInKartOk"
        Me.bInKartOk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bInKartOk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.bInKartOk.Visible = False
        Me.bInKartOk.Width = 45
        '
        'bEndOk
        '
        Me.bEndOk.HeaderText = "ماندن موجه"
        Me.bEndOk.Name = "bEndOk"
        Me.bEndOk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bEndOk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.bEndOk.Visible = False
        Me.bEndOk.Width = 35
        '
        'bOutKartOk
        '
        Me.bOutKartOk.HeaderText = "نزدن کارت خروج موجه"
        Me.bOutKartOk.Name = "bOutKartOk"
        Me.bOutKartOk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bOutKartOk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.bOutKartOk.Visible = False
        '
        'bDailyWorkOk
        '
        Me.bDailyWorkOk.HeaderText = "نداشتن گزارش کارموجه"
        Me.bDailyWorkOk.Name = "bDailyWorkOk"
        Me.bDailyWorkOk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bDailyWorkOk.Visible = False
        Me.bDailyWorkOk.Width = 40
        '
        'bParticularDay
        '
        Me.bParticularDay.HeaderText = "روز ویژه"
        Me.bParticularDay.Name = "bParticularDay"
        Me.bParticularDay.Visible = False
        '
        'CMSWork
        '
        Me.CMSWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMSWork.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolWork0})
        Me.CMSWork.Name = "ContextMenuStrip1"
        Me.CMSWork.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CMSWork.Size = New System.Drawing.Size(202, 26)
        '
        'toolWork0
        '
        Me.toolWork0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.toolWork0.Name = "toolWork0"
        Me.toolWork0.Size = New System.Drawing.Size(201, 22)
        Me.toolWork0.Text = "نداشتن گزارش کار موجه"
        '
        'lblAz
        '
        Me.lblAz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAz.ForeColor = System.Drawing.Color.White
        Me.lblAz.Location = New System.Drawing.Point(785, 14)
        Me.lblAz.Name = "lblAz"
        Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAz.Size = New System.Drawing.Size(31, 16)
        Me.lblAz.TabIndex = 1045
        Me.lblAz.Text = ": ماه"
        '
        'cmbMonth
        '
        Me.cmbMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.Items.AddRange(New Object() {"فروردين", "ارديبهشت", "خرداد", "تير ", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"})
        Me.cmbMonth.Location = New System.Drawing.Point(728, 11)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbMonth.Size = New System.Drawing.Size(82, 21)
        Me.cmbMonth.TabIndex = 1041
        '
        'FaMonthView1
        '
        Me.FaMonthView1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FaMonthView1.IsNull = False
        Me.FaMonthView1.Location = New System.Drawing.Point(311, 82)
        Me.FaMonthView1.Name = "FaMonthView1"
        Me.FaMonthView1.SelectedDateTime = New Date(2007, 2, 4, 17, 10, 52, 93)
        Me.FaMonthView1.TabIndex = 1101
        Me.FaMonthView1.Tag = "0"
        Me.FaMonthView1.Visible = False
        '
        'cmbUCd
        '
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(548, -2)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(109, 21)
        Me.cmbUCd.TabIndex = 1095
        Me.cmbUCd.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(6, 533)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(89, 25)
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(6, 559)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(89, 24)
        Me.btnExit.TabIndex = 1094
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(274, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(40, 17)
        Me.Label20.TabIndex = 1075
        Me.Label20.Text = ": تاریخ"
        '
        'lblPersonnelStrapId
        '
        Me.lblPersonnelStrapId.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblPersonnelStrapId.Enabled = False
        Me.lblPersonnelStrapId.Location = New System.Drawing.Point(4, 10)
        Me.lblPersonnelStrapId.MaxLength = 100
        Me.lblPersonnelStrapId.Name = "lblPersonnelStrapId"
        Me.lblPersonnelStrapId.Size = New System.Drawing.Size(26, 21)
        Me.lblPersonnelStrapId.TabIndex = 1103
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(945, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(66, 19)
        Me.Label7.TabIndex = 1064
        Me.Label7.Text = ": نام پرسنل"
        '
        'HoursBox
        '
        Me.HoursBox.BackColor = System.Drawing.Color.White
        Me.HoursBox.Location = New System.Drawing.Point(1, 13)
        Me.HoursBox.MaxLength = 3
        Me.HoursBox.Name = "h4"
        Me.HoursBox.Size = New System.Drawing.Size(53, 21)
        Me.HoursBox.TabIndex = 1089
        '
        'grpTime
        '
        Me.grpTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTime.Controls.Add(Me.grpInput)
        Me.grpTime.Controls.Add(Me.btnStrap)
        Me.grpTime.Controls.Add(Me.dgStrap)
        Me.grpTime.Location = New System.Drawing.Point(489, 176)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(567, 352)
        Me.grpTime.TabIndex = 1092
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "فیش حقوقی"
        '
        'grpInput
        '
        Me.grpInput.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.grpInput.Controls.Add(Me.txtAccountNo)
        Me.grpInput.Controls.Add(Me.Label19)
        Me.grpInput.Controls.Add(Me.txtKartNumber)
        Me.grpInput.Controls.Add(Me.mskDate)
        Me.grpInput.Controls.Add(Me.Label13)
        Me.grpInput.Controls.Add(Me.lblPersonnelStrapId)
        Me.grpInput.Controls.Add(Me.txtDate)
        Me.grpInput.Controls.Add(Me.Label20)
        Me.grpInput.Location = New System.Drawing.Point(30, 158)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(337, 59)
        Me.grpInput.TabIndex = 1115
        Me.grpInput.TabStop = False
        Me.grpInput.Visible = False
        '
        'txtAccountNo
        '
        Me.txtAccountNo.Location = New System.Drawing.Point(3, 35)
        Me.txtAccountNo.MaxLength = 30
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(219, 21)
        Me.txtAccountNo.TabIndex = 1122
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(226, 33)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(103, 23)
        Me.Label19.TabIndex = 1123
        Me.Label19.Text = ": ش/حساب بانکی"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtKartNumber
        '
        Me.txtKartNumber.Location = New System.Drawing.Point(32, 10)
        Me.txtKartNumber.MaxLength = 2
        Me.txtKartNumber.Name = "txtKartNumber"
        Me.txtKartNumber.Size = New System.Drawing.Size(51, 21)
        Me.txtKartNumber.TabIndex = 1121
        '
        'mskDate
        '
        Me.mskDate.Location = New System.Drawing.Point(142, 10)
        Me.mskDate.Mask = "13##/##/##"
        Me.mskDate.Name = "mskDate"
        Me.mskDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskDate.Size = New System.Drawing.Size(80, 21)
        Me.mskDate.TabIndex = 1076
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(84, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 1120
        Me.Label13.Text = ": ش کارت"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(223, 10)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(52, 21)
        Me.txtDate.TabIndex = 1077
        '
        'btnStrap
        '
        Me.btnStrap.BackColor = System.Drawing.SystemColors.Info
        Me.btnStrap.Location = New System.Drawing.Point(341, 36)
        Me.btnStrap.Name = "btnStrap"
        Me.btnStrap.Size = New System.Drawing.Size(43, 41)
        Me.btnStrap.TabIndex = 1114
        Me.btnStrap.Text = "صدور فیش"
        Me.btnStrap.UseVisualStyleBackColor = False
        Me.btnStrap.Visible = False
        '
        'dgStrap
        '
        Me.dgStrap.AllowUserToAddRows = False
        Me.dgStrap.AllowUserToDeleteRows = False
        Me.dgStrap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgStrap.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgStrap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStrap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FirstColumn, Me.SecondColumn, Me.ThirdColumn})
        Me.dgStrap.Location = New System.Drawing.Point(-1, 14)
        Me.dgStrap.Name = "dgStrap"
        Me.dgStrap.RowHeadersVisible = False
        Me.dgStrap.RowHeadersWidth = 4
        Me.dgStrap.Size = New System.Drawing.Size(521, 335)
        Me.dgStrap.TabIndex = 1
        '
        'FirstColumn
        '
        Me.FirstColumn.HeaderText = "شماره"
        Me.FirstColumn.Name = "col0"
        Me.FirstColumn.Visible = False
        Me.FirstColumn.Width = 50
        '
        'SecondColumn
        '
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.Silver
        Me.SecondColumn.DefaultCellStyle = DataGridViewCellStyle25
        Me.SecondColumn.HeaderText = "نام پرسنل"
        Me.SecondColumn.Name = "col1"
        Me.SecondColumn.Width = 330
        '
        'ThirdColumn
        '
        Me.ThirdColumn.HeaderText = "تاریخ"
        Me.ThirdColumn.Name = "col2"
        Me.ThirdColumn.Width = 165
        '
        'dgGratuity
        '
        Me.dgGratuity.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgGratuity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgGratuity.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colR, Me.colAdd, Me.colDes, Me.colPrice, Me.iGratuityCd, Me.iNo})
        Me.dgGratuity.Location = New System.Drawing.Point(-9, 247)
        Me.dgGratuity.Name = "dgGratuity"
        Me.dgGratuity.Size = New System.Drawing.Size(498, 226)
        Me.dgGratuity.TabIndex = 1102
        Me.dgGratuity.Visible = False
        '
        'colR
        '
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colR.DefaultCellStyle = DataGridViewCellStyle26
        Me.colR.HeaderText = "رج"
        Me.colR.Name = "colR"
        Me.colR.ReadOnly = True
        Me.colR.Visible = False
        Me.colR.Width = 40
        '
        'colAdd
        '
        Me.colAdd.HeaderText = "اضافه/کسر"
        Me.colAdd.Items.AddRange(New Object() {"اضافه", "کسر"})
        Me.colAdd.Name = "colAdd"
        Me.colAdd.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAdd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAdd.Width = 92
        '
        'colDes
        '
        Me.colDes.FillWeight = 500.0!
        Me.colDes.HeaderText = "شرح پاداش/ جریمه"
        Me.colDes.Name = "colDes"
        Me.colDes.Width = 240
        '
        'colPrice
        '
        Me.colPrice.HeaderText = "مبلغ "
        Me.colPrice.Name = "colPrice"
        Me.colPrice.Width = 55
        '
        'iGratuityCd
        '
        Me.iGratuityCd.HeaderText = "کد پاداش"
        Me.iGratuityCd.Name = "iGratuityCd"
        '
        'iNo
        '
        Me.iNo.HeaderText = "تعداد"
        Me.iNo.Name = "iNo"
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Black
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(4, 6)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(44, 52)
        Me.btnPrint.TabIndex = 1143
        Me.btnPrint.Text = "چاپ"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(481, 532)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 1118
        '
        'txtWorkNo
        '
        Me.txtWorkNo.Location = New System.Drawing.Point(0, 35)
        Me.txtWorkNo.MaxLength = 2
        Me.txtWorkNo.Name = "txtWorkNo"
        Me.txtWorkNo.Size = New System.Drawing.Size(26, 21)
        Me.txtWorkNo.TabIndex = 1119
        '
        'lblWorkNo
        '
        Me.lblWorkNo.BackColor = System.Drawing.Color.Transparent
        Me.lblWorkNo.ForeColor = System.Drawing.Color.White
        Me.lblWorkNo.Location = New System.Drawing.Point(28, 38)
        Me.lblWorkNo.Name = "lblWorkNo"
        Me.lblWorkNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorkNo.Size = New System.Drawing.Size(118, 21)
        Me.lblWorkNo.TabIndex = 1118
        Me.lblWorkNo.Text = ": تعداد روزهای کاری"
        '
        'txtLateNo
        '
        Me.txtLateNo.Location = New System.Drawing.Point(663, 38)
        Me.txtLateNo.MaxLength = 2
        Me.txtLateNo.Name = "txtLateNo"
        Me.txtLateNo.Size = New System.Drawing.Size(24, 21)
        Me.txtLateNo.TabIndex = 1104
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(457, 118)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(61, 14)
        Me.Label14.TabIndex = 1123
        Me.Label14.Text = ": توضیحات"
        '
        'txtMSG
        '
        Me.txtMSG.Location = New System.Drawing.Point(68, 115)
        Me.txtMSG.Multiline = True
        Me.txtMSG.Name = "txtMSG"
        Me.txtMSG.Size = New System.Drawing.Size(389, 20)
        Me.txtMSG.TabIndex = 1122
        Me.txtMSG.Text = "با تشکر"
        '
        'cmbYear
        '
        Me.cmbYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbYear.FormattingEnabled = True
        Me.cmbYear.Items.AddRange(New Object() {"1383", "1384", "1385", "1386", "1387", "1388"})
        Me.cmbYear.Location = New System.Drawing.Point(672, 11)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbYear.Size = New System.Drawing.Size(55, 21)
        Me.cmbYear.TabIndex = 1123
        '
        'cmbU
        '
        Me.cmbU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(811, 11)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(123, 21)
        Me.cmbU.TabIndex = 1062
        '
        'MinutesBox
        '
        Me.MinutesBox.BackColor = System.Drawing.Color.White
        Me.MinutesBox.Location = New System.Drawing.Point(60, 13)
        Me.MinutesBox.MaxLength = 2
        Me.MinutesBox.Name = "m4"
        Me.MinutesBox.Size = New System.Drawing.Size(24, 21)
        Me.MinutesBox.TabIndex = 1087
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(53, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 1091
        Me.Label5.Text = ": "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(85, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 1090
        Me.Label1.Text = ": حضور"
        '
        'dgSalary
        '
        Me.dgSalary.AllowUserToAddRows = False
        Me.dgSalary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSalary.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgSalary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSalary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SalaryCd, Me.SalaryDay, Me.SalaryDate, Me.coliFix, Me.coliHour, Me.coliIncreaseHour, Me.coliByLawGeneral, Me.coliByLawUnit, Me.bInsurance, Me.bBenefit})
        Me.dgSalary.Enabled = False
        Me.dgSalary.Location = New System.Drawing.Point(-3, 0)
        Me.dgSalary.Name = "dgSalary"
        Me.dgSalary.RowHeadersVisible = False
        Me.dgSalary.RowHeadersWidth = 4
        Me.dgSalary.Size = New System.Drawing.Size(523, 44)
        Me.dgSalary.TabIndex = 1105
        '
        'SalaryCd
        '
        Me.SalaryCd.HeaderText = "کد"
        Me.SalaryCd.Name = "SalaryCd"
        Me.SalaryCd.Visible = False
        Me.SalaryCd.Width = 5
        '
        'SalaryDay
        '
        Me.SalaryDay.HeaderText = "روز"
        Me.SalaryDay.Name = "SalaryDay"
        Me.SalaryDay.Visible = False
        Me.SalaryDay.Width = 75
        '
        'SalaryDate
        '
        Me.SalaryDate.HeaderText = "تاریخ"
        Me.SalaryDate.HorizontalAlignment = System.Drawing.StringAlignment.Near
        Me.SalaryDate.Name = "SalaryDate"
        Me.SalaryDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SalaryDate.SelectedDateTime = New Date(CType(0, Long))
        Me.SalaryDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SalaryDate.Theme = FarsiLibrary.Win.Enums.ThemeTypes.Office2000
        Me.SalaryDate.VerticalAlignment = System.Drawing.StringAlignment.Near
        Me.SalaryDate.Visible = False
        Me.SalaryDate.Width = 80
        '
        'coliFix
        '
        DataGridViewCellStyle27.Format = "###,###,###"
        DataGridViewCellStyle27.NullValue = Nothing
        Me.coliFix.DefaultCellStyle = DataGridViewCellStyle27
        Me.coliFix.HeaderText = " ثابت"
        Me.coliFix.Name = "coliFix"
        Me.coliFix.Width = 80
        '
        'coliHour
        '
        Me.coliHour.HeaderText = "ساعتی"
        Me.coliHour.Name = "coliHour"
        Me.coliHour.Width = 80
        '
        'coliIncreaseHour
        '
        Me.coliIncreaseHour.HeaderText = "اضافه کاری"
        Me.coliIncreaseHour.Name = "coliIncreaseHour"
        '
        'coliByLawGeneral
        '
        Me.coliByLawGeneral.HeaderText = "انظباطی"
        Me.coliByLawGeneral.Name = "coliByLawGeneral"
        Me.coliByLawGeneral.Width = 75
        '
        'coliByLawUnit
        '
        Me.coliByLawUnit.HeaderText = "واحد"
        Me.coliByLawUnit.MaxInputLength = 100
        Me.coliByLawUnit.Name = "coliByLawUnit"
        Me.coliByLawUnit.Width = 75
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
        Me.bBenefit.Width = 75
        '
        'grpGratuality
        '
        Me.grpGratuality.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGratuality.Controls.Add(Me.btnFactor)
        Me.grpGratuality.Controls.Add(Me.Label12)
        Me.grpGratuality.Controls.Add(Me.txtMSG)
        Me.grpGratuality.Controls.Add(Me.Label14)
        Me.grpGratuality.Controls.Add(Me.dgGratuityManual)
        Me.grpGratuality.Controls.Add(Me.dgSalary)
        Me.grpGratuality.Location = New System.Drawing.Point(489, 53)
        Me.grpGratuality.Name = "grpGratuality"
        Me.grpGratuality.Size = New System.Drawing.Size(522, 137)
        Me.grpGratuality.TabIndex = 1126
        Me.grpGratuality.TabStop = False
        Me.grpGratuality.Text = "تعیین پاداش و جریمه "
        '
        'btnFactor
        '
        Me.btnFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFactor.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnFactor.ForeColor = System.Drawing.Color.White
        Me.btnFactor.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFactor.Location = New System.Drawing.Point(2, 116)
        Me.btnFactor.Name = "btnFactor"
        Me.btnFactor.Size = New System.Drawing.Size(63, 21)
        Me.btnFactor.TabIndex = 1146
        Me.btnFactor.Text = "فاکتورها"
        Me.btnFactor.UseVisualStyleBackColor = False
        Me.btnFactor.Visible = False
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(148, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(372, 14)
        Me.Label12.TabIndex = 1125
        Me.Label12.Text = " بی عیدی یعنی مقدار اضافه یا کسر در محاسبه مقدار عیدی لحاظ نشود"
        '
        'dgGratuityManual
        '
        Me.dgGratuityManual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgGratuityManual.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgGratuityManual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgGratuityManual.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId2, Me.colAccHidden, Me.colAdd2, Me.colDes2, Me.colPrice2})
        Me.dgGratuityManual.Location = New System.Drawing.Point(-1, 47)
        Me.dgGratuityManual.MultiSelect = False
        Me.dgGratuityManual.Name = "dgGratuityManual"
        Me.dgGratuityManual.RowHeadersWidth = 21
        Me.dgGratuityManual.Size = New System.Drawing.Size(521, 53)
        Me.dgGratuityManual.TabIndex = 1124
        '
        'colId2
        '
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colId2.DefaultCellStyle = DataGridViewCellStyle28
        Me.colId2.HeaderText = "رج"
        Me.colId2.Name = "colId2"
        Me.colId2.ReadOnly = True
        Me.colId2.Visible = False
        Me.colId2.Width = 5
        '
        'colAccHidden
        '
        Me.colAccHidden.HeaderText = "بی عیدی"
        Me.colAccHidden.Name = "colAccHidden"
        Me.colAccHidden.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAccHidden.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAccHidden.Width = 80
        '
        'colAdd2
        '
        Me.colAdd2.HeaderText = "اضافه/کسر"
        Me.colAdd2.Items.AddRange(New Object() {"اضافه", "کسر"})
        Me.colAdd2.Name = "colAdd2"
        Me.colAdd2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAdd2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAdd2.Width = 95
        '
        'colDes2
        '
        Me.colDes2.FillWeight = 500.0!
        Me.colDes2.HeaderText = "شرح پاداش/ جریمه"
        Me.colDes2.MaxInputLength = 500
        Me.colDes2.Name = "colDes2"
        Me.colDes2.Width = 255
        '
        'colPrice2
        '
        Me.colPrice2.HeaderText = "مبلغ "
        Me.colPrice2.Name = "colPrice2"
        Me.colPrice2.Width = 50
        '
        'lblEidi
        '
        Me.lblEidi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEidi.ForeColor = System.Drawing.Color.White
        Me.lblEidi.Location = New System.Drawing.Point(568, 31)
        Me.lblEidi.Name = "lblEidi"
        Me.lblEidi.Size = New System.Drawing.Size(101, 16)
        Me.lblEidi.TabIndex = 1116
        '
        'chkEidi
        '
        Me.chkEidi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEidi.ForeColor = System.Drawing.Color.White
        Me.chkEidi.Location = New System.Drawing.Point(576, 9)
        Me.chkEidi.Name = "chkEidi"
        Me.chkEidi.Size = New System.Drawing.Size(90, 18)
        Me.chkEidi.TabIndex = 1146
        Me.chkEidi.Text = "اعمال عیدی:"
        Me.chkEidi.UseVisualStyleBackColor = True
        '
        'btnDeleteStrap
        '
        Me.btnDeleteStrap.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteStrap.ForeColor = System.Drawing.Color.Black
        Me.btnDeleteStrap.Location = New System.Drawing.Point(52, 38)
        Me.btnDeleteStrap.Name = "btnDeleteStrap"
        Me.btnDeleteStrap.Size = New System.Drawing.Size(51, 21)
        Me.btnDeleteStrap.TabIndex = 1124
        Me.btnDeleteStrap.Text = "حذف "
        Me.btnDeleteStrap.UseVisualStyleBackColor = False
        '
        'txtParticular
        '
        Me.txtParticular.BackColor = System.Drawing.SystemColors.Info
        Me.txtParticular.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtParticular.Enabled = False
        Me.txtParticular.Location = New System.Drawing.Point(959, 189)
        Me.txtParticular.MaxLength = 2
        Me.txtParticular.Name = "txtParticular"
        Me.txtParticular.Size = New System.Drawing.Size(33, 14)
        Me.txtParticular.TabIndex = 1131
        Me.txtParticular.Text = "20:00"
        '
        'txtDailyWorkNo
        '
        Me.txtDailyWorkNo.Location = New System.Drawing.Point(333, 38)
        Me.txtDailyWorkNo.MaxLength = 2
        Me.txtDailyWorkNo.Name = "txtDailyWorkNo"
        Me.txtDailyWorkNo.Size = New System.Drawing.Size(24, 21)
        Me.txtDailyWorkNo.TabIndex = 1135
        '
        'lblDailyWork
        '
        Me.lblDailyWork.BackColor = System.Drawing.Color.Red
        Me.lblDailyWork.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDailyWork.Location = New System.Drawing.Point(357, 38)
        Me.lblDailyWork.Name = "lblDailyWork"
        Me.lblDailyWork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDailyWork.Size = New System.Drawing.Size(154, 21)
        Me.lblDailyWork.TabIndex = 1134
        Me.lblDailyWork.Text = "نداشتن گزارش کارغیرموجه"
        '
        'grpDown
        '
        Me.grpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDown.Controls.Add(Me.cmbUCd)
        Me.grpDown.Controls.Add(Me.lblMsg)
        Me.grpDown.Controls.Add(Me.txtEndNo)
        Me.grpDown.Controls.Add(Me.txtEndOkNo)
        Me.grpDown.Controls.Add(Me.txtParticularDayNo)
        Me.grpDown.Controls.Add(Me.lblEnd)
        Me.grpDown.Controls.Add(Me.PrimaryCheckBox)
        Me.grpDown.Controls.Add(Me.lblKartOk)
        Me.grpDown.Controls.Add(Me.txtKartOkNo)
        Me.grpDown.Controls.Add(Me.lblEndOk)
        Me.grpDown.Controls.Add(Me.lblParticularDay)
        Me.grpDown.Controls.Add(Me.lblKart)
        Me.grpDown.Controls.Add(Me.txtDailyWorkOkNo)
        Me.grpDown.Controls.Add(Me.txtKartNo)
        Me.grpDown.Controls.Add(Me.lblDailyWorkOk)
        Me.grpDown.Controls.Add(Me.txtDailyWorkNo)
        Me.grpDown.Controls.Add(Me.lblDailyWork)
        Me.grpDown.Controls.Add(Me.txtLateOkNo)
        Me.grpDown.Controls.Add(Me.lblLateOk)
        Me.grpDown.Controls.Add(Me.txtLateNo)
        Me.grpDown.Controls.Add(Me.lblLate)
        Me.grpDown.Controls.Add(Me.HoursBox)
        Me.grpDown.Controls.Add(Me.MinutesBox)
        Me.grpDown.Controls.Add(Me.Label1)
        Me.grpDown.Controls.Add(Me.Label5)
        Me.grpDown.Controls.Add(Me.StatusLabel)
        Me.grpDown.Controls.Add(Me.lblWorkNo)
        Me.grpDown.Controls.Add(Me.CodeBox)
        Me.grpDown.Controls.Add(Me.txtWorkNo)
        Me.grpDown.Location = New System.Drawing.Point(96, 529)
        Me.grpDown.Name = "grpDown"
        Me.grpDown.Size = New System.Drawing.Size(799, 62)
        Me.grpDown.TabIndex = 1136
        Me.grpDown.TabStop = False
        Me.grpDown.Text = " تعداد روزهای  :"
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(72, 3)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(633, 13)
        Me.lblMsg.TabIndex = 1117
        Me.lblMsg.Visible = False
        '
        'txtEndNo
        '
        Me.txtEndNo.Location = New System.Drawing.Point(511, 39)
        Me.txtEndNo.MaxLength = 2
        Me.txtEndNo.Name = "txtEndNo"
        Me.txtEndNo.Size = New System.Drawing.Size(24, 21)
        Me.txtEndNo.TabIndex = 1150
        '
        'txtEndOkNo
        '
        Me.txtEndOkNo.Location = New System.Drawing.Point(511, 18)
        Me.txtEndOkNo.MaxLength = 2
        Me.txtEndOkNo.Name = "txtEndOkNo"
        Me.txtEndOkNo.Size = New System.Drawing.Size(24, 21)
        Me.txtEndOkNo.TabIndex = 1152
        '
        'txtParticularDayNo
        '
        Me.txtParticularDayNo.Location = New System.Drawing.Point(135, 16)
        Me.txtParticularDayNo.MaxLength = 2
        Me.txtParticularDayNo.Name = "txtParticularDayNo"
        Me.txtParticularDayNo.Size = New System.Drawing.Size(24, 21)
        Me.txtParticularDayNo.TabIndex = 1148
        '
        'lblEnd
        '
        Me.lblEnd.BackColor = System.Drawing.Color.Red
        Me.lblEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnd.ForeColor = System.Drawing.Color.Black
        Me.lblEnd.Location = New System.Drawing.Point(535, 38)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnd.Size = New System.Drawing.Size(128, 21)
        Me.lblEnd.TabIndex = 1154
        Me.lblEnd.Text = "تاخیر خروج غیر موجه"
        '
        'PrimaryCheckBox
        '
        Me.PrimaryCheckBox.ForeColor = System.Drawing.Color.White
        Me.PrimaryCheckBox.Location = New System.Drawing.Point(134, 37)
        Me.PrimaryCheckBox.Name = "chk1"
        Me.PrimaryCheckBox.Size = New System.Drawing.Size(61, 23)
        Me.PrimaryCheckBox.TabIndex = 1144
        Me.PrimaryCheckBox.Text = "ساعت "
        Me.PrimaryCheckBox.UseVisualStyleBackColor = True
        '
        'lblKartOk
        '
        Me.lblKartOk.BackColor = System.Drawing.Color.White
        Me.lblKartOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKartOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblKartOk.ForeColor = System.Drawing.Color.Blue
        Me.lblKartOk.Location = New System.Drawing.Point(219, 17)
        Me.lblKartOk.Name = "lblKartOk"
        Me.lblKartOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKartOk.Size = New System.Drawing.Size(114, 21)
        Me.lblKartOk.TabIndex = 1157
        Me.lblKartOk.Text = "نزدن کارت موجه"
        '
        'txtKartOkNo
        '
        Me.txtKartOkNo.Location = New System.Drawing.Point(196, 17)
        Me.txtKartOkNo.MaxLength = 2
        Me.txtKartOkNo.Name = "txtKartOkNo"
        Me.txtKartOkNo.Size = New System.Drawing.Size(23, 21)
        Me.txtKartOkNo.TabIndex = 1158
        '
        'lblEndOk
        '
        Me.lblEndOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEndOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEndOk.Location = New System.Drawing.Point(535, 18)
        Me.lblEndOk.Name = "lblEndOk"
        Me.lblEndOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndOk.Size = New System.Drawing.Size(128, 21)
        Me.lblEndOk.TabIndex = 1153
        Me.lblEndOk.Text = "تاخیر خروج موجه"
        '
        'lblParticularDay
        '
        Me.lblParticularDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblParticularDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblParticularDay.ForeColor = System.Drawing.Color.Black
        Me.lblParticularDay.Location = New System.Drawing.Point(159, 17)
        Me.lblParticularDay.Name = "lblParticularDay"
        Me.lblParticularDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParticularDay.Size = New System.Drawing.Size(37, 20)
        Me.lblParticularDay.TabIndex = 1147
        Me.lblParticularDay.Text = "ویژه"
        '
        'lblKart
        '
        Me.lblKart.BackColor = System.Drawing.Color.White
        Me.lblKart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblKart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblKart.Location = New System.Drawing.Point(219, 38)
        Me.lblKart.Name = "lblKart"
        Me.lblKart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKart.Size = New System.Drawing.Size(114, 21)
        Me.lblKart.TabIndex = 1139
        Me.lblKart.Text = "نزدن کارت غیر موجه"
        '
        'txtDailyWorkOkNo
        '
        Me.txtDailyWorkOkNo.Location = New System.Drawing.Point(333, 17)
        Me.txtDailyWorkOkNo.MaxLength = 2
        Me.txtDailyWorkOkNo.Name = "txtDailyWorkOkNo"
        Me.txtDailyWorkOkNo.Size = New System.Drawing.Size(24, 21)
        Me.txtDailyWorkOkNo.TabIndex = 1156
        '
        'txtKartNo
        '
        Me.txtKartNo.Location = New System.Drawing.Point(196, 38)
        Me.txtKartNo.MaxLength = 2
        Me.txtKartNo.Name = "txtKartNo"
        Me.txtKartNo.Size = New System.Drawing.Size(23, 21)
        Me.txtKartNo.TabIndex = 1140
        '
        'lblDailyWorkOk
        '
        Me.lblDailyWorkOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDailyWorkOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDailyWorkOk.Location = New System.Drawing.Point(357, 18)
        Me.lblDailyWorkOk.Name = "lblDailyWorkOk"
        Me.lblDailyWorkOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDailyWorkOk.Size = New System.Drawing.Size(154, 20)
        Me.lblDailyWorkOk.TabIndex = 1155
        Me.lblDailyWorkOk.Text = "نداشتن گزارش کار موجه"
        '
        'txtLateOkNo
        '
        Me.txtLateOkNo.Location = New System.Drawing.Point(663, 17)
        Me.txtLateOkNo.MaxLength = 2
        Me.txtLateOkNo.Name = "txtLateOkNo"
        Me.txtLateOkNo.Size = New System.Drawing.Size(24, 21)
        Me.txtLateOkNo.TabIndex = 1145
        '
        'lblLateOk
        '
        Me.lblLateOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLateOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLateOk.ForeColor = System.Drawing.Color.Black
        Me.lblLateOk.Location = New System.Drawing.Point(687, 17)
        Me.lblLateOk.Name = "lblLateOk"
        Me.lblLateOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLateOk.Size = New System.Drawing.Size(112, 21)
        Me.lblLateOk.TabIndex = 1146
        Me.lblLateOk.Text = "تاخیر ورود موجه"
        '
        'lblLate
        '
        Me.lblLate.BackColor = System.Drawing.Color.Red
        Me.lblLate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLate.ForeColor = System.Drawing.Color.Black
        Me.lblLate.Location = New System.Drawing.Point(687, 38)
        Me.lblLate.Name = "lblLate"
        Me.lblLate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLate.Size = New System.Drawing.Size(112, 21)
        Me.lblLate.TabIndex = 1138
        Me.lblLate.Text = "تاخیر ورود غیر موجه"
        '
        'StatusLabel
        '
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Location = New System.Drawing.Point(28, 37)
        Me.StatusLabel.Name = "l1"
        Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusLabel.Size = New System.Drawing.Size(110, 20)
        Me.StatusLabel.TabIndex = 1141
        Me.StatusLabel.Text = ": ساعت اضافه کاری"
        Me.StatusLabel.Visible = False
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(1, 36)
        Me.CodeBox.MaxLength = 2
        Me.CodeBox.Name = "c"
        Me.CodeBox.Size = New System.Drawing.Size(24, 21)
        Me.CodeBox.TabIndex = 1142
        '
        'txtLate
        '
        Me.txtLate.BackColor = System.Drawing.SystemColors.Info
        Me.txtLate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLate.Enabled = False
        Me.txtLate.Location = New System.Drawing.Point(843, 86)
        Me.txtLate.MaxLength = 2
        Me.txtLate.Name = "txtLate"
        Me.txtLate.Size = New System.Drawing.Size(38, 14)
        Me.txtLate.TabIndex = 1137
        Me.txtLate.Text = "09:00"
        '
        'txtEnd
        '
        Me.txtEnd.BackColor = System.Drawing.SystemColors.Info
        Me.txtEnd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEnd.Enabled = False
        Me.txtEnd.Location = New System.Drawing.Point(724, 124)
        Me.txtEnd.MaxLength = 2
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(39, 14)
        Me.txtEnd.TabIndex = 1136
        Me.txtEnd.Text = "20:00"
        '
        'lblHelp
        '
        Me.lblHelp.BackColor = System.Drawing.SystemColors.Info
        Me.lblHelp.Location = New System.Drawing.Point(9, 7)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(999, 282)
        Me.lblHelp.TabIndex = 1139
        Me.lblHelp.Text = resources.GetString("lblHelp.Text")
        '
        'grpHelp
        '
        Me.grpHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHelp.BackColor = System.Drawing.SystemColors.Info
        Me.grpHelp.Controls.Add(Me.GroupBox5)
        Me.grpHelp.Controls.Add(Me.GroupBox4)
        Me.grpHelp.Controls.Add(Me.Label16)
        Me.grpHelp.Controls.Add(Me.txtFix)
        Me.grpHelp.Controls.Add(Me.Label9)
        Me.grpHelp.Controls.Add(Me.nLateNo)
        Me.grpHelp.Controls.Add(Me.btnClose)
        Me.grpHelp.Controls.Add(Me.txtParticular)
        Me.grpHelp.Controls.Add(Me.txtLate)
        Me.grpHelp.Controls.Add(Me.txtEnd)
        Me.grpHelp.Controls.Add(Me.lblHelp)
        Me.grpHelp.Location = New System.Drawing.Point(0, -6)
        Me.grpHelp.Name = "grpHelp"
        Me.grpHelp.Size = New System.Drawing.Size(1, 590)
        Me.grpHelp.TabIndex = 1140
        Me.grpHelp.TabStop = False
        Me.grpHelp.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtInsurancePrice)
        Me.GroupBox5.Controls.Add(Me.txtInsuranceHour)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Location = New System.Drawing.Point(481, 435)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(514, 80)
        Me.GroupBox5.TabIndex = 1162
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "کسر بیمه برای پرسنل بیمه شده"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(285, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(218, 13)
        Me.Label3.TabIndex = 1162
        Me.Label3.Text = " کسر بیمه حداکثر تا  مبلغ بیمه می باشد. "
        '
        'txtInsurancePrice
        '
        Me.txtInsurancePrice.BackColor = System.Drawing.SystemColors.Info
        Me.txtInsurancePrice.Enabled = False
        Me.txtInsurancePrice.Location = New System.Drawing.Point(137, 24)
        Me.txtInsurancePrice.MaxLength = 5
        Me.txtInsurancePrice.Name = "txtInsurancePrice"
        Me.txtInsurancePrice.Size = New System.Drawing.Size(53, 21)
        Me.txtInsurancePrice.TabIndex = 1161
        '
        'txtInsuranceHour
        '
        Me.txtInsuranceHour.BackColor = System.Drawing.SystemColors.Info
        Me.txtInsuranceHour.Enabled = False
        Me.txtInsuranceHour.Location = New System.Drawing.Point(324, 24)
        Me.txtInsuranceHour.MaxLength = 5
        Me.txtInsuranceHour.Name = "txtInsuranceHour"
        Me.txtInsuranceHour.Size = New System.Drawing.Size(29, 21)
        Me.txtInsuranceHour.TabIndex = 1159
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(191, 27)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(307, 17)
        Me.Label18.TabIndex = 1157
        Me.Label18.Text = ": ساعت بیمه :                                    مبلغ بیمه  "
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtWorkHour)
        Me.GroupBox4.Controls.Add(Me.txtWorkHourSub)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.txtWorkRepSub)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtLateSub)
        Me.GroupBox4.Controls.Add(Me.txtKartSub)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(481, 253)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(513, 173)
        Me.GroupBox4.TabIndex = 1157
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "میزان جریمه ها"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(90, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(416, 13)
        Me.Label2.TabIndex = 1162
        Me.Label2.Text = "برای روزهای ویژه دیرکرد صبح- نزدن کارت- ننوشتن گزارش کار موجه می باشد ."
        '
        'txtWorkHour
        '
        Me.txtWorkHour.BackColor = System.Drawing.SystemColors.Info
        Me.txtWorkHour.Enabled = False
        Me.txtWorkHour.Location = New System.Drawing.Point(325, 93)
        Me.txtWorkHour.MaxLength = 2
        Me.txtWorkHour.Name = "txtWorkHour"
        Me.txtWorkHour.Size = New System.Drawing.Size(29, 21)
        Me.txtWorkHour.TabIndex = 1156
        Me.txtWorkHour.Text = "182"
        '
        'txtWorkHourSub
        '
        Me.txtWorkHourSub.BackColor = System.Drawing.SystemColors.Info
        Me.txtWorkHourSub.Enabled = False
        Me.txtWorkHourSub.Location = New System.Drawing.Point(139, 92)
        Me.txtWorkHourSub.MaxLength = 2
        Me.txtWorkHourSub.Name = "txtWorkHourSub"
        Me.txtWorkHourSub.Size = New System.Drawing.Size(51, 21)
        Me.txtWorkHourSub.TabIndex = 1155
        Me.txtWorkHourSub.Text = "2000"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(189, 95)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(278, 17)
        Me.Label15.TabIndex = 1154
        Me.Label15.Text = ": کسری کار از   182  ساعت به ازاء هر ساعت"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(98, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(405, 13)
        Me.Label4.TabIndex = 1153
        Me.Label4.Text = "اعمال جریمه حداکثر تا سقف مبلغ تعیین شده برای پاداش انظباطی می باشد. "
        '
        'txtWorkRepSub
        '
        Me.txtWorkRepSub.BackColor = System.Drawing.SystemColors.Info
        Me.txtWorkRepSub.Enabled = False
        Me.txtWorkRepSub.Location = New System.Drawing.Point(139, 68)
        Me.txtWorkRepSub.MaxLength = 2
        Me.txtWorkRepSub.Name = "txtWorkRepSub"
        Me.txtWorkRepSub.Size = New System.Drawing.Size(51, 21)
        Me.txtWorkRepSub.TabIndex = 1151
        Me.txtWorkRepSub.Text = "2000"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(192, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(112, 17)
        Me.Label17.TabIndex = 1143
        Me.Label17.Text = ": ننوشتن گزارش کار"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(192, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(99, 17)
        Me.Label11.TabIndex = 1019
        Me.Label11.Text = ": دیر کرد صبح "
        '
        'txtLateSub
        '
        Me.txtLateSub.BackColor = System.Drawing.SystemColors.Info
        Me.txtLateSub.Enabled = False
        Me.txtLateSub.Location = New System.Drawing.Point(139, 44)
        Me.txtLateSub.MaxLength = 2
        Me.txtLateSub.Name = "txtLateSub"
        Me.txtLateSub.Size = New System.Drawing.Size(51, 21)
        Me.txtLateSub.TabIndex = 1152
        Me.txtLateSub.Text = "2000"
        '
        'txtKartSub
        '
        Me.txtKartSub.BackColor = System.Drawing.SystemColors.Info
        Me.txtKartSub.Enabled = False
        Me.txtKartSub.Location = New System.Drawing.Point(139, 20)
        Me.txtKartSub.MaxLength = 2
        Me.txtKartSub.Name = "txtKartSub"
        Me.txtKartSub.Size = New System.Drawing.Size(51, 21)
        Me.txtKartSub.TabIndex = 1149
        Me.txtKartSub.Text = "500"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(192, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 1142
        Me.Label6.Text = ": نزدن کارت"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(897, 528)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(91, 13)
        Me.Label16.TabIndex = 1161
        Me.Label16.Text = ": ساعتی اضافی"
        '
        'txtFix
        '
        Me.txtFix.BackColor = System.Drawing.SystemColors.Info
        Me.txtFix.Location = New System.Drawing.Point(555, 549)
        Me.txtFix.MaxLength = 5
        Me.txtFix.Name = "txtFix"
        Me.txtFix.Size = New System.Drawing.Size(44, 21)
        Me.txtFix.TabIndex = 1160
        Me.txtFix.Text = "16:00"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(426, 553)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(560, 13)
        Me.Label9.TabIndex = 1159
        Me.Label9.Text = "شروع ساعت اضافه کاری برای پرسنلی که حقوق ثابت می گیرند از ساعت                به بعد محاس" & _
            "به می شود"
        '
        'nLateNo
        '
        Me.nLateNo.BackColor = System.Drawing.SystemColors.Info
        Me.nLateNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nLateNo.Enabled = False
        Me.nLateNo.Location = New System.Drawing.Point(92, 85)
        Me.nLateNo.MaxLength = 2
        Me.nLateNo.Name = "nLateNo"
        Me.nLateNo.Size = New System.Drawing.Size(17, 14)
        Me.nLateNo.TabIndex = 1158
        Me.nLateNo.Text = "3"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(4, 565)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 24)
        Me.btnClose.TabIndex = 1140
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.BackgroundImage = CType(resources.GetObject("btnHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Black
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHelp.Location = New System.Drawing.Point(53, 7)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(51, 28)
        Me.btnHelp.TabIndex = 1138
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnHelp.UseVisualStyleBackColor = False
        Me.btnHelp.Visible = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'btnIn
        '
        Me.btnIn.BackColor = System.Drawing.Color.White
        Me.btnIn.Location = New System.Drawing.Point(371, 1)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Size = New System.Drawing.Size(44, 20)
        Me.btnIn.TabIndex = 1144
        Me.btnIn.Text = " ورود"
        Me.btnIn.UseVisualStyleBackColor = False
        Me.btnIn.Visible = False
        '
        'btnRep
        '
        Me.btnRep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRep.BackColor = System.Drawing.Color.Transparent
        Me.btnRep.ForeColor = System.Drawing.Color.Black
        Me.btnRep.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRep.Location = New System.Drawing.Point(52, 38)
        Me.btnRep.Name = "btnRep"
        Me.btnRep.Size = New System.Drawing.Size(51, 21)
        Me.btnRep.TabIndex = 1145
        Me.btnRep.Text = "گزارش"
        Me.btnRep.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRep.UseVisualStyleBackColor = False
        Me.btnRep.Visible = False
        '
        'grpButton
        '
        Me.grpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpButton.Controls.Add(Me.btnPrint)
        Me.grpButton.Controls.Add(Me.btnRep)
        Me.grpButton.Controls.Add(Me.btnDeleteStrap)
        Me.grpButton.Controls.Add(Me.btnHelp)
        Me.grpButton.Controls.Add(Me.btnPrintSave)
        Me.grpButton.Location = New System.Drawing.Point(897, 522)
        Me.grpButton.Name = "grpButton"
        Me.grpButton.Size = New System.Drawing.Size(109, 61)
        Me.grpButton.TabIndex = 1147
        Me.grpButton.TabStop = False
        '
        'btnPrintSave
        '
        Me.btnPrintSave.BackColor = System.Drawing.Color.Transparent
        Me.btnPrintSave.ForeColor = System.Drawing.Color.Black
        Me.btnPrintSave.Location = New System.Drawing.Point(54, 7)
        Me.btnPrintSave.Name = "btnPrintSave"
        Me.btnPrintSave.Size = New System.Drawing.Size(50, 25)
        Me.btnPrintSave.TabIndex = 1125
        Me.btnPrintSave.Text = "ثبت"
        Me.btnPrintSave.UseVisualStyleBackColor = False
        '
        'cmbPSelect
        '
        Me.cmbPSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPSelect.FormattingEnabled = True
        Me.cmbPSelect.Items.AddRange(New Object() {"غیر کاربر IMS", "کاربر IMS", "پرسنل سابق", "تمام پرسنل"})
        Me.cmbPSelect.Location = New System.Drawing.Point(934, 11)
        Me.cmbPSelect.Name = "cmbPSelect"
        Me.cmbPSelect.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbPSelect.Size = New System.Drawing.Size(71, 21)
        Me.cmbPSelect.TabIndex = 1148
        '
        'btnNewStrap
        '
        Me.btnNewStrap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewStrap.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnNewStrap.ForeColor = System.Drawing.Color.White
        Me.btnNewStrap.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNewStrap.Location = New System.Drawing.Point(285, 397)
        Me.btnNewStrap.Name = "btnNewStrap"
        Me.btnNewStrap.Size = New System.Drawing.Size(44, 26)
        Me.btnNewStrap.TabIndex = 1150
        Me.btnNewStrap.Text = "جدید"
        Me.btnNewStrap.UseVisualStyleBackColor = False
        Me.btnNewStrap.Visible = False
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.DeleteCommand = Me.SqlDeleteCommand1
        Me.SqlDataAdapter1.InsertCommand = Me.SqlInsertCommand1
        Me.SqlDataAdapter1.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataAdapter1.UpdateCommand = Me.SqlUpdateCommand1
        '
        'btnOffCalculate
        '
        Me.btnOffCalculate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOffCalculate.Location = New System.Drawing.Point(495, 9)
        Me.btnOffCalculate.Name = "btnOffCalculate"
        Me.btnOffCalculate.Size = New System.Drawing.Size(72, 38)
        Me.btnOffCalculate.TabIndex = 1165
        Me.btnOffCalculate.Text = "محاسبه مرخصی"
        Me.btnOffCalculate.UseVisualStyleBackColor = True
        '
        'frmPersonnelStrap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(1008, 584)
        Me.Controls.Add(Me.grpHelp)
        Me.Controls.Add(Me.dgGratuity)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.grpGratuality)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbYear)
        Me.Controls.Add(Me.grpTime)
        Me.Controls.Add(Me.FaMonthView1)
        Me.Controls.Add(Me.grpDown)
        Me.Controls.Add(Me.cmbU)
        Me.Controls.Add(Me.btnIn)
        Me.Controls.Add(Me.cmbMonth)
        Me.Controls.Add(Me.lblAz)
        Me.Controls.Add(Me.grpButton)
        Me.Controls.Add(Me.cmbPSelect)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnNewStrap)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.dgTime)
        Me.Controls.Add(Me.lblEidi)
        Me.Controls.Add(Me.chkEidi)
        Me.Controls.Add(Me.btnOffCalculate)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPersonnelStrap"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "ساعت حضور غیاب و فیش حقوقی"
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecordsCMS.ResumeLayout(False)
        Me.CMSWork.ResumeLayout(False)
        Me.grpTime.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        CType(Me.dgStrap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgGratuity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSalary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGratuality.ResumeLayout(False)
        Me.grpGratuality.PerformLayout()
        CType(Me.dgGratuityManual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDown.ResumeLayout(False)
        Me.grpDown.PerformLayout()
        Me.grpHelp.ResumeLayout(False)
        Me.grpHelp.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grpButton.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
