<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonnelInternalTel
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonnelInternalTel))
    Me.dg1 = New System.Windows.Forms.DataGridView()
    Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.colTel = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.colCompanyBuilding = New System.Windows.Forms.DataGridViewComboBoxColumn()
    Me.btnExit = New System.Windows.Forms.Button()
    Me.lblRecNo = New System.Windows.Forms.Label()
    Me.cmbCompanyBuildingCd = New System.Windows.Forms.ComboBox()
    Me.cmbCompanyBuilding = New System.Windows.Forms.ComboBox()
    CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'dg1
    '
    Me.dg1.AllowUserToAddRows = False
    Me.dg1.AllowUserToDeleteRows = False
    Me.dg1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.dg1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dg1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId, Me.colName, Me.colTel, Me.colCompanyBuilding})
    Me.dg1.Location = New System.Drawing.Point(7, 5)
    Me.dg1.Name = "dg1"
    Me.dg1.Size = New System.Drawing.Size(462, 480)
    Me.dg1.TabIndex = 0
    '
    'colId
    '
    Me.colId.HeaderText = "شماره"
    Me.colId.Name = "colId"
    Me.colId.Visible = False
    Me.colId.Width = 50
    '
    'colName
    '
    Me.colName.HeaderText = "نام"
    Me.colName.Name = "colName"
    Me.colName.ReadOnly = True
    Me.colName.Width = 200
    '
    'colTel
    '
    Me.colTel.HeaderText = "داخلی"
    Me.colTel.Name = "colTel"
    Me.colTel.ReadOnly = True
    '
    'colCompanyBuilding
    '
    Me.colCompanyBuilding.HeaderText = "مکان"
    Me.colCompanyBuilding.Name = "colCompanyBuilding"
    Me.colCompanyBuilding.ReadOnly = True
    Me.colCompanyBuilding.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.colCompanyBuilding.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    '
    'btnExit
    '
    Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
    Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnExit.ForeColor = System.Drawing.Color.White
    Me.btnExit.Location = New System.Drawing.Point(4, 489)
    Me.btnExit.Name = "btnExit"
    Me.btnExit.Size = New System.Drawing.Size(85, 25)
    Me.btnExit.TabIndex = 9
    Me.btnExit.Text = "خروج    Esc"
    Me.btnExit.UseVisualStyleBackColor = False
    '
    'lblRecNo
    '
    Me.lblRecNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblRecNo.AutoSize = True
    Me.lblRecNo.ForeColor = System.Drawing.Color.White
    Me.lblRecNo.Location = New System.Drawing.Point(383, 495)
    Me.lblRecNo.Name = "lblRecNo"
    Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblRecNo.Size = New System.Drawing.Size(83, 13)
    Me.lblRecNo.TabIndex = 1086
    Me.lblRecNo.Text = " تعداد رکورد ها"
    '
    'cmbCompanyBuildingCd
    '
    Me.cmbCompanyBuildingCd.Enabled = False
    Me.cmbCompanyBuildingCd.FormattingEnabled = True
    Me.cmbCompanyBuildingCd.Location = New System.Drawing.Point(169, 492)
    Me.cmbCompanyBuildingCd.Name = "cmbCompanyBuildingCd"
    Me.cmbCompanyBuildingCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmbCompanyBuildingCd.Size = New System.Drawing.Size(39, 21)
    Me.cmbCompanyBuildingCd.TabIndex = 1087
    Me.cmbCompanyBuildingCd.Visible = False
    '
    'cmbCompanyBuilding
    '
    Me.cmbCompanyBuilding.Enabled = False
    Me.cmbCompanyBuilding.FormattingEnabled = True
    Me.cmbCompanyBuilding.Location = New System.Drawing.Point(214, 492)
    Me.cmbCompanyBuilding.Name = "cmbCompanyBuilding"
    Me.cmbCompanyBuilding.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmbCompanyBuilding.Size = New System.Drawing.Size(35, 21)
    Me.cmbCompanyBuilding.TabIndex = 1088
    Me.cmbCompanyBuilding.Visible = False
    '
    'frmPersonnelInternalTel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
    Me.CancelButton = Me.btnExit
    Me.ClientSize = New System.Drawing.Size(478, 521)
    Me.Controls.Add(Me.cmbCompanyBuilding)
    Me.Controls.Add(Me.cmbCompanyBuildingCd)
    Me.Controls.Add(Me.lblRecNo)
    Me.Controls.Add(Me.btnExit)
    Me.Controls.Add(Me.dg1)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Name = "frmPersonnelInternalTel"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "داخلی پرسنل"
    CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents dg1 As System.Windows.Forms.DataGridView
  Friend WithEvents btnExit As System.Windows.Forms.Button
  Friend WithEvents lblRecNo As System.Windows.Forms.Label
  Friend WithEvents cmbCompanyBuildingCd As System.Windows.Forms.ComboBox
  Friend WithEvents cmbCompanyBuilding As System.Windows.Forms.ComboBox
  Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents colTel As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents colCompanyBuilding As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
