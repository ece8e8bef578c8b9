<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ssTab = New System.Windows.Forms.TabControl
        Me.tabQuarantine = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.mskQWDate = New System.Windows.Forms.MaskedTextBox
        Me.btnDelQuarantine = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.nMaxFixQNo = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.nMaxQNo = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.nQAddDateNo = New System.Windows.Forms.NumericUpDown
        Me.grpDate = New System.Windows.Forms.GroupBox
        Me.nCType4 = New System.Windows.Forms.NumericUpDown
        Me.nCType0 = New System.Windows.Forms.NumericUpDown
        Me.nCType1 = New System.Windows.Forms.NumericUpDown
        Me.nCType2 = New System.Windows.Forms.NumericUpDown
        Me.nCType3 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.grpCompanyUnit = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.lvCompanuUnit = New System.Windows.Forms.ListView
        Me.colDes = New System.Windows.Forms.ColumnHeader
        Me.iCd = New System.Windows.Forms.ColumnHeader
        Me.mskDate = New System.Windows.Forms.MaskedTextBox
        Me.tabStrap = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.dg1 = New System.Windows.Forms.DataGridView
        Me.tCd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tBenefit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtInsurancePrice = New System.Windows.Forms.TextBox
        Me.txtInsuranceHour = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtWorkHour = New System.Windows.Forms.TextBox
        Me.txtWorkHourSub = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtWorkRepSub = New System.Windows.Forms.TextBox
        Me.txtLateSub = New System.Windows.Forms.TextBox
        Me.txtKartSub = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.grpParicularDay = New System.Windows.Forms.GroupBox
        Me.txtParticular = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.grpEnd = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.grpStart = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.nLateNo = New System.Windows.Forms.NumericUpDown
        Me.txtLate = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Label10 = New System.Windows.Forms.Label
        Me.tabPath = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtMsg = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.btnPath2 = New System.Windows.Forms.Button
        Me.btnPath1 = New System.Windows.Forms.Button
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.txtNewVerPath = New System.Windows.Forms.TextBox
        Me.tabFinance = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblWiatDollarPrice = New System.Windows.Forms.Label()
        Me.btnDollorPrice = New System.Windows.Forms.Button()
        Me.txtBoxDollerPrice = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSave2 = New System.Windows.Forms.Button
        Me.ssTab.SuspendLayout()
        Me.tabQuarantine.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nMaxFixQNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nMaxQNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nQAddDateNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDate.SuspendLayout()
        CType(Me.nCType4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nCType0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nCType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nCType2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nCType3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCompanyUnit.SuspendLayout()
        Me.tabStrap.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpParicularDay.SuspendLayout()
        Me.grpEnd.SuspendLayout()
        Me.grpStart.SuspendLayout()
        CType(Me.nLateNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.tabPath.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tabFinance.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(9, 237)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(85, 25)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(160, 464)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(89, 25)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "ذخيره"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ssTab
        '
        Me.ssTab.Controls.Add(Me.tabQuarantine)
        Me.ssTab.Controls.Add(Me.tabStrap)
        Me.ssTab.Controls.Add(Me.tabPath)
        Me.ssTab.Controls.Add(Me.tabFinance)
        Me.ssTab.Location = New System.Drawing.Point(11, 7)
        Me.ssTab.Name = "ssTab"
        Me.ssTab.SelectedIndex = 0
        Me.ssTab.Size = New System.Drawing.Size(673, 543)
        Me.ssTab.TabIndex = 0
        '
        'tabQuarantine
        '
        Me.tabQuarantine.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.tabQuarantine.Controls.Add(Me.GroupBox1)
        Me.tabQuarantine.Controls.Add(Me.grpDate)
        Me.tabQuarantine.Controls.Add(Me.grpCompanyUnit)
        Me.tabQuarantine.Location = New System.Drawing.Point(4, 22)
        Me.tabQuarantine.Name = "tabQuarantine"
        Me.tabQuarantine.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuarantine.Size = New System.Drawing.Size(665, 517)
        Me.tabQuarantine.TabIndex = 0
        Me.tabQuarantine.Text = "مالکیت مشتری"
        Me.tabQuarantine.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.btnExit)
        Me.GroupBox1.Controls.Add(Me.mskQWDate)
        Me.GroupBox1.Controls.Add(Me.btnDelQuarantine)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.nMaxFixQNo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.nMaxQNo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.nQAddDateNo)
        Me.GroupBox1.Location = New System.Drawing.Point(-3, 228)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(413, 271)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ویژگیهای مالکیت مشتری"
        '
        'mskQWDate
        '
        Me.mskQWDate.Location = New System.Drawing.Point(60, 177)
        Me.mskQWDate.Mask = "13##/##/##"
        Me.mskQWDate.Name = "mskQWDate"
        Me.mskQWDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskQWDate.Size = New System.Drawing.Size(82, 21)
        Me.mskQWDate.TabIndex = 1027
        '
        'btnDelQuarantine
        '
        Me.btnDelQuarantine.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnDelQuarantine.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDelQuarantine.ForeColor = System.Drawing.Color.White
        Me.btnDelQuarantine.Location = New System.Drawing.Point(256, 236)
        Me.btnDelQuarantine.Name = "btnDelQuarantine"
        Me.btnDelQuarantine.Size = New System.Drawing.Size(152, 25)
        Me.btnDelQuarantine.TabIndex = 1026
        Me.btnDelQuarantine.Text = "حذف مالکیت مشتری ها"
        Me.btnDelQuarantine.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(45, 180)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label11.Size = New System.Drawing.Size(363, 46)
        Me.Label11.TabIndex = 1024
        Me.Label11.Text = "مالکیت مشتری هایی که تعاملشان قبل از تاریخ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " باشد و ف" & _
            "اقد فاکتور فروش باشند  از حالت مالکیت مشتری خارج شوند"
        '
        'nMaxFixQNo
        '
        Me.nMaxFixQNo.Location = New System.Drawing.Point(358, 148)
        Me.nMaxFixQNo.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nMaxFixQNo.Name = "nMaxFixQNo"
        Me.nMaxFixQNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nMaxFixQNo.Size = New System.Drawing.Size(50, 21)
        Me.nMaxFixQNo.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(34, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(374, 17)
        Me.Label6.TabIndex = 1023
        Me.Label6.Text = "حداکثر تعداد ممکن برای مالکیت مشتری به صورت دایم برای هر فرد"
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(327, 150)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label27.Size = New System.Drawing.Size(27, 17)
        Me.Label27.TabIndex = 1022
        Me.Label27.Text = "تا"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(327, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(27, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "روز"
        '
        'nMaxQNo
        '
        Me.nMaxQNo.Location = New System.Drawing.Point(358, 97)
        Me.nMaxQNo.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nMaxQNo.Name = "nMaxQNo"
        Me.nMaxQNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nMaxQNo.Size = New System.Drawing.Size(50, 21)
        Me.nMaxQNo.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(48, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(360, 17)
        Me.Label3.TabIndex = 1019
        Me.Label3.Text = "حداکثر تعداد ممکن برای مالکیت مشتری  برای هر فرد"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(327, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(27, 17)
        Me.Label2.TabIndex = 1018
        Me.Label2.Text = "تا"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(-3, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(411, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "تعداد روزهایی که  به ازاء هر فعالیت به مدت مالکیت مشتری افزوده می شود"
        '
        'nQAddDateNo
        '
        Me.nQAddDateNo.Location = New System.Drawing.Point(358, 48)
        Me.nQAddDateNo.Name = "nQAddDateNo"
        Me.nQAddDateNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nQAddDateNo.Size = New System.Drawing.Size(50, 21)
        Me.nQAddDateNo.TabIndex = 177
        '
        'grpDate
        '
        Me.grpDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpDate.Controls.Add(Me.nCType4)
        Me.grpDate.Controls.Add(Me.nCType0)
        Me.grpDate.Controls.Add(Me.nCType1)
        Me.grpDate.Controls.Add(Me.nCType2)
        Me.grpDate.Controls.Add(Me.nCType3)
        Me.grpDate.Controls.Add(Me.Label4)
        Me.grpDate.Location = New System.Drawing.Point(-6, 1)
        Me.grpDate.Name = "grpDate"
        Me.grpDate.Size = New System.Drawing.Size(416, 233)
        Me.grpDate.TabIndex = 0
        Me.grpDate.TabStop = False
        Me.grpDate.Text = "مدت زمان مالکیت مشتری"
        '
        'nCType4
        '
        Me.nCType4.Location = New System.Drawing.Point(151, 202)
        Me.nCType4.Name = "nCType4"
        Me.nCType4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nCType4.Size = New System.Drawing.Size(50, 21)
        Me.nCType4.TabIndex = 4
        '
        'nCType0
        '
        Me.nCType0.Location = New System.Drawing.Point(151, 60)
        Me.nCType0.Name = "nCType0"
        Me.nCType0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nCType0.Size = New System.Drawing.Size(50, 21)
        Me.nCType0.TabIndex = 0
        '
        'nCType1
        '
        Me.nCType1.Location = New System.Drawing.Point(151, 85)
        Me.nCType1.Name = "nCType1"
        Me.nCType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nCType1.Size = New System.Drawing.Size(50, 21)
        Me.nCType1.TabIndex = 1
        '
        'nCType2
        '
        Me.nCType2.Location = New System.Drawing.Point(151, 110)
        Me.nCType2.Name = "nCType2"
        Me.nCType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nCType2.Size = New System.Drawing.Size(50, 21)
        Me.nCType2.TabIndex = 2
        '
        'nCType3
        '
        Me.nCType3.Location = New System.Drawing.Point(151, 135)
        Me.nCType3.Name = "nCType3"
        Me.nCType3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nCType3.Size = New System.Drawing.Size(50, 21)
        Me.nCType3.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(48, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(267, 197)
        Me.Label4.TabIndex = 178
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'grpCompanyUnit
        '
        Me.grpCompanyUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpCompanyUnit.Controls.Add(Me.btnSave)
        Me.grpCompanyUnit.Controls.Add(Me.Label20)
        Me.grpCompanyUnit.Controls.Add(Me.txtDate)
        Me.grpCompanyUnit.Controls.Add(Me.lvCompanuUnit)
        Me.grpCompanyUnit.Controls.Add(Me.mskDate)
        Me.grpCompanyUnit.Location = New System.Drawing.Point(401, 1)
        Me.grpCompanyUnit.Name = "grpCompanyUnit"
        Me.grpCompanyUnit.Size = New System.Drawing.Size(265, 497)
        Me.grpCompanyUnit.TabIndex = 1
        Me.grpCompanyUnit.TabStop = False
        Me.grpCompanyUnit.Text = "تنظیم آیتم های مالکیت مشتری"
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(99, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(45, 22)
        Me.Label20.TabIndex = 1012
        Me.Label20.Text = ":  تاریخ"
        Me.Label20.Visible = False
        '
        'txtDate
        '
        Me.txtDate.Enabled = False
        Me.txtDate.Location = New System.Drawing.Point(118, 12)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(16, 21)
        Me.txtDate.TabIndex = 1015
        Me.txtDate.Visible = False
        '
        'lvCompanuUnit
        '
        Me.lvCompanuUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvCompanuUnit.CheckBoxes = True
        Me.lvCompanuUnit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDes, Me.iCd})
        Me.lvCompanuUnit.FullRowSelect = True
        Me.lvCompanuUnit.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvCompanuUnit.HideSelection = False
        Me.lvCompanuUnit.Location = New System.Drawing.Point(15, 39)
        Me.lvCompanuUnit.MultiSelect = False
        Me.lvCompanuUnit.Name = "lvCompanuUnit"
        Me.lvCompanuUnit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lvCompanuUnit.RightToLeftLayout = True
        Me.lvCompanuUnit.Size = New System.Drawing.Size(234, 417)
        Me.lvCompanuUnit.TabIndex = 1
        Me.lvCompanuUnit.UseCompatibleStateImageBehavior = False
        Me.lvCompanuUnit.View = System.Windows.Forms.View.Details
        '
        'colDes
        '
        Me.colDes.Text = "اختیارات ویژه (مالکیت مشتری دائم)"
        Me.colDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colDes.Width = 230
        '
        'iCd
        '
        Me.iCd.Text = "كد"
        Me.iCd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.iCd.Width = 0
        '
        'mskDate
        '
        Me.mskDate.Enabled = False
        Me.mskDate.Location = New System.Drawing.Point(15, 12)
        Me.mskDate.Mask = "13##/##/##"
        Me.mskDate.Name = "mskDate"
        Me.mskDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskDate.Size = New System.Drawing.Size(82, 21)
        Me.mskDate.TabIndex = 0
        Me.mskDate.Visible = False
        '
        'tabStrap
        '
        Me.tabStrap.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.tabStrap.Controls.Add(Me.GroupBox2)
        Me.tabStrap.Controls.Add(Me.GroupBox3)
        Me.tabStrap.Location = New System.Drawing.Point(4, 22)
        Me.tabStrap.Name = "tabStrap"
        Me.tabStrap.Size = New System.Drawing.Size(665, 517)
        Me.tabStrap.TabIndex = 1
        Me.tabStrap.Text = "فیش حقوقی"
        Me.tabStrap.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.grpParicularDay)
        Me.GroupBox2.Controls.Add(Me.grpEnd)
        Me.GroupBox2.Controls.Add(Me.grpStart)
        Me.GroupBox2.Location = New System.Drawing.Point(-9, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(676, 494)
        Me.GroupBox2.TabIndex = 1018
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "تنظیم آیتم های فیش حقوقی"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.dg1)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Location = New System.Drawing.Point(5, 22)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(278, 432)
        Me.GroupBox7.TabIndex = 1162
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "سود بازرگانی"
        '
        'dg1
        '
        Me.dg1.AllowUserToDeleteRows = False
        Me.dg1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tCd, Me.tPrice, Me.tBenefit})
        Me.dg1.Location = New System.Drawing.Point(6, 38)
        Me.dg1.MultiSelect = False
        Me.dg1.Name = "dg1"
        Me.dg1.Size = New System.Drawing.Size(272, 394)
        Me.dg1.TabIndex = 1020
        '
        'tCd
        '
        Me.tCd.HeaderText = "کد"
        Me.tCd.Name = "tCd"
        Me.tCd.Visible = False
        Me.tCd.Width = 5
        '
        'tPrice
        '
        Me.tPrice.HeaderText = "مبلغ فروش     تومان"
        Me.tPrice.MaxInputLength = 10
        Me.tPrice.Name = "tPrice"
        '
        'tBenefit
        '
        Me.tBenefit.HeaderText = "سود فروش       تومان"
        Me.tBenefit.MaxInputLength = 10
        Me.tBenefit.Name = "tBenefit"
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(17, 17)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(259, 22)
        Me.Label29.TabIndex = 1019
        Me.Label29.Text = "لطفاً سود حاصل از فروش بازرگانی را وارد نمایید"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtInsurancePrice)
        Me.GroupBox5.Controls.Add(Me.txtInsuranceHour)
        Me.GroupBox5.Controls.Add(Me.TextBox3)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Location = New System.Drawing.Point(294, 374)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(371, 80)
        Me.GroupBox5.TabIndex = 1161
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "کسر بیمه برای پرسنل بیمه شده"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(98, 57)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label21.Size = New System.Drawing.Size(245, 13)
        Me.Label21.TabIndex = 1163
        Me.Label21.Text = "اعمال کسر بیمه حداکثر تا مبلغ بیمه می باشد. "
        '
        'txtInsurancePrice
        '
        Me.txtInsurancePrice.Location = New System.Drawing.Point(60, 31)
        Me.txtInsurancePrice.MaxLength = 5
        Me.txtInsurancePrice.Name = "txtInsurancePrice"
        Me.txtInsurancePrice.Size = New System.Drawing.Size(68, 21)
        Me.txtInsurancePrice.TabIndex = 1161
        Me.txtInsurancePrice.Text = "57000"
        '
        'txtInsuranceHour
        '
        Me.txtInsuranceHour.Location = New System.Drawing.Point(233, 31)
        Me.txtInsuranceHour.MaxLength = 5
        Me.txtInsuranceHour.Name = "txtInsuranceHour"
        Me.txtInsuranceHour.Size = New System.Drawing.Size(29, 21)
        Me.txtInsuranceHour.TabIndex = 1159
        Me.txtInsuranceHour.Text = "180"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(-136, 21)
        Me.TextBox3.MaxLength = 5
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(44, 21)
        Me.TextBox3.TabIndex = 1160
        Me.TextBox3.Text = "2000"
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(130, 33)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(211, 18)
        Me.Label18.TabIndex = 1157
        Me.Label18.Text = ": ساعت بیمه :                           مبلغ بیمه"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtWorkHour)
        Me.GroupBox4.Controls.Add(Me.txtWorkHourSub)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtWorkRepSub)
        Me.GroupBox4.Controls.Add(Me.txtLateSub)
        Me.GroupBox4.Controls.Add(Me.txtKartSub)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Location = New System.Drawing.Point(294, 194)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(372, 171)
        Me.GroupBox4.TabIndex = 1156
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "میزان جریمه ها"
        '
        'txtWorkHour
        '
        Me.txtWorkHour.Location = New System.Drawing.Point(202, 96)
        Me.txtWorkHour.MaxLength = 5
        Me.txtWorkHour.Name = "txtWorkHour"
        Me.txtWorkHour.Size = New System.Drawing.Size(44, 21)
        Me.txtWorkHour.TabIndex = 1156
        Me.txtWorkHour.Text = "182"
        '
        'txtWorkHourSub
        '
        Me.txtWorkHourSub.Location = New System.Drawing.Point(109, 94)
        Me.txtWorkHourSub.MaxLength = 5
        Me.txtWorkHourSub.Name = "txtWorkHourSub"
        Me.txtWorkHourSub.Size = New System.Drawing.Size(44, 21)
        Me.txtWorkHourSub.TabIndex = 1155
        Me.txtWorkHourSub.Text = "2000"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(2, 134)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(366, 13)
        Me.Label12.TabIndex = 1153
        Me.Label12.Text = "اعمال جریمه حداکثر تا مبلغ تعیین شده برای پاداش انظباطی می باشد"
        '
        'txtWorkRepSub
        '
        Me.txtWorkRepSub.Location = New System.Drawing.Point(109, 70)
        Me.txtWorkRepSub.MaxLength = 5
        Me.txtWorkRepSub.Name = "txtWorkRepSub"
        Me.txtWorkRepSub.Size = New System.Drawing.Size(44, 21)
        Me.txtWorkRepSub.TabIndex = 1151
        Me.txtWorkRepSub.Text = "2000"
        '
        'txtLateSub
        '
        Me.txtLateSub.Location = New System.Drawing.Point(109, 46)
        Me.txtLateSub.MaxLength = 5
        Me.txtLateSub.Name = "txtLateSub"
        Me.txtLateSub.Size = New System.Drawing.Size(44, 21)
        Me.txtLateSub.TabIndex = 1152
        Me.txtLateSub.Text = "2000"
        '
        'txtKartSub
        '
        Me.txtKartSub.Location = New System.Drawing.Point(109, 22)
        Me.txtKartSub.MaxLength = 5
        Me.txtKartSub.Name = "txtKartSub"
        Me.txtKartSub.Size = New System.Drawing.Size(44, 21)
        Me.txtKartSub.TabIndex = 1149
        Me.txtKartSub.Text = "500"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(155, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(196, 92)
        Me.Label13.TabIndex = 1142
        Me.Label13.Text = ": نزدن کارت" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": دیر کرد صبح" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": ننوشتن گزارش کار" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": کسری کار از     " & _
            "            ساعت"
        '
        'grpParicularDay
        '
        Me.grpParicularDay.Controls.Add(Me.txtParticular)
        Me.grpParicularDay.Controls.Add(Me.Label7)
        Me.grpParicularDay.Location = New System.Drawing.Point(294, 140)
        Me.grpParicularDay.Name = "grpParicularDay"
        Me.grpParicularDay.Size = New System.Drawing.Size(370, 50)
        Me.grpParicularDay.TabIndex = 1155
        Me.grpParicularDay.TabStop = False
        Me.grpParicularDay.Text = "ساعت ویژه"
        '
        'txtParticular
        '
        Me.txtParticular.BackColor = System.Drawing.Color.White
        Me.txtParticular.Location = New System.Drawing.Point(202, 18)
        Me.txtParticular.MaxLength = 5
        Me.txtParticular.Name = "txtParticular"
        Me.txtParticular.Size = New System.Drawing.Size(44, 21)
        Me.txtParticular.TabIndex = 1140
        Me.txtParticular.Text = "20:00"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(5, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(322, 17)
        Me.Label7.TabIndex = 1019
        Me.Label7.Text = " ساعت ویژه :                   ساعت برای ماموریت -نمایشگاه و ..."
        '
        'grpEnd
        '
        Me.grpEnd.Controls.Add(Me.Label16)
        Me.grpEnd.Controls.Add(Me.txtEnd)
        Me.grpEnd.Location = New System.Drawing.Point(294, 81)
        Me.grpEnd.Name = "grpEnd"
        Me.grpEnd.Size = New System.Drawing.Size(370, 50)
        Me.grpEnd.TabIndex = 1154
        Me.grpEnd.TabStop = False
        Me.grpEnd.Text = "ساعت پایان کار شرکت"
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(251, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(99, 17)
        Me.Label16.TabIndex = 1019
        Me.Label16.Text = ":  ساعت پایان کار"
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(202, 23)
        Me.txtEnd.MaxLength = 5
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(44, 21)
        Me.txtEnd.TabIndex = 1143
        Me.txtEnd.Text = "20:00"
        '
        'grpStart
        '
        Me.grpStart.Controls.Add(Me.Label14)
        Me.grpStart.Controls.Add(Me.Label8)
        Me.grpStart.Controls.Add(Me.Label9)
        Me.grpStart.Controls.Add(Me.nLateNo)
        Me.grpStart.Controls.Add(Me.txtLate)
        Me.grpStart.Location = New System.Drawing.Point(294, 22)
        Me.grpStart.Name = "grpStart"
        Me.grpStart.Size = New System.Drawing.Size(370, 50)
        Me.grpStart.TabIndex = 1153
        Me.grpStart.TabStop = False
        Me.grpStart.Text = " دیر کرد صبح"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(82, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(109, 17)
        Me.Label14.TabIndex = 1145
        Me.Label14.Text = ":  تعداد دفعات مجاز " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(251, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(94, 17)
        Me.Label8.TabIndex = 1019
        Me.Label8.Text = ":  دیر کردصبح از"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(13, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(27, 17)
        Me.Label9.TabIndex = 1148
        Me.Label9.Text = "بار"
        '
        'nLateNo
        '
        Me.nLateNo.Location = New System.Drawing.Point(40, 23)
        Me.nLateNo.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nLateNo.Name = "nLateNo"
        Me.nLateNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nLateNo.Size = New System.Drawing.Size(41, 21)
        Me.nLateNo.TabIndex = 1147
        Me.nLateNo.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'txtLate
        '
        Me.txtLate.Location = New System.Drawing.Point(202, 22)
        Me.txtLate.MaxLength = 5
        Me.txtLate.Name = "txtLate"
        Me.txtLate.Size = New System.Drawing.Size(44, 21)
        Me.txtLate.TabIndex = 1144
        Me.txtLate.Text = "09:00"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListView1)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(369, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(266, 181)
        Me.GroupBox3.TabIndex = 1019
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "اختیارات ویژه"
        '
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(19, 36)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ListView1.RightToLeftLayout = True
        Me.ListView1.Size = New System.Drawing.Size(234, 411)
        Me.ListView1.TabIndex = 1020
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "نام پرسنلی که مجوز مالکیت مشتری دارند"
        Me.ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader1.Width = 230
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "كد"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(81, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(172, 20)
        Me.Label10.TabIndex = 1021
        Me.Label10.Text = "زدن ساعت های ورود و خروج"
        '
        'tabPath
        '
        Me.tabPath.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.tabPath.Controls.Add(Me.GroupBox6)
        Me.tabPath.Location = New System.Drawing.Point(4, 22)
        Me.tabPath.Name = "tabPath"
        Me.tabPath.Size = New System.Drawing.Size(665, 517)
        Me.tabPath.TabIndex = 2
        Me.tabPath.Text = "تعیین مشخصات برنامه"
        Me.tabPath.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.btnSave2)
        Me.GroupBox6.Controls.Add(Me.txtMsg)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.txtVersion)
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.btnPath2)
        Me.GroupBox6.Controls.Add(Me.btnPath1)
        Me.GroupBox6.Controls.Add(Me.txtFilePath)
        Me.GroupBox6.Controls.Add(Me.txtNewVerPath)
        Me.GroupBox6.Location = New System.Drawing.Point(-5, 1)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(674, 513)
        Me.GroupBox6.TabIndex = 1022
        Me.GroupBox6.TabStop = False
        '
        'txtMsg
        '
        Me.txtMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMsg.Location = New System.Drawing.Point(20, 193)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMsg.Size = New System.Drawing.Size(629, 190)
        Me.txtMsg.TabIndex = 1033
        Me.txtMsg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(90, 173)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(564, 17)
        Me.Label26.TabIndex = 1032
        Me.Label26.Text = "( این متن در هنگام نصب نسخه جدید برای کاربران نمایش داده می شود( تغییرات اعمال ش" & _
            "ده در آخرین نسخه "
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(383, 50)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVersion.Size = New System.Drawing.Size(127, 21)
        Me.txtVersion.TabIndex = 1031
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(383, 25)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(127, 21)
        Me.TextBox1.TabIndex = 1029
        Me.TextBox1.Text = "BravoVio"
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(513, 28)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(134, 106)
        Me.Label22.TabIndex = 1028
        Me.Label22.Text = ": نام پروژه" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": آخرین نسخه" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": مسیر نصب برنامه" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ": مسیر فایل ها"
        '
        'btnPath2
        '
        Me.btnPath2.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnPath2.ForeColor = System.Drawing.Color.White
        Me.btnPath2.Location = New System.Drawing.Point(93, 102)
        Me.btnPath2.Name = "btnPath2"
        Me.btnPath2.Size = New System.Drawing.Size(24, 21)
        Me.btnPath2.TabIndex = 1026
        Me.btnPath2.Text = "..."
        Me.btnPath2.UseVisualStyleBackColor = False
        Me.btnPath2.Visible = False
        '
        'btnPath1
        '
        Me.btnPath1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnPath1.ForeColor = System.Drawing.Color.White
        Me.btnPath1.Location = New System.Drawing.Point(93, 74)
        Me.btnPath1.Name = "btnPath1"
        Me.btnPath1.Size = New System.Drawing.Size(24, 21)
        Me.btnPath1.TabIndex = 1025
        Me.btnPath1.Text = "..."
        Me.btnPath1.UseVisualStyleBackColor = False
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(120, 103)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilePath.Size = New System.Drawing.Size(390, 21)
        Me.txtFilePath.TabIndex = 1024
        '
        'txtNewVerPath
        '
        Me.txtNewVerPath.Location = New System.Drawing.Point(120, 76)
        Me.txtNewVerPath.Name = "txtNewVerPath"
        Me.txtNewVerPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewVerPath.Size = New System.Drawing.Size(390, 21)
        Me.txtNewVerPath.TabIndex = 1023
        '
        'tabFinance
        '
        Me.tabFinance.Controls.Add(Me.Panel1)
        Me.tabFinance.Location = New System.Drawing.Point(4, 22)
        Me.tabFinance.Name = "tabFinance"
        Me.tabFinance.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFinance.Size = New System.Drawing.Size(665, 517)
        Me.tabFinance.TabIndex = 3
        Me.tabFinance.Text = "مالی و حسابداری"
        Me.tabFinance.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblWiatDollarPrice)
        Me.Panel1.Controls.Add(Me.btnDollorPrice)
        Me.Panel1.Controls.Add(Me.txtBoxDollerPrice)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(659, 511)
        Me.Panel1.TabIndex = 0
        '
        'lblWiatDollarPrice
        '
        Me.lblWiatDollarPrice.AutoSize = True
        Me.lblWiatDollarPrice.ForeColor = System.Drawing.Color.YellowGreen
        Me.lblWiatDollarPrice.Location = New System.Drawing.Point(317, 15)
        Me.lblWiatDollarPrice.Name = "lblWiatDollarPrice"
        Me.lblWiatDollarPrice.Size = New System.Drawing.Size(95, 13)
        Me.lblWiatDollarPrice.TabIndex = 4
        Me.lblWiatDollarPrice.Text = "لطفا منتظر بمانید"
        Me.lblWiatDollarPrice.Visible = False
        '
        'btnDollorPrice
        '
        Me.btnDollorPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnDollorPrice.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDollorPrice.ForeColor = System.Drawing.Color.White
        Me.btnDollorPrice.Location = New System.Drawing.Point(299, 31)
        Me.btnDollorPrice.Name = "btnDollorPrice"
        Me.btnDollorPrice.Size = New System.Drawing.Size(135, 25)
        Me.btnDollorPrice.TabIndex = 3
        Me.btnDollorPrice.Text = "ذخیره و به روزرسانی"
        Me.btnDollorPrice.UseVisualStyleBackColor = False
        '
        'txtBoxDollerPrice
        '
        Me.txtBoxDollerPrice.Location = New System.Drawing.Point(451, 33)
        Me.txtBoxDollerPrice.Name = "txtBoxDollerPrice"
        Me.txtBoxDollerPrice.Size = New System.Drawing.Size(100, 21)
        Me.txtBoxDollerPrice.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(570, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "قیمت دلار"
        '
        'btnSave2
        '
        Me.btnSave2.ForeColor = System.Drawing.Color.White
        Me.btnSave2.Image = CType(resources.GetObject("btnSave2.Image"), System.Drawing.Image)
        Me.btnSave2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave2.Location = New System.Drawing.Point(558, 404)
        Me.btnSave2.Name = "btnSave2"
        Me.btnSave2.Size = New System.Drawing.Size(89, 25)
        Me.btnSave2.TabIndex = 1034
        Me.btnSave2.Text = "ذخيره"
        Me.btnSave2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(691, 556)
        Me.Controls.Add(Me.ssTab)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تنظیمات سیستم"
        Me.ssTab.ResumeLayout(False)
        Me.tabQuarantine.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nMaxFixQNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nMaxQNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nQAddDateNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDate.ResumeLayout(False)
        CType(Me.nCType4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nCType0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nCType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nCType2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nCType3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCompanyUnit.ResumeLayout(False)
        Me.grpCompanyUnit.PerformLayout()
        Me.tabStrap.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grpParicularDay.ResumeLayout(False)
        Me.grpParicularDay.PerformLayout()
        Me.grpEnd.ResumeLayout(False)
        Me.grpEnd.PerformLayout()
        Me.grpStart.ResumeLayout(False)
        Me.grpStart.PerformLayout()
        CType(Me.nLateNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.tabPath.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tabFinance.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ssTab As System.Windows.Forms.TabControl
    Friend WithEvents tabQuarantine As System.Windows.Forms.TabPage
    Friend WithEvents nCType0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nCType3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nCType2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nCType1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents mskDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents nCType4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpDate As System.Windows.Forms.GroupBox
    Friend WithEvents grpCompanyUnit As System.Windows.Forms.GroupBox
    Friend WithEvents lvCompanuUnit As System.Windows.Forms.ListView
    Friend WithEvents colDes As System.Windows.Forms.ColumnHeader
    Friend WithEvents iCd As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nMaxQNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nQAddDateNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabStrap As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLate As System.Windows.Forms.TextBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtParticular As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nLateNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtKartSub As System.Windows.Forms.TextBox
    Friend WithEvents txtLateSub As System.Windows.Forms.TextBox
    Friend WithEvents grpStart As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grpEnd As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grpParicularDay As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtWorkRepSub As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtWorkHourSub As System.Windows.Forms.TextBox
    Friend WithEvents txtWorkHour As System.Windows.Forms.TextBox
    Friend WithEvents txtInsuranceHour As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInsurancePrice As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents tabPath As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents txtNewVerPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPath2 As System.Windows.Forms.Button
    Friend WithEvents btnPath1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents nMaxFixQNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents dg1 As System.Windows.Forms.DataGridView
    Friend WithEvents tCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tBenefit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnDelQuarantine As System.Windows.Forms.Button
    Friend WithEvents mskQWDate As System.Windows.Forms.MaskedTextBox
#Region "tabFinance"
    Friend WithEvents tabFinance As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtBoxDollerPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnDollorPrice As System.Windows.Forms.Button
    Friend WithEvents lblWiatDollarPrice As System.Windows.Forms.Label
#End Region
    Friend WithEvents btnSave2 As System.Windows.Forms.Button
End Class
