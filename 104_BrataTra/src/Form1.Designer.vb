<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.dgWork = New System.Windows.Forms.DataGridView()
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.txtId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtRow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtPId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtCPName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtAlarmDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtAlarmTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtiUserId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtiPId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtbSee = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtFilePath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CallID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cartabl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CartablId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(12, 33)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 77)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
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
        'dgWork
        '
        Me.dgWork.AllowUserToAddRows = False
        Me.dgWork.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.dgWork.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgWork.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgWork.ColumnHeadersHeight = 21
        Me.dgWork.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.txtId, Me.txtRow, Me.txtDay, Me.txtDate, Me.txtTime, Me.txtPId, Me.txtP, Me.txtDes, Me.txtCPName, Me.txtAlarmDate, Me.txtAlarmTime, Me.txtiUserId, Me.txtiPId, Me.txtbSee, Me.txtFilePath, Me.CallID, Me.Cartabl, Me.CartablId})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgWork.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgWork.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgWork.Location = New System.Drawing.Point(12, 55)
        Me.dgWork.MultiSelect = False
        Me.dgWork.Name = "dgWork"
        Me.dgWork.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dgWork.RowHeadersWidth = 5
        Me.dgWork.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgWork.Size = New System.Drawing.Size(0, 0)
        Me.dgWork.TabIndex = 1074
        '
        'colImage
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle14.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        Me.colImage.DefaultCellStyle = DataGridViewCellStyle14
        Me.colImage.HeaderText = ""
        Me.colImage.Name = "colImage"
        Me.colImage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colImage.Width = 30
        '
        'txtId
        '
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtId.DefaultCellStyle = DataGridViewCellStyle15
        Me.txtId.HeaderText = "شماره"
        Me.txtId.Name = "txtId"
        Me.txtId.Visible = False
        Me.txtId.Width = 5
        '
        'txtRow
        '
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtRow.DefaultCellStyle = DataGridViewCellStyle16
        Me.txtRow.HeaderText = "ردیف"
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ReadOnly = True
        Me.txtRow.Visible = False
        Me.txtRow.Width = 5
        '
        'txtDay
        '
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDay.DefaultCellStyle = DataGridViewCellStyle17
        Me.txtDay.HeaderText = "روز"
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Width = 60
        '
        'txtDate
        '
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDate.DefaultCellStyle = DataGridViewCellStyle18
        Me.txtDate.HeaderText = "تاریخ"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtDate.Width = 78
        '
        'txtTime
        '
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTime.DefaultCellStyle = DataGridViewCellStyle19
        Me.txtTime.HeaderText = "زمان"
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Width = 55
        '
        'txtPId
        '
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPId.DefaultCellStyle = DataGridViewCellStyle20
        Me.txtPId.HeaderText = " از "
        Me.txtPId.Name = "txtPId"
        Me.txtPId.ReadOnly = True
        Me.txtPId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtPId.Width = 80
        '
        'txtP
        '
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtP.DefaultCellStyle = DataGridViewCellStyle21
        Me.txtP.HeaderText = "به"
        Me.txtP.Name = "txtP"
        Me.txtP.ReadOnly = True
        Me.txtP.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtP.Width = 75
        '
        'txtDes
        '
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDes.DefaultCellStyle = DataGridViewCellStyle22
        Me.txtDes.FillWeight = 300.0!
        Me.txtDes.HeaderText = "شرح"
        Me.txtDes.Name = "txtDes"
        Me.txtDes.ReadOnly = True
        Me.txtDes.Width = 250
        '
        'txtCPName
        '
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtCPName.DefaultCellStyle = DataGridViewCellStyle23
        Me.txtCPName.HeaderText = "نام شرکت "
        Me.txtCPName.Name = "txtCPName"
        Me.txtCPName.ReadOnly = True
        Me.txtCPName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'txtAlarmDate
        '
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmDate.DefaultCellStyle = DataGridViewCellStyle24
        Me.txtAlarmDate.HeaderText = "ت/یادآوری"
        Me.txtAlarmDate.Name = "txtAlarmDate"
        Me.txtAlarmDate.ReadOnly = True
        Me.txtAlarmDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtAlarmDate.Width = 78
        '
        'txtAlarmTime
        '
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmTime.DefaultCellStyle = DataGridViewCellStyle25
        Me.txtAlarmTime.HeaderText = "ز/یادآوری"
        Me.txtAlarmTime.Name = "txtAlarmTime"
        Me.txtAlarmTime.Width = 78
        '
        'txtiUserId
        '
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiUserId.DefaultCellStyle = DataGridViewCellStyle26
        Me.txtiUserId.HeaderText = "txtiUserId"
        Me.txtiUserId.Name = "txtiUserId"
        Me.txtiUserId.Visible = False
        Me.txtiUserId.Width = 50
        '
        'txtiPId
        '
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiPId.DefaultCellStyle = DataGridViewCellStyle27
        Me.txtiPId.HeaderText = "txtiPId"
        Me.txtiPId.Name = "txtiPId"
        Me.txtiPId.Visible = False
        Me.txtiPId.Width = 50
        '
        'txtbSee
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle28.NullValue = False
        Me.txtbSee.DefaultCellStyle = DataGridViewCellStyle28
        Me.txtbSee.HeaderText = "دیده"
        Me.txtbSee.Name = "txtbSee"
        Me.txtbSee.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtbSee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.txtbSee.Width = 30
        '
        'txtFilePath
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtFilePath.DefaultCellStyle = DataGridViewCellStyle29
        Me.txtFilePath.HeaderText = "فایل ضمیمه"
        Me.txtFilePath.Name = "txtFilePath"
        '
        'CallID
        '
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CallID.DefaultCellStyle = DataGridViewCellStyle30
        Me.CallID.HeaderText = "CallID"
        Me.CallID.Name = "CallID"
        Me.CallID.Visible = False
        '
        'Cartabl
        '
        Me.Cartabl.HeaderText = "کارتابل"
        Me.Cartabl.Name = "Cartabl"
        '
        'CartablId
        '
        Me.CartablId.HeaderText = "کدکارتابل"
        Me.CartablId.Name = "CartablId"
        Me.CartablId.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(12, 85)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1075
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(104, 145)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.dgWork)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents dgWork As System.Windows.Forms.DataGridView
    Friend WithEvents colImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents txtId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtRow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtCPName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtiUserId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtiPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtbSee As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtFilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CallID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cartabl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CartablId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
