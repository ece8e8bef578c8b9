<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysInfo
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSysInfo))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.dg2 = New System.Windows.Forms.DataGridView()
        Me.txtId2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtRow2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtDate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTime2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbPId2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmbWorkSubject2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmbWorkType2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmbWorkMethod2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.txtDes2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbDegree2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmbCPName2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.mskAlarmDate2 = New FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn()
        Me.txtDay2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(7, 3)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBox1.Size = New System.Drawing.Size(428, 329)
        Me.ListBox1.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(4, 342)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(83, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Esc   خروج"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(340, 341)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRefresh.Size = New System.Drawing.Size(92, 24)
        Me.btnRefresh.TabIndex = 9
        Me.btnRefresh.Text = " F4   &Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'dg2
        '
        Me.dg2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtId2, Me.Column1, Me.txtRow2, Me.txtDate2, Me.txtTime2, Me.cmbPId2, Me.cmbWorkSubject2, Me.cmbWorkType2, Me.cmbWorkMethod2, Me.txtDes2, Me.cmbDegree2, Me.cmbCPName2, Me.mskAlarmDate2, Me.txtDay2})
        Me.dg2.Location = New System.Drawing.Point(199, 338)
        Me.dg2.Name = "dg2"
        Me.dg2.Size = New System.Drawing.Size(60, 27)
        Me.dg2.TabIndex = 1046
        Me.dg2.Visible = False
        '
        'txtId2
        '
        Me.txtId2.Frozen = True
        Me.txtId2.HeaderText = "شماره"
        Me.txtId2.Name = "txtId2"
        Me.txtId2.Visible = False
        Me.txtId2.Width = 5
        '
        'Column1
        '
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'txtRow2
        '
        Me.txtRow2.Frozen = True
        Me.txtRow2.HeaderText = "ردیف"
        Me.txtRow2.Name = "txtRow2"
        Me.txtRow2.Visible = False
        '
        'txtDate2
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDate2.DefaultCellStyle = DataGridViewCellStyle2
        Me.txtDate2.Frozen = True
        Me.txtDate2.HeaderText = "تاریخ"
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.ReadOnly = True
        Me.txtDate2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtDate2.Width = 85
        '
        'txtTime2
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTime2.DefaultCellStyle = DataGridViewCellStyle3
        Me.txtTime2.Frozen = True
        Me.txtTime2.HeaderText = "زمان"
        Me.txtTime2.Name = "txtTime2"
        Me.txtTime2.ReadOnly = True
        Me.txtTime2.Width = 55
        '
        'cmbPId2
        '
        Me.cmbPId2.Frozen = True
        Me.cmbPId2.HeaderText = "درخواست از"
        Me.cmbPId2.Name = "cmbPId2"
        Me.cmbPId2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbPId2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmbPId2.Width = 150
        '
        'cmbWorkSubject2
        '
        Me.cmbWorkSubject2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.cmbWorkSubject2.Frozen = True
        Me.cmbWorkSubject2.HeaderText = "موضوع کار "
        Me.cmbWorkSubject2.Name = "cmbWorkSubject2"
        '
        'cmbWorkType2
        '
        Me.cmbWorkType2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.cmbWorkType2.Frozen = True
        Me.cmbWorkType2.HeaderText = "نوع کار"
        Me.cmbWorkType2.Name = "cmbWorkType2"
        Me.cmbWorkType2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbWorkType2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmbWorkMethod2
        '
        Me.cmbWorkMethod2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.cmbWorkMethod2.Frozen = True
        Me.cmbWorkMethod2.HeaderText = "نحوه کار"
        Me.cmbWorkMethod2.Name = "cmbWorkMethod2"
        Me.cmbWorkMethod2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbWorkMethod2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'txtDes2
        '
        Me.txtDes2.Frozen = True
        Me.txtDes2.HeaderText = "شرح"
        Me.txtDes2.Name = "txtDes2"
        Me.txtDes2.Width = 300
        '
        'cmbDegree2
        '
        Me.cmbDegree2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.cmbDegree2.Frozen = True
        Me.cmbDegree2.HeaderText = "اولویت/وضعیت کار"
        Me.cmbDegree2.Items.AddRange(New Object() {"فوری/امروز", "زیاد", "متوسط", "کم", "مشاهده شد", "در دست اقدام", "انجام شد", "لغو گردید"})
        Me.cmbDegree2.Name = "cmbDegree2"
        Me.cmbDegree2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbDegree2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmbDegree2.Width = 150
        '
        'cmbCPName2
        '
        Me.cmbCPName2.Frozen = True
        Me.cmbCPName2.HeaderText = "نام شرکت / فرد"
        Me.cmbCPName2.Name = "cmbCPName2"
        Me.cmbCPName2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbCPName2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmbCPName2.Width = 150
        '
        'mskAlarmDate2
        '
        Me.mskAlarmDate2.Frozen = True
        Me.mskAlarmDate2.HeaderText = "زمان یادآوری"
        Me.mskAlarmDate2.HorizontalAlignment = System.Drawing.StringAlignment.Near
        Me.mskAlarmDate2.Name = "mskAlarmDate2"
        Me.mskAlarmDate2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.mskAlarmDate2.SelectedDateTime = New Date(CType(0, Long))
        Me.mskAlarmDate2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.mskAlarmDate2.Theme = CType(0, FarsiLibrary.Win.Enums.ThemeTypes)
        Me.mskAlarmDate2.VerticalAlignment = System.Drawing.StringAlignment.Near
        '
        'txtDay2
        '
        Me.txtDay2.HeaderText = "روز"
        Me.txtDay2.Name = "txtDay2"
        '
        'frmSysInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(444, 368)
        Me.Controls.Add(Me.dg2)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.ListBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSysInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "اطلاعات سیستم"
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents dg2 As System.Windows.Forms.DataGridView
    Friend WithEvents txtId2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtRow2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTime2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbPId2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmbWorkSubject2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmbWorkType2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmbWorkMethod2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents txtDes2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbDegree2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmbCPName2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents mskAlarmDate2 As FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn
    Friend WithEvents txtDay2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
