<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHorizentalTable
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBoxTableName = New System.Windows.Forms.TextBox
        Me.dgvColumns = New System.Windows.Forms.DataGridView
        Me.ColName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColId1Relative = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColId1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColId1Data = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColId2Relative = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColId2Data = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCommandIndex = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCommand = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColTypeIndex = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnAddColumn = New System.Windows.Forms.Button
        Me.cmbBoxColumnType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbBoxId2Id = New System.Windows.Forms.ComboBox
        Me.cmbBoxId1Id = New System.Windows.Forms.ComboBox
        Me.cmbBoxId2Data = New System.Windows.Forms.ComboBox
        Me.cmbBoxId1Data = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbBoxCommand = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtBoxColumnName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnCreate = New System.Windows.Forms.Button
        CType(Me.dgvColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Table Name :"
        '
        'txtBoxTableName
        '
        Me.txtBoxTableName.Location = New System.Drawing.Point(99, 3)
        Me.txtBoxTableName.Name = "txtBoxTableName"
        Me.txtBoxTableName.Size = New System.Drawing.Size(140, 20)
        Me.txtBoxTableName.TabIndex = 1
        '
        'dgvColumns
        '
        Me.dgvColumns.AllowUserToAddRows = False
        Me.dgvColumns.AllowUserToDeleteRows = False
        Me.dgvColumns.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColumns.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColName, Me.ColId1Relative, Me.ColId1, Me.ColId1Data, Me.ColId2Relative, Me.ColId2, Me.ColId2Data, Me.ColCommandIndex, Me.ColCommand, Me.ColTypeIndex, Me.ColType})
        Me.dgvColumns.Location = New System.Drawing.Point(18, 166)
        Me.dgvColumns.Name = "dgvColumns"
        Me.dgvColumns.ReadOnly = True
        Me.dgvColumns.RowHeadersVisible = False
        Me.dgvColumns.Size = New System.Drawing.Size(734, 248)
        Me.dgvColumns.TabIndex = 2
        '
        'ColName
        '
        Me.ColName.HeaderText = "ColumnName"
        Me.ColName.Name = "ColName"
        Me.ColName.ReadOnly = True
        '
        'ColId1Relative
        '
        Me.ColId1Relative.HeaderText = "Id1 is Relative"
        Me.ColId1Relative.Name = "ColId1Relative"
        Me.ColId1Relative.ReadOnly = True
        '
        'ColId1
        '
        Me.ColId1.HeaderText = "Id1"
        Me.ColId1.Name = "ColId1"
        Me.ColId1.ReadOnly = True
        Me.ColId1.Visible = False
        '
        'ColId1Data
        '
        Me.ColId1Data.HeaderText = "Id1"
        Me.ColId1Data.Name = "ColId1Data"
        Me.ColId1Data.ReadOnly = True
        '
        'ColId2Relative
        '
        Me.ColId2Relative.HeaderText = "Id2 is Relative"
        Me.ColId2Relative.Name = "ColId2Relative"
        Me.ColId2Relative.ReadOnly = True
        '
        'ColId2
        '
        Me.ColId2.HeaderText = "Id2"
        Me.ColId2.Name = "ColId2"
        Me.ColId2.ReadOnly = True
        Me.ColId2.Visible = False
        '
        'ColId2Data
        '
        Me.ColId2Data.HeaderText = "Id2"
        Me.ColId2Data.Name = "ColId2Data"
        Me.ColId2Data.ReadOnly = True
        '
        'ColCommandIndex
        '
        Me.ColCommandIndex.HeaderText = "CommandIndex"
        Me.ColCommandIndex.Name = "ColCommandIndex"
        Me.ColCommandIndex.ReadOnly = True
        Me.ColCommandIndex.Visible = False
        '
        'ColCommand
        '
        Me.ColCommand.HeaderText = "Command"
        Me.ColCommand.Name = "ColCommand"
        Me.ColCommand.ReadOnly = True
        Me.ColCommand.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColCommand.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColTypeIndex
        '
        Me.ColTypeIndex.HeaderText = "TypeIndex"
        Me.ColTypeIndex.Name = "ColTypeIndex"
        Me.ColTypeIndex.ReadOnly = True
        Me.ColTypeIndex.Visible = False
        '
        'ColType
        '
        Me.ColType.HeaderText = "Type"
        Me.ColType.Name = "ColType"
        Me.ColType.ReadOnly = True
        Me.ColType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAddColumn)
        Me.GroupBox1.Controls.Add(Me.cmbBoxColumnType)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmbBoxId2Id)
        Me.GroupBox1.Controls.Add(Me.cmbBoxId1Id)
        Me.GroupBox1.Controls.Add(Me.cmbBoxId2Data)
        Me.GroupBox1.Controls.Add(Me.cmbBoxId1Data)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbBoxCommand)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtBoxColumnName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(734, 116)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Column Info"
        '
        'btnAddColumn
        '
        Me.btnAddColumn.Image = Global.GarsaLia.My.Resources.Resources.Wmploc_015
        Me.btnAddColumn.Location = New System.Drawing.Point(459, 76)
        Me.btnAddColumn.Name = "btnAddColumn"
        Me.btnAddColumn.Size = New System.Drawing.Size(36, 23)
        Me.btnAddColumn.TabIndex = 15
        Me.btnAddColumn.UseVisualStyleBackColor = True
        '
        'cmbBoxColumnType
        '
        Me.cmbBoxColumnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxColumnType.FormattingEnabled = True
        Me.cmbBoxColumnType.Location = New System.Drawing.Point(100, 78)
        Me.cmbBoxColumnType.Name = "cmbBoxColumnType"
        Me.cmbBoxColumnType.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxColumnType.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Column Type :"
        '
        'cmbBoxId2Id
        '
        Me.cmbBoxId2Id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxId2Id.FormattingEnabled = True
        Me.cmbBoxId2Id.Location = New System.Drawing.Point(401, 78)
        Me.cmbBoxId2Id.Name = "cmbBoxId2Id"
        Me.cmbBoxId2Id.Size = New System.Drawing.Size(41, 21)
        Me.cmbBoxId2Id.TabIndex = 12
        Me.cmbBoxId2Id.Visible = False
        '
        'cmbBoxId1Id
        '
        Me.cmbBoxId1Id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxId1Id.FormattingEnabled = True
        Me.cmbBoxId1Id.Location = New System.Drawing.Point(401, 51)
        Me.cmbBoxId1Id.Name = "cmbBoxId1Id"
        Me.cmbBoxId1Id.Size = New System.Drawing.Size(41, 21)
        Me.cmbBoxId1Id.TabIndex = 11
        Me.cmbBoxId1Id.Visible = False
        '
        'cmbBoxId2Data
        '
        Me.cmbBoxId2Data.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxId2Data.FormattingEnabled = True
        Me.cmbBoxId2Data.Location = New System.Drawing.Point(274, 78)
        Me.cmbBoxId2Data.Name = "cmbBoxId2Data"
        Me.cmbBoxId2Data.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxId2Data.TabIndex = 10
        '
        'cmbBoxId1Data
        '
        Me.cmbBoxId1Data.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxId1Data.FormattingEnabled = True
        Me.cmbBoxId1Data.Location = New System.Drawing.Point(274, 51)
        Me.cmbBoxId1Data.Name = "cmbBoxId1Data"
        Me.cmbBoxId1Data.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxId1Data.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Id2 :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Id1 :"
        '
        'cmbBoxCommand
        '
        Me.cmbBoxCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxCommand.FormattingEnabled = True
        Me.cmbBoxCommand.Items.AddRange(New Object() {"MainOf", "MainsOf", "VirtualOf", "VirtualsOf", "VirtualOfGreen", "VirtualsOfGreen", "VirtualOfGold", "VirtualsOfGold", "MasterOf", "DetailsOf", "PropertyOf", "WithProperty", "RelationOf", "withRelation", "MasterOfRelation", "DetailOfRelation"})
        Me.cmbBoxCommand.Location = New System.Drawing.Point(100, 51)
        Me.cmbBoxCommand.Name = "cmbBoxCommand"
        Me.cmbBoxCommand.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxCommand.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Command :"
        '
        'txtBoxColumnName
        '
        Me.txtBoxColumnName.Location = New System.Drawing.Point(100, 24)
        Me.txtBoxColumnName.Name = "txtBoxColumnName"
        Me.txtBoxColumnName.Size = New System.Drawing.Size(121, 20)
        Me.txtBoxColumnName.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Column Name :"
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(348, 420)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(75, 23)
        Me.btnCreate.TabIndex = 4
        Me.btnCreate.Text = "Create"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'ucHorizentalTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgvColumns)
        Me.Controls.Add(Me.txtBoxTableName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucHorizentalTable"
        Me.Size = New System.Drawing.Size(771, 456)
        CType(Me.dgvColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBoxTableName As System.Windows.Forms.TextBox
    Friend WithEvents dgvColumns As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBoxCommand As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBoxColumnName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxId2Id As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxId1Id As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxId2Data As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxId1Data As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAddColumn As System.Windows.Forms.Button
    Friend WithEvents cmbBoxColumnType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColId1Relative As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColId1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColId1Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColId2Relative As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColId2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColId2Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCommandIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCommand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTypeIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnCreate As System.Windows.Forms.Button

End Class
