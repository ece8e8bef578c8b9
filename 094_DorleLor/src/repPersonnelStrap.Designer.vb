<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repPersonnelStrap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repPersonnelStrap))
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.dgRep = New System.Windows.Forms.DataGridView
        Me.grpAzTa = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblParticularDayNo = New System.Windows.Forms.Label
        Me.lblParticularDay = New System.Windows.Forms.Label
        Me.lblKart = New System.Windows.Forms.Label
        Me.lblKartOk = New System.Windows.Forms.Label
        Me.lblDailyWork = New System.Windows.Forms.Label
        Me.lblDailyWorkOk = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.lblEndOk = New System.Windows.Forms.Label
        Me.lblEidi = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblWorkNo = New System.Windows.Forms.Label
        Me.lblKartOkNo = New System.Windows.Forms.Label
        Me.lblIncreaseHour = New System.Windows.Forms.Label
        Me.lblKartNo = New System.Windows.Forms.Label
        Me.lblDailyWorkNo = New System.Windows.Forms.Label
        Me.lblDailyWorkOkNo = New System.Windows.Forms.Label
        Me.lblEndNo = New System.Windows.Forms.Label
        Me.lblEid = New System.Windows.Forms.Label
        Me.lblEndOkNo = New System.Windows.Forms.Label
        Me.lblLateNo = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblLateOkNo = New System.Windows.Forms.Label
        Me.lblWorkDateNo = New System.Windows.Forms.Label
        Me.lblSalarySum = New System.Windows.Forms.Label
        Me.lblHourSum = New System.Windows.Forms.Label
        Me.lblLate = New System.Windows.Forms.Label
        Me.lblLateOk = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.cmbAz = New System.Windows.Forms.ComboBox
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.rbAll = New System.Windows.Forms.RadioButton
        Me.rbMonth = New System.Windows.Forms.RadioButton
        Me.rbYear = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbU = New System.Windows.Forms.ComboBox
        Me.cmbPSelect = New System.Windows.Forms.ComboBox
        Me.rbAllPersonnel = New System.Windows.Forms.RadioButton
        Me.cmbUCd = New System.Windows.Forms.ComboBox
        Me.rbPersonnel = New System.Windows.Forms.RadioButton
        Me.grpInput = New System.Windows.Forms.GroupBox
        Me.txtKartNumber = New System.Windows.Forms.TextBox
        Me.mskDate = New System.Windows.Forms.MaskedTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblId = New System.Windows.Forms.TextBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.FaMonthView1 = New FarsiLibrary.Win.Controls.FAMonthView
        Me.grpWait2 = New System.Windows.Forms.GroupBox
        Me.lblWait = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.bwOffLineCallInfo = New System.ComponentModel.BackgroundWorker
        Me.dgGratuityManual = New System.Windows.Forms.DataGridView
        Me.colId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colbAccHidden = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colAdd2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.colDes2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgGratuity = New System.Windows.Forms.DataGridView
        Me.colR = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.colDes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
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
        CType(Me.dgRep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAzTa.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.grpWait2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgGratuityManual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgGratuity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(-1, 11)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(79, 37)
        Me.btnExit.TabIndex = 1066
        Me.btnExit.Text = " خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.Location = New System.Drawing.Point(78, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(81, 37)
        Me.btnRefresh.TabIndex = 1065
        Me.btnRefresh.Text = "جستجو"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'dgRep
        '
        Me.dgRep.AllowUserToAddRows = False
        Me.dgRep.AllowUserToDeleteRows = False
        Me.dgRep.AllowUserToOrderColumns = True
        Me.dgRep.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgRep.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgRep.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRep.Location = New System.Drawing.Point(5, 0)
        Me.dgRep.MultiSelect = False
        Me.dgRep.Name = "dgRep"
        Me.dgRep.RowHeadersVisible = False
        Me.dgRep.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgRep.Size = New System.Drawing.Size(572, 469)
        Me.dgRep.TabIndex = 1084
        '
        'grpAzTa
        '
        Me.grpAzTa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAzTa.BackColor = System.Drawing.Color.Transparent
        Me.grpAzTa.Controls.Add(Me.Label1)
        Me.grpAzTa.Controls.Add(Me.Label2)
        Me.grpAzTa.Controls.Add(Me.lblParticularDayNo)
        Me.grpAzTa.Controls.Add(Me.lblParticularDay)
        Me.grpAzTa.Controls.Add(Me.lblKart)
        Me.grpAzTa.Controls.Add(Me.lblKartOk)
        Me.grpAzTa.Controls.Add(Me.lblDailyWork)
        Me.grpAzTa.Controls.Add(Me.lblDailyWorkOk)
        Me.grpAzTa.Controls.Add(Me.lblEnd)
        Me.grpAzTa.Controls.Add(Me.lblEndOk)
        Me.grpAzTa.Controls.Add(Me.lblEidi)
        Me.grpAzTa.Controls.Add(Me.lbl2)
        Me.grpAzTa.Controls.Add(Me.Label3)
        Me.grpAzTa.Controls.Add(Me.lbl1)
        Me.grpAzTa.Controls.Add(Me.lblWorkNo)
        Me.grpAzTa.Controls.Add(Me.lblKartOkNo)
        Me.grpAzTa.Controls.Add(Me.lblIncreaseHour)
        Me.grpAzTa.Controls.Add(Me.lblKartNo)
        Me.grpAzTa.Controls.Add(Me.lblDailyWorkNo)
        Me.grpAzTa.Controls.Add(Me.lblDailyWorkOkNo)
        Me.grpAzTa.Controls.Add(Me.lblEndNo)
        Me.grpAzTa.Controls.Add(Me.lblEid)
        Me.grpAzTa.Controls.Add(Me.lblEndOkNo)
        Me.grpAzTa.Controls.Add(Me.lblLateNo)
        Me.grpAzTa.Controls.Add(Me.lblCount)
        Me.grpAzTa.Controls.Add(Me.lblLateOkNo)
        Me.grpAzTa.Controls.Add(Me.lblWorkDateNo)
        Me.grpAzTa.Controls.Add(Me.lblSalarySum)
        Me.grpAzTa.Controls.Add(Me.lblHourSum)
        Me.grpAzTa.Controls.Add(Me.lblLate)
        Me.grpAzTa.Controls.Add(Me.lblLateOk)
        Me.grpAzTa.Controls.Add(Me.Label4)
        Me.grpAzTa.Location = New System.Drawing.Point(578, 69)
        Me.grpAzTa.Name = "grpAzTa"
        Me.grpAzTa.Size = New System.Drawing.Size(426, 178)
        Me.grpAzTa.TabIndex = 1085
        Me.grpAzTa.TabStop = False
        Me.grpAzTa.Text = "جمع :"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(208, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(102, 18)
        Me.Label1.TabIndex = 1174
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(311, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 1173
        Me.Label2.Text = ": مبلغ غیر مشمول عیدی"
        Me.Label2.Visible = False
        '
        'lblParticularDayNo
        '
        Me.lblParticularDayNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParticularDayNo.BackColor = System.Drawing.Color.White
        Me.lblParticularDayNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblParticularDayNo.Location = New System.Drawing.Point(5, 150)
        Me.lblParticularDayNo.Name = "lblParticularDayNo"
        Me.lblParticularDayNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblParticularDayNo.Size = New System.Drawing.Size(62, 18)
        Me.lblParticularDayNo.TabIndex = 1170
        '
        'lblParticularDay
        '
        Me.lblParticularDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParticularDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblParticularDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblParticularDay.ForeColor = System.Drawing.Color.Black
        Me.lblParticularDay.Location = New System.Drawing.Point(66, 150)
        Me.lblParticularDay.Name = "lblParticularDay"
        Me.lblParticularDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParticularDay.Size = New System.Drawing.Size(132, 18)
        Me.lblParticularDay.TabIndex = 1147
        Me.lblParticularDay.Text = "ویژه"
        '
        'lblKart
        '
        Me.lblKart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKart.BackColor = System.Drawing.Color.White
        Me.lblKart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblKart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblKart.Location = New System.Drawing.Point(66, 133)
        Me.lblKart.Name = "lblKart"
        Me.lblKart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKart.Size = New System.Drawing.Size(132, 21)
        Me.lblKart.TabIndex = 1139
        Me.lblKart.Text = "نزدن کارت غیر موجه"
        '
        'lblKartOk
        '
        Me.lblKartOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKartOk.BackColor = System.Drawing.Color.White
        Me.lblKartOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKartOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblKartOk.ForeColor = System.Drawing.Color.Blue
        Me.lblKartOk.Location = New System.Drawing.Point(66, 116)
        Me.lblKartOk.Name = "lblKartOk"
        Me.lblKartOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKartOk.Size = New System.Drawing.Size(132, 21)
        Me.lblKartOk.TabIndex = 1157
        Me.lblKartOk.Text = "نزدن کارت موجه"
        '
        'lblDailyWork
        '
        Me.lblDailyWork.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDailyWork.BackColor = System.Drawing.Color.Red
        Me.lblDailyWork.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDailyWork.Location = New System.Drawing.Point(66, 99)
        Me.lblDailyWork.Name = "lblDailyWork"
        Me.lblDailyWork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDailyWork.Size = New System.Drawing.Size(132, 21)
        Me.lblDailyWork.TabIndex = 1134
        Me.lblDailyWork.Text = "نبود گزارش کارغیرموجه"
        '
        'lblDailyWorkOk
        '
        Me.lblDailyWorkOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDailyWorkOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDailyWorkOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDailyWorkOk.Location = New System.Drawing.Point(66, 82)
        Me.lblDailyWorkOk.Name = "lblDailyWorkOk"
        Me.lblDailyWorkOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDailyWorkOk.Size = New System.Drawing.Size(132, 20)
        Me.lblDailyWorkOk.TabIndex = 1155
        Me.lblDailyWorkOk.Text = "نبود گزارش کار موجه"
        '
        'lblEnd
        '
        Me.lblEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEnd.BackColor = System.Drawing.Color.Red
        Me.lblEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnd.ForeColor = System.Drawing.Color.Black
        Me.lblEnd.Location = New System.Drawing.Point(66, 65)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnd.Size = New System.Drawing.Size(132, 21)
        Me.lblEnd.TabIndex = 1154
        Me.lblEnd.Text = "تاخیر خروج غیر موجه"
        '
        'lblEndOk
        '
        Me.lblEndOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEndOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEndOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEndOk.Location = New System.Drawing.Point(66, 48)
        Me.lblEndOk.Name = "lblEndOk"
        Me.lblEndOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndOk.Size = New System.Drawing.Size(132, 21)
        Me.lblEndOk.TabIndex = 1153
        Me.lblEndOk.Text = "تاخیر خروج موجه"
        '
        'lblEidi
        '
        Me.lblEidi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEidi.BackColor = System.Drawing.Color.White
        Me.lblEidi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEidi.Location = New System.Drawing.Point(208, 150)
        Me.lblEidi.Name = "lblEidi"
        Me.lblEidi.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblEidi.Size = New System.Drawing.Size(102, 18)
        Me.lblEidi.TabIndex = 1160
        '
        'lbl2
        '
        Me.lbl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl2.ForeColor = System.Drawing.Color.White
        Me.lbl2.Location = New System.Drawing.Point(311, 84)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl2.Size = New System.Drawing.Size(85, 20)
        Me.lbl2.TabIndex = 1150
        Me.lbl2.Text = ":  حقوق"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(311, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(79, 20)
        Me.Label3.TabIndex = 1156
        Me.Label3.Text = ":  اضافه کاری "
        '
        'lbl1
        '
        Me.lbl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl1.ForeColor = System.Drawing.Color.White
        Me.lbl1.Location = New System.Drawing.Point(311, 50)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl1.Size = New System.Drawing.Size(55, 20)
        Me.lbl1.TabIndex = 1149
        Me.lbl1.Text = ":  ساعت"
        '
        'lblWorkNo
        '
        Me.lblWorkNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWorkNo.BackColor = System.Drawing.Color.Transparent
        Me.lblWorkNo.ForeColor = System.Drawing.Color.White
        Me.lblWorkNo.Location = New System.Drawing.Point(311, 33)
        Me.lblWorkNo.Name = "lblWorkNo"
        Me.lblWorkNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorkNo.Size = New System.Drawing.Size(88, 21)
        Me.lblWorkNo.TabIndex = 1118
        Me.lblWorkNo.Text = ": روزهای کاری"
        '
        'lblKartOkNo
        '
        Me.lblKartOkNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKartOkNo.BackColor = System.Drawing.Color.White
        Me.lblKartOkNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKartOkNo.Location = New System.Drawing.Point(5, 116)
        Me.lblKartOkNo.Name = "lblKartOkNo"
        Me.lblKartOkNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblKartOkNo.Size = New System.Drawing.Size(62, 18)
        Me.lblKartOkNo.TabIndex = 1172
        '
        'lblIncreaseHour
        '
        Me.lblIncreaseHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIncreaseHour.BackColor = System.Drawing.Color.White
        Me.lblIncreaseHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIncreaseHour.Location = New System.Drawing.Point(208, 65)
        Me.lblIncreaseHour.Name = "lblIncreaseHour"
        Me.lblIncreaseHour.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblIncreaseHour.Size = New System.Drawing.Size(102, 18)
        Me.lblIncreaseHour.TabIndex = 1163
        '
        'lblKartNo
        '
        Me.lblKartNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKartNo.BackColor = System.Drawing.Color.White
        Me.lblKartNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKartNo.Location = New System.Drawing.Point(5, 133)
        Me.lblKartNo.Name = "lblKartNo"
        Me.lblKartNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblKartNo.Size = New System.Drawing.Size(62, 18)
        Me.lblKartNo.TabIndex = 1171
        '
        'lblDailyWorkNo
        '
        Me.lblDailyWorkNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDailyWorkNo.BackColor = System.Drawing.Color.White
        Me.lblDailyWorkNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDailyWorkNo.Location = New System.Drawing.Point(5, 99)
        Me.lblDailyWorkNo.Name = "lblDailyWorkNo"
        Me.lblDailyWorkNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblDailyWorkNo.Size = New System.Drawing.Size(62, 18)
        Me.lblDailyWorkNo.TabIndex = 1169
        '
        'lblDailyWorkOkNo
        '
        Me.lblDailyWorkOkNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDailyWorkOkNo.BackColor = System.Drawing.Color.White
        Me.lblDailyWorkOkNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDailyWorkOkNo.Location = New System.Drawing.Point(5, 82)
        Me.lblDailyWorkOkNo.Name = "lblDailyWorkOkNo"
        Me.lblDailyWorkOkNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblDailyWorkOkNo.Size = New System.Drawing.Size(62, 18)
        Me.lblDailyWorkOkNo.TabIndex = 1168
        '
        'lblEndNo
        '
        Me.lblEndNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEndNo.BackColor = System.Drawing.Color.White
        Me.lblEndNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEndNo.Location = New System.Drawing.Point(5, 65)
        Me.lblEndNo.Name = "lblEndNo"
        Me.lblEndNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblEndNo.Size = New System.Drawing.Size(62, 18)
        Me.lblEndNo.TabIndex = 1167
        '
        'lblEid
        '
        Me.lblEid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEid.ForeColor = System.Drawing.Color.White
        Me.lblEid.Location = New System.Drawing.Point(311, 149)
        Me.lblEid.Name = "lblEid"
        Me.lblEid.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblEid.Size = New System.Drawing.Size(110, 20)
        Me.lblEid.TabIndex = 1159
        Me.lblEid.Text = "عیدی :"
        Me.lblEid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEndOkNo
        '
        Me.lblEndOkNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEndOkNo.BackColor = System.Drawing.Color.White
        Me.lblEndOkNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEndOkNo.Location = New System.Drawing.Point(5, 49)
        Me.lblEndOkNo.Name = "lblEndOkNo"
        Me.lblEndOkNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblEndOkNo.Size = New System.Drawing.Size(62, 18)
        Me.lblEndOkNo.TabIndex = 1166
        '
        'lblLateNo
        '
        Me.lblLateNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLateNo.BackColor = System.Drawing.Color.White
        Me.lblLateNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLateNo.Location = New System.Drawing.Point(5, 32)
        Me.lblLateNo.Name = "lblLateNo"
        Me.lblLateNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblLateNo.Size = New System.Drawing.Size(62, 18)
        Me.lblLateNo.TabIndex = 1165
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.White
        Me.lblCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCount.Location = New System.Drawing.Point(208, 15)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(102, 18)
        Me.lblCount.TabIndex = 1148
        '
        'lblLateOkNo
        '
        Me.lblLateOkNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLateOkNo.BackColor = System.Drawing.Color.White
        Me.lblLateOkNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLateOkNo.Location = New System.Drawing.Point(5, 15)
        Me.lblLateOkNo.Name = "lblLateOkNo"
        Me.lblLateOkNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblLateOkNo.Size = New System.Drawing.Size(62, 18)
        Me.lblLateOkNo.TabIndex = 1164
        '
        'lblWorkDateNo
        '
        Me.lblWorkDateNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWorkDateNo.BackColor = System.Drawing.Color.White
        Me.lblWorkDateNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWorkDateNo.Location = New System.Drawing.Point(208, 32)
        Me.lblWorkDateNo.Name = "lblWorkDateNo"
        Me.lblWorkDateNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblWorkDateNo.Size = New System.Drawing.Size(102, 18)
        Me.lblWorkDateNo.TabIndex = 1155
        '
        'lblSalarySum
        '
        Me.lblSalarySum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSalarySum.BackColor = System.Drawing.Color.White
        Me.lblSalarySum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSalarySum.Location = New System.Drawing.Point(208, 82)
        Me.lblSalarySum.Name = "lblSalarySum"
        Me.lblSalarySum.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSalarySum.Size = New System.Drawing.Size(102, 18)
        Me.lblSalarySum.TabIndex = 1151
        '
        'lblHourSum
        '
        Me.lblHourSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHourSum.BackColor = System.Drawing.Color.White
        Me.lblHourSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHourSum.Location = New System.Drawing.Point(208, 49)
        Me.lblHourSum.Name = "lblHourSum"
        Me.lblHourSum.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblHourSum.Size = New System.Drawing.Size(102, 18)
        Me.lblHourSum.TabIndex = 1152
        '
        'lblLate
        '
        Me.lblLate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLate.BackColor = System.Drawing.Color.Red
        Me.lblLate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLate.ForeColor = System.Drawing.Color.Black
        Me.lblLate.Location = New System.Drawing.Point(66, 32)
        Me.lblLate.Name = "lblLate"
        Me.lblLate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLate.Size = New System.Drawing.Size(132, 21)
        Me.lblLate.TabIndex = 1138
        Me.lblLate.Text = "تاخیر ورود غیر موجه"
        '
        'lblLateOk
        '
        Me.lblLateOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLateOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLateOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLateOk.ForeColor = System.Drawing.Color.Black
        Me.lblLateOk.Location = New System.Drawing.Point(66, 15)
        Me.lblLateOk.Name = "lblLateOk"
        Me.lblLateOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLateOk.Size = New System.Drawing.Size(132, 21)
        Me.lblLateOk.TabIndex = 1146
        Me.lblLateOk.Text = "تاخیر ورود موجه"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(311, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(114, 33)
        Me.Label4.TabIndex = 1158
        Me.Label4.Text = ":  سطر" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": روزهای کاری" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":  ساعت" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":  اضافه کاری " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":  حقوق" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": مبلغ غیر مشمول عیدی"
        '
        'grp1
        '
        Me.grp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp1.Controls.Add(Me.cmbAz)
        Me.grp1.Controls.Add(Me.cmbYear)
        Me.grp1.Controls.Add(Me.rbAll)
        Me.grp1.Controls.Add(Me.rbMonth)
        Me.grp1.Controls.Add(Me.rbYear)
        Me.grp1.Location = New System.Drawing.Point(831, -4)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(173, 77)
        Me.grp1.TabIndex = 1161
        Me.grp1.TabStop = False
        '
        'cmbAz
        '
        Me.cmbAz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAz.Items.AddRange(New Object() {"فروردين", "ارديبهشت", "خرداد", "تير ", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"})
        Me.cmbAz.Location = New System.Drawing.Point(1, 52)
        Me.cmbAz.Name = "cmbAz"
        Me.cmbAz.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbAz.Size = New System.Drawing.Size(74, 21)
        Me.cmbAz.TabIndex = 1141
        '
        'cmbYear
        '
        Me.cmbYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbYear.FormattingEnabled = True
        Me.cmbYear.Location = New System.Drawing.Point(1, 28)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbYear.Size = New System.Drawing.Size(74, 21)
        Me.cmbYear.TabIndex = 1147
        '
        'rbAll
        '
        Me.rbAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.ForeColor = System.Drawing.Color.White
        Me.rbAll.Location = New System.Drawing.Point(80, 8)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(90, 17)
        Me.rbAll.TabIndex = 1140
        Me.rbAll.TabStop = True
        Me.rbAll.Text = "گزارش جامع"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbMonth
        '
        Me.rbMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbMonth.AutoSize = True
        Me.rbMonth.ForeColor = System.Drawing.Color.White
        Me.rbMonth.Location = New System.Drawing.Point(71, 54)
        Me.rbMonth.Name = "rbMonth"
        Me.rbMonth.Size = New System.Drawing.Size(99, 17)
        Me.rbMonth.TabIndex = 1138
        Me.rbMonth.Text = "گزارش ماهانه"
        Me.rbMonth.UseVisualStyleBackColor = True
        '
        'rbYear
        '
        Me.rbYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbYear.AutoSize = True
        Me.rbYear.ForeColor = System.Drawing.Color.White
        Me.rbYear.Location = New System.Drawing.Point(71, 31)
        Me.rbYear.Name = "rbYear"
        Me.rbYear.Size = New System.Drawing.Size(99, 17)
        Me.rbYear.TabIndex = 1139
        Me.rbYear.Text = "گزارش سالانه"
        Me.rbYear.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbU)
        Me.GroupBox1.Controls.Add(Me.cmbPSelect)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.rbAllPersonnel)
        Me.GroupBox1.Controls.Add(Me.cmbUCd)
        Me.GroupBox1.Controls.Add(Me.rbPersonnel)
        Me.GroupBox1.Controls.Add(Me.btnExit)
        Me.GroupBox1.Location = New System.Drawing.Point(579, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(249, 75)
        Me.GroupBox1.TabIndex = 1162
        Me.GroupBox1.TabStop = False
        '
        'cmbU
        '
        Me.cmbU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbU.Enabled = False
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(2, 51)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(244, 21)
        Me.cmbU.TabIndex = 1143
        '
        'cmbPSelect
        '
        Me.cmbPSelect.FormattingEnabled = True
        Me.cmbPSelect.Items.AddRange(New Object() {"غیر کاربر IMS", "کابر IMS", "پرسنل سابق", "تمام پرسنل"})
        Me.cmbPSelect.Location = New System.Drawing.Point(158, 51)
        Me.cmbPSelect.Name = "cmbPSelect"
        Me.cmbPSelect.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbPSelect.Size = New System.Drawing.Size(88, 21)
        Me.cmbPSelect.TabIndex = 1146
        '
        'rbAllPersonnel
        '
        Me.rbAllPersonnel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbAllPersonnel.AutoSize = True
        Me.rbAllPersonnel.Checked = True
        Me.rbAllPersonnel.ForeColor = System.Drawing.Color.White
        Me.rbAllPersonnel.Location = New System.Drawing.Point(164, 10)
        Me.rbAllPersonnel.Name = "rbAllPersonnel"
        Me.rbAllPersonnel.Size = New System.Drawing.Size(77, 17)
        Me.rbAllPersonnel.TabIndex = 1138
        Me.rbAllPersonnel.TabStop = True
        Me.rbAllPersonnel.Text = "همه افراد"
        Me.rbAllPersonnel.UseVisualStyleBackColor = True
        '
        'cmbUCd
        '
        Me.cmbUCd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(29, 52)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(17, 21)
        Me.cmbUCd.TabIndex = 1145
        Me.cmbUCd.Visible = False
        '
        'rbPersonnel
        '
        Me.rbPersonnel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbPersonnel.AutoSize = True
        Me.rbPersonnel.ForeColor = System.Drawing.Color.White
        Me.rbPersonnel.Location = New System.Drawing.Point(162, 29)
        Me.rbPersonnel.Name = "rbPersonnel"
        Me.rbPersonnel.Size = New System.Drawing.Size(79, 17)
        Me.rbPersonnel.TabIndex = 1140
        Me.rbPersonnel.Text = "یک پرسنل"
        Me.rbPersonnel.UseVisualStyleBackColor = True
        '
        'grpInput
        '
        Me.grpInput.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.grpInput.Controls.Add(Me.txtKartNumber)
        Me.grpInput.Controls.Add(Me.mskDate)
        Me.grpInput.Controls.Add(Me.Label13)
        Me.grpInput.Controls.Add(Me.lblId)
        Me.grpInput.Controls.Add(Me.txtDate)
        Me.grpInput.Controls.Add(Me.Label20)
        Me.grpInput.Location = New System.Drawing.Point(238, 264)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(325, 38)
        Me.grpInput.TabIndex = 1138
        Me.grpInput.TabStop = False
        Me.grpInput.Visible = False
        '
        'txtKartNumber
        '
        Me.txtKartNumber.Location = New System.Drawing.Point(32, 12)
        Me.txtKartNumber.MaxLength = 2
        Me.txtKartNumber.Name = "txtKartNumber"
        Me.txtKartNumber.Size = New System.Drawing.Size(51, 21)
        Me.txtKartNumber.TabIndex = 1121
        '
        'mskDate
        '
        Me.mskDate.Location = New System.Drawing.Point(141, 14)
        Me.mskDate.Mask = "13##/##/##"
        Me.mskDate.Name = "mskDate"
        Me.mskDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskDate.Size = New System.Drawing.Size(80, 21)
        Me.mskDate.TabIndex = 1076
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(84, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 1120
        Me.Label13.Text = ": ش کارت"
        '
        'lblId
        '
        Me.lblId.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblId.Enabled = False
        Me.lblId.Location = New System.Drawing.Point(4, 12)
        Me.lblId.MaxLength = 100
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(26, 21)
        Me.lblId.TabIndex = 1103
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(222, 14)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(52, 21)
        Me.txtDate.TabIndex = 1077
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(273, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(40, 17)
        Me.Label20.TabIndex = 1075
        Me.Label20.Text = ": تاریخ"
        '
        'FaMonthView1
        '
        Me.FaMonthView1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FaMonthView1.IsNull = False
        Me.FaMonthView1.Location = New System.Drawing.Point(84, 191)
        Me.FaMonthView1.Name = "FaMonthView1"
        Me.FaMonthView1.SelectedDateTime = New Date(2007, 2, 4, 17, 10, 52, 93)
        Me.FaMonthView1.TabIndex = 1139
        Me.FaMonthView1.Tag = "0"
        Me.FaMonthView1.Visible = False
        '
        'grpWait2
        '
        Me.grpWait2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWait2.BackColor = System.Drawing.Color.White
        Me.grpWait2.Controls.Add(Me.lblWait)
        Me.grpWait2.Controls.Add(Me.PictureBox1)
        Me.grpWait2.Location = New System.Drawing.Point(0, 1)
        Me.grpWait2.Name = "grpWait2"
        Me.grpWait2.Size = New System.Drawing.Size(575, 467)
        Me.grpWait2.TabIndex = 1140
        Me.grpWait2.TabStop = False
        Me.grpWait2.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Location = New System.Drawing.Point(5, 247)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(566, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 82)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(575, 162)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'bwOffLineCallInfo
        '
        '
        'dgGratuityManual
        '
        Me.dgGratuityManual.AllowUserToAddRows = False
        Me.dgGratuityManual.AllowUserToDeleteRows = False
        Me.dgGratuityManual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgGratuityManual.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgGratuityManual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgGratuityManual.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId2, Me.colbAccHidden, Me.colAdd2, Me.colDes2, Me.colPrice2})
        Me.dgGratuityManual.Location = New System.Drawing.Point(0, 467)
        Me.dgGratuityManual.MultiSelect = False
        Me.dgGratuityManual.Name = "dgGratuityManual"
        Me.dgGratuityManual.RowHeadersVisible = False
        Me.dgGratuityManual.RowHeadersWidth = 21
        Me.dgGratuityManual.Size = New System.Drawing.Size(578, 117)
        Me.dgGratuityManual.TabIndex = 1159
        '
        'colId2
        '
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colId2.DefaultCellStyle = DataGridViewCellStyle43
        Me.colId2.HeaderText = "رج"
        Me.colId2.Name = "colId2"
        Me.colId2.ReadOnly = True
        Me.colId2.Visible = False
        Me.colId2.Width = 40
        '
        'colbAccHidden
        '
        Me.colbAccHidden.HeaderText = "م"
        Me.colbAccHidden.Name = "colbAccHidden"
        Me.colbAccHidden.Width = 40
        '
        'colAdd2
        '
        Me.colAdd2.HeaderText = "اضافه/کسر"
        Me.colAdd2.Items.AddRange(New Object() {"اضافه", "کسر"})
        Me.colAdd2.Name = "colAdd2"
        Me.colAdd2.ReadOnly = True
        Me.colAdd2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAdd2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAdd2.Width = 95
        '
        'colDes2
        '
        Me.colDes2.FillWeight = 500.0!
        Me.colDes2.HeaderText = "شرح پاداش/ جریمه"
        Me.colDes2.Name = "colDes2"
        Me.colDes2.ReadOnly = True
        Me.colDes2.Width = 330
        '
        'colPrice2
        '
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.colPrice2.DefaultCellStyle = DataGridViewCellStyle44
        Me.colPrice2.HeaderText = "مبلغ "
        Me.colPrice2.Name = "colPrice2"
        Me.colPrice2.ReadOnly = True
        Me.colPrice2.Width = 90
        '
        'dgGratuity
        '
        Me.dgGratuity.AllowUserToAddRows = False
        Me.dgGratuity.AllowUserToDeleteRows = False
        Me.dgGratuity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgGratuity.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgGratuity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgGratuity.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colR, Me.colAdd, Me.colDes, Me.colPrice})
        Me.dgGratuity.Location = New System.Drawing.Point(577, 467)
        Me.dgGratuity.Name = "dgGratuity"
        Me.dgGratuity.RowHeadersVisible = False
        Me.dgGratuity.Size = New System.Drawing.Size(428, 117)
        Me.dgGratuity.TabIndex = 1160
        '
        'colR
        '
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colR.DefaultCellStyle = DataGridViewCellStyle45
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
        '
        'colDes
        '
        Me.colDes.FillWeight = 500.0!
        Me.colDes.HeaderText = "شرح پاداش/ جریمه"
        Me.colDes.Name = "colDes"
        Me.colDes.Width = 250
        '
        'colPrice
        '
        Me.colPrice.HeaderText = "مبلغ "
        Me.colPrice.Name = "colPrice"
        Me.colPrice.Width = 55
        '
        'dgSalary
        '
        Me.dgSalary.AllowUserToAddRows = False
        Me.dgSalary.AllowUserToDeleteRows = False
        Me.dgSalary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSalary.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgSalary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SalaryCd, Me.SalaryDay, Me.SalaryDate, Me.coliFix, Me.coliHour, Me.coliIncreaseHour, Me.coliByLawGeneral, Me.coliByLawUnit, Me.bInsurance})
        Me.dgSalary.Location = New System.Drawing.Point(577, 248)
        Me.dgSalary.Name = "dgSalary"
        Me.dgSalary.RowHeadersVisible = False
        Me.dgSalary.RowHeadersWidth = 4
        Me.dgSalary.Size = New System.Drawing.Size(428, 220)
        Me.dgSalary.TabIndex = 1161
        Me.dgSalary.Tag = "0"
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
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SalaryDate.DefaultCellStyle = DataGridViewCellStyle46
        Me.SalaryDate.HeaderText = "تاریخ"
        Me.SalaryDate.HorizontalAlignment = System.Drawing.StringAlignment.Near
        Me.SalaryDate.Name = "SalaryDate"
        Me.SalaryDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SalaryDate.SelectedDateTime = New Date(CType(0, Long))
        Me.SalaryDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SalaryDate.Theme = FarsiLibrary.Win.Enums.ThemeTypes.Office2000
        Me.SalaryDate.VerticalAlignment = System.Drawing.StringAlignment.Near
        Me.SalaryDate.Width = 80
        '
        'coliFix
        '
        DataGridViewCellStyle47.Format = "###,###,###"
        DataGridViewCellStyle47.NullValue = Nothing
        Me.coliFix.DefaultCellStyle = DataGridViewCellStyle47
        Me.coliFix.HeaderText = " ثابت"
        Me.coliFix.Name = "coliFix"
        Me.coliFix.Width = 50
        '
        'coliHour
        '
        Me.coliHour.HeaderText = "ساعتی"
        Me.coliHour.Name = "coliHour"
        Me.coliHour.Width = 60
        '
        'coliIncreaseHour
        '
        Me.coliIncreaseHour.HeaderText = "اضافه"
        Me.coliIncreaseHour.Name = "coliIncreaseHour"
        Me.coliIncreaseHour.Width = 55
        '
        'coliByLawGeneral
        '
        Me.coliByLawGeneral.HeaderText = "انظباطی"
        Me.coliByLawGeneral.Name = "coliByLawGeneral"
        Me.coliByLawGeneral.Width = 70
        '
        'coliByLawUnit
        '
        Me.coliByLawUnit.HeaderText = "واحد"
        Me.coliByLawUnit.MaxInputLength = 100
        Me.coliByLawUnit.Name = "coliByLawUnit"
        Me.coliByLawUnit.Width = 55
        '
        'bInsurance
        '
        Me.bInsurance.HeaderText = "بیمه"
        Me.bInsurance.Name = "bInsurance"
        Me.bInsurance.Width = 35
        '
        'repPersonnelStrap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1006, 583)
        Me.Controls.Add(Me.grpAzTa)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgGratuity)
        Me.Controls.Add(Me.dgGratuityManual)
        Me.Controls.Add(Me.grpWait2)
        Me.Controls.Add(Me.FaMonthView1)
        Me.Controls.Add(Me.grpInput)
        Me.Controls.Add(Me.dgRep)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.dgSalary)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "repPersonnelStrap"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گزارش فیش حقوقی پرسنل"
        CType(Me.dgRep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAzTa.ResumeLayout(False)
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.grpWait2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgGratuityManual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgGratuity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSalary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents dgRep As System.Windows.Forms.DataGridView
    Friend WithEvents grpAzTa As System.Windows.Forms.GroupBox
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents txtKartNumber As System.Windows.Forms.TextBox
    Friend WithEvents mskDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblId As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents FaMonthView1 As FarsiLibrary.Win.Controls.FAMonthView
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAz As System.Windows.Forms.ComboBox
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents rbPersonnel As System.Windows.Forms.RadioButton
    Friend WithEvents rbYear As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonth As System.Windows.Forms.RadioButton
    Friend WithEvents grpWait2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents bwOffLineCallInfo As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblSalarySum As System.Windows.Forms.Label
    Friend WithEvents lblHourSum As System.Windows.Forms.Label
    Friend WithEvents lblWorkDateNo As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgGratuityManual As System.Windows.Forms.DataGridView
    Friend WithEvents lblEidi As System.Windows.Forms.Label
    Friend WithEvents lblEid As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAllPersonnel As System.Windows.Forms.RadioButton
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents dgGratuity As System.Windows.Forms.DataGridView
    Friend WithEvents dgSalary As System.Windows.Forms.DataGridView
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblKartOk As System.Windows.Forms.Label
    Friend WithEvents lblEndOk As System.Windows.Forms.Label
    Friend WithEvents lblParticularDay As System.Windows.Forms.Label
    Friend WithEvents lblKart As System.Windows.Forms.Label
    Friend WithEvents lblDailyWorkOk As System.Windows.Forms.Label
    Friend WithEvents lblDailyWork As System.Windows.Forms.Label
    Friend WithEvents lblLateOk As System.Windows.Forms.Label
    Friend WithEvents lblLate As System.Windows.Forms.Label
    Friend WithEvents lblIncreaseHour As System.Windows.Forms.Label
    Friend WithEvents lblLateOkNo As System.Windows.Forms.Label
    Friend WithEvents lblLateNo As System.Windows.Forms.Label
    Friend WithEvents lblEndOkNo As System.Windows.Forms.Label
    Friend WithEvents lblEndNo As System.Windows.Forms.Label
    Friend WithEvents lblDailyWorkOkNo As System.Windows.Forms.Label
    Friend WithEvents lblDailyWorkNo As System.Windows.Forms.Label
    Friend WithEvents lblParticularDayNo As System.Windows.Forms.Label
    Friend WithEvents lblKartNo As System.Windows.Forms.Label
    Friend WithEvents lblKartOkNo As System.Windows.Forms.Label
    Friend WithEvents lblWorkNo As System.Windows.Forms.Label
    Friend WithEvents colId2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colbAccHidden As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAdd2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colDes2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrice2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalaryCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalaryDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalaryDate As FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn
    Friend WithEvents coliFix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliIncreaseHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliByLawGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliByLawUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bInsurance As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbPSelect As System.Windows.Forms.ComboBox
    Friend WithEvents colR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrice As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
