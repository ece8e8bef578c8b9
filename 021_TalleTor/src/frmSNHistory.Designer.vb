<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSNHistory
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSNHistory))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.TxtBoxSN = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DGViewSNHistory = New System.Windows.Forms.DataGridView
        Me.pnlWork = New System.Windows.Forms.Panel
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker
        Me.dgWork = New System.Windows.Forms.DataGridView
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
        Me.SerialNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtbSee = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.txtFilePath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CallID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cartabl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CartablId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ColID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColStuff = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFormNo = New System.Windows.Forms.DataGridViewLinkColumn
        Me.ColTransaction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColComment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGViewSNHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWork.SuspendLayout()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DGViewSNHistory, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlWork, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(992, 663)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.TxtBoxSN)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(23, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(946, 67)
        Me.Panel1.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.Location = New System.Drawing.Point(253, 23)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(67, 23)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "جستجو"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'TxtBoxSN
        '
        Me.TxtBoxSN.AcceptsReturn = True
        Me.TxtBoxSN.Location = New System.Drawing.Point(112, 25)
        Me.TxtBoxSN.Name = "TxtBoxSN"
        Me.TxtBoxSN.Size = New System.Drawing.Size(122, 21)
        Me.TxtBoxSN.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Serial Number :"
        '
        'DGViewSNHistory
        '
        Me.DGViewSNHistory.AllowUserToAddRows = False
        Me.DGViewSNHistory.AllowUserToDeleteRows = False
        Me.DGViewSNHistory.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.DGViewSNHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGViewSNHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColID, Me.ColDate, Me.ColStuff, Me.ColFormNo, Me.ColTransaction, Me.ColComment})
        Me.DGViewSNHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGViewSNHistory.Location = New System.Drawing.Point(23, 116)
        Me.DGViewSNHistory.Name = "DGViewSNHistory"
        Me.DGViewSNHistory.RowHeadersVisible = False
        Me.DGViewSNHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGViewSNHistory.Size = New System.Drawing.Size(946, 259)
        Me.DGViewSNHistory.TabIndex = 1
        '
        'pnlWork
        '
        Me.pnlWork.Controls.Add(Me.dgWork)
        Me.pnlWork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWork.Location = New System.Drawing.Point(23, 381)
        Me.pnlWork.Name = "pnlWork"
        Me.pnlWork.Size = New System.Drawing.Size(946, 259)
        Me.pnlWork.TabIndex = 2
        '
        'bwRefresh
        '
        '
        'dgWork
        '
        Me.dgWork.AllowUserToAddRows = False
        Me.dgWork.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.dgWork.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgWork.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgWork.ColumnHeadersHeight = 21
        Me.dgWork.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.txtId, Me.txtRow, Me.txtDay, Me.txtDate, Me.txtTime, Me.txtPId, Me.txtP, Me.txtDes, Me.txtCPName, Me.txtAlarmDate, Me.txtAlarmTime, Me.txtiUserId, Me.txtiPId, Me.SerialNumber, Me.txtbSee, Me.txtFilePath, Me.CallID, Me.Cartabl, Me.CartablId})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgWork.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgWork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgWork.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgWork.Location = New System.Drawing.Point(0, 0)
        Me.dgWork.MultiSelect = False
        Me.dgWork.Name = "dgWork"
        Me.dgWork.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dgWork.RowHeadersWidth = 5
        Me.dgWork.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgWork.Size = New System.Drawing.Size(946, 259)
        Me.dgWork.TabIndex = 1075
        '
        'colImage
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle3.NullValue = CType(resources.GetObject("DataGridViewCellStyle59.NullValue"), Object)
        Me.colImage.DefaultCellStyle = DataGridViewCellStyle3
        Me.colImage.HeaderText = ""
        Me.colImage.Name = "colImage"
        Me.colImage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colImage.Width = 30
        '
        'txtId
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtId.DefaultCellStyle = DataGridViewCellStyle4
        Me.txtId.HeaderText = "شماره"
        Me.txtId.Name = "txtId"
        Me.txtId.Visible = False
        Me.txtId.Width = 5
        '
        'txtRow
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtRow.DefaultCellStyle = DataGridViewCellStyle5
        Me.txtRow.HeaderText = "ردیف"
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ReadOnly = True
        Me.txtRow.Visible = False
        Me.txtRow.Width = 5
        '
        'txtDay
        '
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDay.DefaultCellStyle = DataGridViewCellStyle6
        Me.txtDay.HeaderText = "روز"
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Width = 60
        '
        'txtDate
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDate.DefaultCellStyle = DataGridViewCellStyle7
        Me.txtDate.HeaderText = "تاریخ"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtDate.Width = 78
        '
        'txtTime
        '
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTime.DefaultCellStyle = DataGridViewCellStyle8
        Me.txtTime.HeaderText = "زمان"
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Width = 55
        '
        'txtPId
        '
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPId.DefaultCellStyle = DataGridViewCellStyle9
        Me.txtPId.HeaderText = " از "
        Me.txtPId.Name = "txtPId"
        Me.txtPId.ReadOnly = True
        Me.txtPId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtPId.Width = 80
        '
        'txtP
        '
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtP.DefaultCellStyle = DataGridViewCellStyle10
        Me.txtP.HeaderText = "به"
        Me.txtP.Name = "txtP"
        Me.txtP.ReadOnly = True
        Me.txtP.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtP.Width = 75
        '
        'txtDes
        '
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDes.DefaultCellStyle = DataGridViewCellStyle11
        Me.txtDes.FillWeight = 300.0!
        Me.txtDes.HeaderText = "شرح"
        Me.txtDes.Name = "txtDes"
        Me.txtDes.ReadOnly = True
        Me.txtDes.Width = 250
        '
        'txtCPName
        '
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtCPName.DefaultCellStyle = DataGridViewCellStyle12
        Me.txtCPName.HeaderText = "نام شرکت "
        Me.txtCPName.Name = "txtCPName"
        Me.txtCPName.ReadOnly = True
        Me.txtCPName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'txtAlarmDate
        '
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmDate.DefaultCellStyle = DataGridViewCellStyle13
        Me.txtAlarmDate.HeaderText = "ت/یادآوری"
        Me.txtAlarmDate.Name = "txtAlarmDate"
        Me.txtAlarmDate.ReadOnly = True
        Me.txtAlarmDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtAlarmDate.Width = 78
        '
        'txtAlarmTime
        '
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmTime.DefaultCellStyle = DataGridViewCellStyle14
        Me.txtAlarmTime.HeaderText = "ز/یادآوری"
        Me.txtAlarmTime.Name = "txtAlarmTime"
        Me.txtAlarmTime.Width = 78
        '
        'txtiUserId
        '
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiUserId.DefaultCellStyle = DataGridViewCellStyle15
        Me.txtiUserId.HeaderText = "txtiUserId"
        Me.txtiUserId.Name = "txtiUserId"
        Me.txtiUserId.Visible = False
        Me.txtiUserId.Width = 50
        '
        'txtiPId
        '
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiPId.DefaultCellStyle = DataGridViewCellStyle16
        Me.txtiPId.HeaderText = "txtiPId"
        Me.txtiPId.Name = "txtiPId"
        Me.txtiPId.Visible = False
        Me.txtiPId.Width = 50
        '
        'SerialNumber
        '
        Me.SerialNumber.HeaderText = "شماره سریال"
        Me.SerialNumber.Name = "SerialNumber"
        '
        'txtbSee
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle17.NullValue = False
        Me.txtbSee.DefaultCellStyle = DataGridViewCellStyle17
        Me.txtbSee.HeaderText = "دیده"
        Me.txtbSee.Name = "txtbSee"
        Me.txtbSee.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtbSee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.txtbSee.Width = 30
        '
        'txtFilePath
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtFilePath.DefaultCellStyle = DataGridViewCellStyle18
        Me.txtFilePath.HeaderText = "فایل ضمیمه"
        Me.txtFilePath.Name = "txtFilePath"
        '
        'CallID
        '
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CallID.DefaultCellStyle = DataGridViewCellStyle19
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
        'ColID
        '
        Me.ColID.HeaderText = "شماره"
        Me.ColID.Name = "ColID"
        Me.ColID.Width = 50
        '
        'ColDate
        '
        Me.ColDate.HeaderText = "تاریخ"
        Me.ColDate.Name = "ColDate"
        Me.ColDate.Width = 140
        '
        'ColStuff
        '
        Me.ColStuff.HeaderText = "نام محصول"
        Me.ColStuff.Name = "ColStuff"
        Me.ColStuff.Width = 140
        '
        'ColFormNo
        '
        Me.ColFormNo.HeaderText = "شماره فاکتور/سند"
        Me.ColFormNo.Name = "ColFormNo"
        Me.ColFormNo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColFormNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColFormNo.Width = 150
        '
        'ColTransaction
        '
        Me.ColTransaction.HeaderText = "عملیات مربوطه"
        Me.ColTransaction.Name = "ColTransaction"
        Me.ColTransaction.Width = 210
        '
        'ColComment
        '
        Me.ColComment.HeaderText = "توضیحات"
        Me.ColComment.Name = "ColComment"
        Me.ColComment.Width = 250
        '
        'frmSNHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(992, 663)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSNHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGViewSNHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWork.ResumeLayout(False)
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents TxtBoxSN As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DGViewSNHistory As System.Windows.Forms.DataGridView
    Friend WithEvents pnlWork As System.Windows.Forms.Panel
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
    Friend WithEvents SerialNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtbSee As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtFilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CallID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cartabl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CartablId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bwRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColStuff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFormNo As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents ColTransaction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColComment As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
