<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repMeeting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repMeeting))
        Me.dgMeeting = New System.Windows.Forms.DataGridView()
        Me.iId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iPId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chDef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chCompany = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chSubject = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblRecNo = New System.Windows.Forms.Label()
        Me.cmbTerm = New System.Windows.Forms.ComboBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grpAzTa = New System.Windows.Forms.GroupBox()
        Me.lblTa = New System.Windows.Forms.Label()
        Me.fdpTa = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.lblAz = New System.Windows.Forms.Label()
        Me.cmbTa = New System.Windows.Forms.ComboBox()
        Me.fdpAz = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.cmbAz = New System.Windows.Forms.ComboBox()
        Me.lblRepTerm = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.grpRep = New System.Windows.Forms.GroupBox()
        Me.cmbCPNameCd = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbCPName = New System.Windows.Forms.ComboBox()
        Me.cmbU = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbUCd = New System.Windows.Forms.ComboBox()
        Me.grpWait = New System.Windows.Forms.GroupBox()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker()
        Me.lblPath = New System.Windows.Forms.Label()
        CType(Me.dgMeeting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAzTa.SuspendLayout()
        Me.grpRep.SuspendLayout()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgMeeting
        '
        Me.dgMeeting.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgMeeting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMeeting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.iId, Me.iPId, Me.chDay, Me.chDate, Me.chIn, Me.chOut, Me.chDef, Me.chName, Me.chCompany, Me.chSubject, Me.chDes})
        Me.dgMeeting.Location = New System.Drawing.Point(8, 64)
        Me.dgMeeting.Name = "dgMeeting"
        Me.dgMeeting.Size = New System.Drawing.Size(994, 456)
        Me.dgMeeting.TabIndex = 17
        '
        'iId
        '
        Me.iId.HeaderText = "کد"
        Me.iId.Name = "iId"
        Me.iId.Visible = False
        Me.iId.Width = 5
        '
        'iPId
        '
        Me.iPId.HeaderText = "نام "
        Me.iPId.Name = "iPId"
        Me.iPId.Width = 150
        '
        'chDay
        '
        Me.chDay.HeaderText = "روز"
        Me.chDay.Name = "chDay"
        Me.chDay.Width = 80
        '
        'chDate
        '
        Me.chDate.HeaderText = "تاریخ"
        Me.chDate.Name = "chDate"
        Me.chDate.Width = 85
        '
        'chIn
        '
        Me.chIn.HeaderText = "شروع"
        Me.chIn.Name = "chIn"
        Me.chIn.Width = 45
        '
        'chOut
        '
        Me.chOut.HeaderText = "پایان"
        Me.chOut.Name = "chOut"
        Me.chOut.Width = 45
        '
        'chDef
        '
        Me.chDef.HeaderText = "مدت "
        Me.chDef.Name = "chDef"
        Me.chDef.Width = 45
        '
        'chName
        '
        Me.chName.HeaderText = "نام "
        Me.chName.Name = "chName"
        Me.chName.Width = 130
        '
        'chCompany
        '
        Me.chCompany.HeaderText = "نام شرکت"
        Me.chCompany.Name = "chCompany"
        '
        'chSubject
        '
        Me.chSubject.HeaderText = "موضوع"
        Me.chSubject.Name = "chSubject"
        '
        'chDes
        '
        Me.chDes.HeaderText = "شرح جلسه"
        Me.chDes.Name = "chDes"
        Me.chDes.Width = 400
        '
        'lblRecNo
        '
        Me.lblRecNo.AutoSize = True
        Me.lblRecNo.ForeColor = System.Drawing.Color.White
        Me.lblRecNo.Location = New System.Drawing.Point(521, 36)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecNo.Size = New System.Drawing.Size(83, 13)
        Me.lblRecNo.TabIndex = 1073
        Me.lblRecNo.Text = " تعداد رکورد ها"
        '
        'cmbTerm
        '
        Me.cmbTerm.Items.AddRange(New Object() {"", "تاريخ", "ماه"})
        Me.cmbTerm.Location = New System.Drawing.Point(350, 10)
        Me.cmbTerm.Name = "cmbTerm"
        Me.cmbTerm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbTerm.Size = New System.Drawing.Size(98, 21)
        Me.cmbTerm.TabIndex = 1069
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(6, 7)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(87, 25)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = " خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'grpAzTa
        '
        Me.grpAzTa.Controls.Add(Me.lblTa)
        Me.grpAzTa.Controls.Add(Me.fdpTa)
        Me.grpAzTa.Controls.Add(Me.lblAz)
        Me.grpAzTa.Controls.Add(Me.cmbTa)
        Me.grpAzTa.Controls.Add(Me.fdpAz)
        Me.grpAzTa.Controls.Add(Me.cmbAz)
        Me.grpAzTa.Enabled = False
        Me.grpAzTa.Location = New System.Drawing.Point(198, -1)
        Me.grpAzTa.Name = "grpAzTa"
        Me.grpAzTa.Size = New System.Drawing.Size(151, 54)
        Me.grpAzTa.TabIndex = 1071
        Me.grpAzTa.TabStop = False
        '
        'lblTa
        '
        Me.lblTa.ForeColor = System.Drawing.Color.White
        Me.lblTa.Location = New System.Drawing.Point(121, 38)
        Me.lblTa.Name = "lblTa"
        Me.lblTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTa.Size = New System.Drawing.Size(22, 14)
        Me.lblTa.TabIndex = 1046
        Me.lblTa.Text = ": تا  "
        '
        'fdpTa
        '
        Me.fdpTa.Location = New System.Drawing.Point(3, 32)
        Me.fdpTa.Name = "fdpTa"
        Me.fdpTa.Size = New System.Drawing.Size(116, 20)
        Me.fdpTa.TabIndex = 1074
        Me.fdpTa.Visible = False
        '
        'lblAz
        '
        Me.lblAz.ForeColor = System.Drawing.Color.White
        Me.lblAz.Location = New System.Drawing.Point(121, 11)
        Me.lblAz.Name = "lblAz"
        Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAz.Size = New System.Drawing.Size(22, 16)
        Me.lblAz.TabIndex = 1045
        Me.lblAz.Text = ": از  "
        '
        'cmbTa
        '
        Me.cmbTa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTa.Items.AddRange(New Object() {"فروردين", "ارديبهشت", "خرداد", "تير ", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"})
        Me.cmbTa.Location = New System.Drawing.Point(3, 31)
        Me.cmbTa.Name = "cmbTa"
        Me.cmbTa.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbTa.Size = New System.Drawing.Size(116, 21)
        Me.cmbTa.TabIndex = 1042
        '
        'fdpAz
        '
        Me.fdpAz.Location = New System.Drawing.Point(3, 9)
        Me.fdpAz.Name = "fdpAz"
        Me.fdpAz.Size = New System.Drawing.Size(116, 20)
        Me.fdpAz.TabIndex = 1073
        Me.fdpAz.Visible = False
        '
        'cmbAz
        '
        Me.cmbAz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAz.Items.AddRange(New Object() {"فروردين", "ارديبهشت", "خرداد", "تير ", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"})
        Me.cmbAz.Location = New System.Drawing.Point(3, 9)
        Me.cmbAz.Name = "cmbAz"
        Me.cmbAz.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbAz.Size = New System.Drawing.Size(116, 21)
        Me.cmbAz.TabIndex = 1041
        '
        'lblRepTerm
        '
        Me.lblRepTerm.ForeColor = System.Drawing.Color.White
        Me.lblRepTerm.Location = New System.Drawing.Point(454, 10)
        Me.lblRepTerm.Name = "lblRepTerm"
        Me.lblRepTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepTerm.Size = New System.Drawing.Size(76, 16)
        Me.lblRepTerm.TabIndex = 1070
        Me.lblRepTerm.Text = ": دوره گزارش  "
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(95, 7)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(98, 25)
        Me.btnRefresh.TabIndex = 14
        Me.btnRefresh.Text = "F4     &Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'grpRep
        '
        Me.grpRep.BackColor = System.Drawing.Color.Transparent
        Me.grpRep.Controls.Add(Me.cmbCPNameCd)
        Me.grpRep.Controls.Add(Me.Label2)
        Me.grpRep.Controls.Add(Me.cmbCPName)
        Me.grpRep.Controls.Add(Me.lblRecNo)
        Me.grpRep.Controls.Add(Me.cmbU)
        Me.grpRep.Controls.Add(Me.cmbTerm)
        Me.grpRep.Controls.Add(Me.Label1)
        Me.grpRep.Controls.Add(Me.cmbUCd)
        Me.grpRep.Controls.Add(Me.grpAzTa)
        Me.grpRep.Controls.Add(Me.btnExit)
        Me.grpRep.Controls.Add(Me.btnRefresh)
        Me.grpRep.Controls.Add(Me.lblRepTerm)
        Me.grpRep.Location = New System.Drawing.Point(2, -3)
        Me.grpRep.Name = "grpRep"
        Me.grpRep.Size = New System.Drawing.Size(1000, 61)
        Me.grpRep.TabIndex = 1064
        Me.grpRep.TabStop = False
        '
        'cmbCPNameCd
        '
        Me.cmbCPNameCd.FormattingEnabled = True
        Me.cmbCPNameCd.Location = New System.Drawing.Point(672, 34)
        Me.cmbCPNameCd.Name = "cmbCPNameCd"
        Me.cmbCPNameCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCPNameCd.Size = New System.Drawing.Size(18, 21)
        Me.cmbCPNameCd.TabIndex = 1104
        Me.cmbCPNameCd.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(901, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(90, 15)
        Me.Label2.TabIndex = 1103
        Me.Label2.Text = ": نام شرکت/فرد"
        Me.Label2.Visible = False
        '
        'cmbCPName
        '
        Me.cmbCPName.FormattingEnabled = True
        Me.cmbCPName.Location = New System.Drawing.Point(673, 34)
        Me.cmbCPName.Name = "cmbCPName"
        Me.cmbCPName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbCPName.Size = New System.Drawing.Size(225, 21)
        Me.cmbCPName.TabIndex = 1102
        Me.cmbCPName.Visible = False
        '
        'cmbU
        '
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(673, 11)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(225, 21)
        Me.cmbU.TabIndex = 1062
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(901, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(68, 19)
        Me.Label1.TabIndex = 1064
        Me.Label1.Text = ": نام پرسنل"
        '
        'cmbUCd
        '
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(792, 11)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(17, 21)
        Me.cmbUCd.TabIndex = 1063
        Me.cmbUCd.Visible = False
        '
        'grpWait
        '
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(-1, -3)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(3, 524)
        Me.grpWait.TabIndex = 1075
        Me.grpWait.TabStop = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1, 170)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'bwRefresh
        '
        '
        'lblPath
        '
        Me.lblPath.BackColor = System.Drawing.SystemColors.Info
        Me.lblPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPath.Location = New System.Drawing.Point(9, 524)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(987, 56)
        Me.lblPath.TabIndex = 1078
        '
        'repMeeting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1006, 583)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.grpRep)
        Me.Controls.Add(Me.dgMeeting)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "repMeeting"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گزارش جلسات"
        CType(Me.dgMeeting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAzTa.ResumeLayout(False)
        Me.grpRep.ResumeLayout(False)
        Me.grpRep.PerformLayout()
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgMeeting As System.Windows.Forms.DataGridView
    Friend WithEvents lblRecNo As System.Windows.Forms.Label
    Friend WithEvents cmbTerm As System.Windows.Forms.ComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpAzTa As System.Windows.Forms.GroupBox
    Friend WithEvents lblTa As System.Windows.Forms.Label
    Friend WithEvents fdpTa As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents lblAz As System.Windows.Forms.Label
    Friend WithEvents cmbTa As System.Windows.Forms.ComboBox
    Friend WithEvents fdpAz As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents cmbAz As System.Windows.Forms.ComboBox
    Friend WithEvents lblRepTerm As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents grpRep As System.Windows.Forms.GroupBox
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCPNameCd As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbCPName As System.Windows.Forms.ComboBox
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents bwRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents iId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chIn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chOut As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chDef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chCompany As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chSubject As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chDes As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
