<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.PicWait = New System.Windows.Forms.PictureBox()
        Me.colChannelName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatusPic = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colReport = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastRecordTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastrecordDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToOrderColumns = True
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChannelName, Me.colStatusPic, Me.colReport, Me.colLastRecordTime, Me.colLastrecordDate, Me.colSum})
        Me.dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv.Location = New System.Drawing.Point(0, 0)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(790, 332)
        Me.dgv.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Recovered_Png_53.PNG")
        Me.ImageList1.Images.SetKeyName(1, "Recovered_Png_88.PNG")
        '
        'bw
        '
        '
        'PicWait
        '
        Me.PicWait.Location = New System.Drawing.Point(324, 106)
        Me.PicWait.Name = "PicWait"
        Me.PicWait.Size = New System.Drawing.Size(138, 137)
        Me.PicWait.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicWait.TabIndex = 1
        Me.PicWait.TabStop = False
        '
        'colChannelName
        '
        Me.colChannelName.Frozen = True
        Me.colChannelName.HeaderText = "نام کانال"
        Me.colChannelName.Name = "colChannelName"
        Me.colChannelName.ReadOnly = True
        '
        'colStatusPic
        '
        Me.colStatusPic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colStatusPic.HeaderText = "وضعیت"
        Me.colStatusPic.Name = "colStatusPic"
        Me.colStatusPic.ReadOnly = True
        Me.colStatusPic.Width = 47
        '
        'colReport
        '
        Me.colReport.HeaderText = "گزارش وضعیت"
        Me.colReport.Name = "colReport"
        Me.colReport.ReadOnly = True
        Me.colReport.Width = 300
        '
        'colLastRecordTime
        '
        Me.colLastRecordTime.HeaderText = "تاریخ آخرین ضبط"
        Me.colLastRecordTime.Name = "colLastRecordTime"
        Me.colLastRecordTime.ReadOnly = True
        Me.colLastRecordTime.Width = 120
        '
        'colLastrecordDate
        '
        Me.colLastrecordDate.HeaderText = "زمان آخرین ضبط"
        Me.colLastrecordDate.Name = "colLastrecordDate"
        Me.colLastrecordDate.ReadOnly = True
        Me.colLastrecordDate.Width = 120
        '
        'colSum
        '
        Me.colSum.HeaderText = "کل مدت ضبط"
        Me.colSum.Name = "colSum"
        Me.colSum.ReadOnly = True
        '
        'frmReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 332)
        Me.Controls.Add(Me.PicWait)
        Me.Controls.Add(Me.dgv)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReport"
        Me.Text = "Report"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents PicWait As System.Windows.Forms.PictureBox
    Friend WithEvents colChannelName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatusPic As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastRecordTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastrecordDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
