<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupQuarantine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupQuarantine))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbUser = New System.Windows.Forms.ComboBox()
        Me.cmbUserCd = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dg1 = New System.Windows.Forms.DataGridView()
        Me.coliId1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colchName1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coliQ1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coliSDP1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coliEDP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserName1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.bw1 = New System.ComponentModel.BackgroundWorker()
        Me.grpWait = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.tRow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coliId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colchName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colCheckBox = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.bwLoad = New System.ComponentModel.BackgroundWorker()
        Me.dg2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserName2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ldg = New System.Windows.Forms.Label()
        Me.cmbUCd = New System.Windows.Forms.ComboBox()
        Me.cmbU = New System.Windows.Forms.ComboBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.lblRecNo1 = New System.Windows.Forms.Label()
        Me.lblRecNo2 = New System.Windows.Forms.Label()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(108, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(304, 13)
        Me.Label5.TabIndex = 390
        Me.Label5.Text = "مالکیت مشتری های سابق"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbUser
        '
        Me.cmbUser.FormattingEnabled = True
        Me.cmbUser.Location = New System.Drawing.Point(591, 3)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbUser.Size = New System.Drawing.Size(247, 21)
        Me.cmbUser.TabIndex = 391
        '
        'cmbUserCd
        '
        Me.cmbUserCd.FormattingEnabled = True
        Me.cmbUserCd.Location = New System.Drawing.Point(109, 4)
        Me.cmbUserCd.Name = "cmbUserCd"
        Me.cmbUserCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUserCd.Size = New System.Drawing.Size(16, 21)
        Me.cmbUserCd.TabIndex = 392
        Me.cmbUserCd.Visible = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(838, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 23)
        Me.Label1.TabIndex = 393
        Me.Label1.Text = ": نام پرسنل"
        '
        'dg1
        '
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.coliId1, Me.colchName1, Me.coliQ1, Me.coliSDP1, Me.coliEDP, Me.colUserName1})
        Me.dg1.Location = New System.Drawing.Point(135, 483)
        Me.dg1.Name = "dg1"
        Me.dg1.Size = New System.Drawing.Size(777, 101)
        Me.dg1.TabIndex = 397
        '
        'coliId1
        '
        Me.coliId1.HeaderText = "کد شرکت"
        Me.coliId1.Name = "coliId1"
        Me.coliId1.Visible = False
        '
        'colchName1
        '
        Me.colchName1.HeaderText = "نام شرکت"
        Me.colchName1.Name = "colchName1"
        Me.colchName1.Width = 150
        '
        'coliQ1
        '
        Me.coliQ1.HeaderText = "وضعیت مالکیت مشتری"
        Me.coliQ1.Name = "coliQ1"
        Me.coliQ1.Width = 120
        '
        'coliSDP1
        '
        Me.coliSDP1.HeaderText = " شروع مالکیت مشتری"
        Me.coliSDP1.Name = "coliSDP1"
        Me.coliSDP1.Width = 120
        '
        'coliEDP
        '
        Me.coliEDP.HeaderText = " پایان مالکیت مشتری"
        Me.coliEDP.Name = "coliEDP"
        Me.coliEDP.Width = 120
        '
        'colUserName1
        '
        Me.colUserName1.HeaderText = "مالکیت مشتری آقا/خانم"
        Me.colUserName1.Name = "colUserName1"
        Me.colUserName1.Width = 160
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(6, 2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(85, 25)
        Me.btnExit.TabIndex = 399
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.ForeColor = System.Drawing.Color.White
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpdate.Location = New System.Drawing.Point(418, 1)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(174, 25)
        Me.btnUpdate.TabIndex = 398
        Me.btnUpdate.Text = "مالکیت مشتری گروهی"
        Me.btnUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(373, 3)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(39, 25)
        Me.ProgressBar1.TabIndex = 400
        Me.ProgressBar1.Visible = False
        '
        'bw1
        '
        '
        'grpWait
        '
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.PictureBox2)
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(-1, -1)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(10, 593)
        Me.grpWait.TabIndex = 1075
        Me.grpWait.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 170)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(7, 70)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWait.Location = New System.Drawing.Point(3, 239)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(5, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفا تا زمان اتمام عملیات مالکیت مشتری گروهی صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 262)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(6, 39)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToResizeColumns = False
        Me.dg.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tRow, Me.colUserName, Me.coliId, Me.colchName, Me.colCType, Me.colCheckBox})
        Me.dg.Location = New System.Drawing.Point(428, 47)
        Me.dg.Name = "dg"
        Me.dg.RowHeadersVisible = False
        Me.dg.RowHeadersWidth = 10
        Me.dg.Size = New System.Drawing.Size(485, 535)
        Me.dg.TabIndex = 1078
        '
        'tRow
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tRow.DefaultCellStyle = DataGridViewCellStyle1
        Me.tRow.HeaderText = "ردیف"
        Me.tRow.Name = "tRow"
        Me.tRow.Width = 50
        '
        'colUserName
        '
        Me.colUserName.HeaderText = "پرسنل ایجاد کننده"
        Me.colUserName.Name = "colUserName"
        Me.colUserName.ReadOnly = True
        Me.colUserName.Width = 150
        '
        'coliId
        '
        Me.coliId.HeaderText = "کد شرکت"
        Me.coliId.Name = "coliId"
        Me.coliId.ReadOnly = True
        Me.coliId.Visible = False
        Me.coliId.Width = 5
        '
        'colchName
        '
        Me.colchName.HeaderText = "نام شرکت"
        Me.colchName.Name = "colchName"
        Me.colchName.ReadOnly = True
        Me.colchName.Width = 150
        '
        'colCType
        '
        Me.colCType.HeaderText = "نوع شرکت"
        Me.colCType.Items.AddRange(New Object() {"خصوصي", "دولتي", "نيمه خصوصي", "ساير"})
        Me.colCType.Name = "colCType"
        Me.colCType.Width = 90
        '
        'colCheckBox
        '
        Me.colCheckBox.HeaderText = ""
        Me.colCheckBox.Name = "colCheckBox"
        Me.colCheckBox.Width = 20
        '
        'bwLoad
        '
        '
        'dg2
        '
        Me.dg2.AllowUserToAddRows = False
        Me.dg2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.colUserName2})
        Me.dg2.Location = New System.Drawing.Point(1, 47)
        Me.dg2.Name = "dg2"
        Me.dg2.RowHeadersVisible = False
        Me.dg2.Size = New System.Drawing.Size(428, 535)
        Me.dg2.TabIndex = 1079
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "کد شرکت"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "نام شرکت"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "وضعیت "
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 70
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = " شروع مالکیت مشتری"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 110
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = " پایان مالکیت مشتری"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 110
        '
        'colUserName2
        '
        Me.colUserName2.HeaderText = "مالکیت مشتری آقا/خانم"
        Me.colUserName2.Name = "colUserName2"
        Me.colUserName2.Width = 150
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(763, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(149, 13)
        Me.Label2.TabIndex = 1080
        Me.Label2.Text = "مالکیت مشتری های  جدید"
        '
        'ldg
        '
        Me.ldg.ForeColor = System.Drawing.Color.White
        Me.ldg.Location = New System.Drawing.Point(547, 32)
        Me.ldg.Name = "ldg"
        Me.ldg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ldg.Size = New System.Drawing.Size(213, 13)
        Me.ldg.TabIndex = 1081
        Me.ldg.Text = "لطفا نوع شرکت ها را تعیین نمایید"
        Me.ldg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbUCd
        '
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(153, 4)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(16, 21)
        Me.cmbUCd.TabIndex = 1082
        Me.cmbUCd.Visible = False
        '
        'cmbU
        '
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(131, 4)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbU.Size = New System.Drawing.Size(16, 21)
        Me.cmbU.TabIndex = 1083
        Me.cmbU.Visible = False
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(454, 51)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(15, 14)
        Me.chkAll.TabIndex = 1084
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'lblRecNo1
        '
        Me.lblRecNo1.AutoSize = True
        Me.lblRecNo1.ForeColor = System.Drawing.Color.White
        Me.lblRecNo1.Location = New System.Drawing.Point(473, 32)
        Me.lblRecNo1.Name = "lblRecNo1"
        Me.lblRecNo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecNo1.Size = New System.Drawing.Size(83, 13)
        Me.lblRecNo1.TabIndex = 1085
        Me.lblRecNo1.Text = " تعداد رکورد ها"
        '
        'lblRecNo2
        '
        Me.lblRecNo2.AutoSize = True
        Me.lblRecNo2.ForeColor = System.Drawing.Color.White
        Me.lblRecNo2.Location = New System.Drawing.Point(28, 32)
        Me.lblRecNo2.Name = "lblRecNo2"
        Me.lblRecNo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecNo2.Size = New System.Drawing.Size(83, 13)
        Me.lblRecNo2.TabIndex = 1086
        Me.lblRecNo2.Text = " تعداد رکورد ها"
        '
        'frmGroupQuarantine
        '
        Me.AcceptButton = Me.btnUpdate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(915, 583)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.dg1)
        Me.Controls.Add(Me.lblRecNo2)
        Me.Controls.Add(Me.lblRecNo1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.dg2)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.cmbU)
        Me.Controls.Add(Me.cmbUCd)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.cmbUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbUserCd)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ldg)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.dg)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmGroupQuarantine"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "مالکیت مشتری گروهی"
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbUser As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUserCd As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dg1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents bwLoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents dg2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ldg As System.Windows.Forms.Label
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
    Friend WithEvents coliId1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colchName1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliQ1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliSDP1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliEDP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUserName1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblRecNo1 As System.Windows.Forms.Label
    Friend WithEvents lblRecNo2 As System.Windows.Forms.Label
    Friend WithEvents tRow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colchName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colCheckBox As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUserName2 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
