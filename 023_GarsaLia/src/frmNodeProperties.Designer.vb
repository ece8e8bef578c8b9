<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNodeProperties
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtBoxID = New System.Windows.Forms.TextBox()
        Me.txtBoxMasterPointer = New System.Windows.Forms.TextBox()
        Me.txtBoxPropertyPointer = New System.Windows.Forms.TextBox()
        Me.txtBoxOrder = New System.Windows.Forms.TextBox()
        Me.txtBoxMainPointer = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chBoxNoActive = New System.Windows.Forms.CheckBox()
        Me.txtBoxData = New System.Windows.Forms.RichTextBox()
        Me.pnlColor1 = New System.Windows.Forms.Panel()
        Me.txtBoxDate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlColor2 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBoxMasterPointerPath = New System.Windows.Forms.TextBox()
        Me.txtBoxPropertyPointerPath = New System.Windows.Forms.TextBox()
        Me.txtBoxMainPointerPath = New System.Windows.Forms.TextBox()
        Me.chBoxIsRealObject = New System.Windows.Forms.CheckBox()
        Me.cmbBoxMainPointerId = New System.Windows.Forms.ComboBox()
        Me.cmbBoxMainPointerData = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Data"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "MasterPointer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 169)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "PropertyPointer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 277)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Order"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(198, 362)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtBoxID
        '
        Me.txtBoxID.Location = New System.Drawing.Point(131, 23)
        Me.txtBoxID.Name = "txtBoxID"
        Me.txtBoxID.ReadOnly = True
        Me.txtBoxID.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxID.TabIndex = 6
        '
        'txtBoxMasterPointer
        '
        Me.txtBoxMasterPointer.Location = New System.Drawing.Point(131, 112)
        Me.txtBoxMasterPointer.Name = "txtBoxMasterPointer"
        Me.txtBoxMasterPointer.ReadOnly = True
        Me.txtBoxMasterPointer.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxMasterPointer.TabIndex = 8
        '
        'txtBoxPropertyPointer
        '
        Me.txtBoxPropertyPointer.Location = New System.Drawing.Point(131, 166)
        Me.txtBoxPropertyPointer.Name = "txtBoxPropertyPointer"
        Me.txtBoxPropertyPointer.ReadOnly = True
        Me.txtBoxPropertyPointer.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxPropertyPointer.TabIndex = 9
        '
        'txtBoxOrder
        '
        Me.txtBoxOrder.Location = New System.Drawing.Point(131, 274)
        Me.txtBoxOrder.Name = "txtBoxOrder"
        Me.txtBoxOrder.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxOrder.TabIndex = 10
        '
        'txtBoxMainPointer
        '
        Me.txtBoxMainPointer.Location = New System.Drawing.Point(131, 220)
        Me.txtBoxMainPointer.Name = "txtBoxMainPointer"
        Me.txtBoxMainPointer.ReadOnly = True
        Me.txtBoxMainPointer.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxMainPointer.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 223)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "MainPointer"
        '
        'chBoxNoActive
        '
        Me.chBoxNoActive.AutoSize = True
        Me.chBoxNoActive.Location = New System.Drawing.Point(21, 331)
        Me.chBoxNoActive.Name = "chBoxNoActive"
        Me.chBoxNoActive.Size = New System.Drawing.Size(68, 17)
        Me.chBoxNoActive.TabIndex = 13
        Me.chBoxNoActive.Text = "noActive"
        Me.chBoxNoActive.UseVisualStyleBackColor = True
        '
        'txtBoxData
        '
        Me.txtBoxData.Location = New System.Drawing.Point(131, 50)
        Me.txtBoxData.Name = "txtBoxData"
        Me.txtBoxData.Size = New System.Drawing.Size(309, 55)
        Me.txtBoxData.TabIndex = 14
        Me.txtBoxData.Text = ""
        '
        'pnlColor1
        '
        Me.pnlColor1.Location = New System.Drawing.Point(21, 352)
        Me.pnlColor1.Name = "pnlColor1"
        Me.pnlColor1.Size = New System.Drawing.Size(34, 35)
        Me.pnlColor1.TabIndex = 15
        '
        'txtBoxDate
        '
        Me.txtBoxDate.Location = New System.Drawing.Point(131, 301)
        Me.txtBoxDate.Name = "txtBoxDate"
        Me.txtBoxDate.ReadOnly = True
        Me.txtBoxDate.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxDate.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 304)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Date"
        '
        'pnlColor2
        '
        Me.pnlColor2.Location = New System.Drawing.Point(56, 352)
        Me.pnlColor2.Name = "pnlColor2"
        Me.pnlColor2.Size = New System.Drawing.Size(22, 35)
        Me.pnlColor2.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "MasterPointer Path"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 196)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "PropertyPointer Path"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 250)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "MainPointerPath"
        '
        'txtBoxMasterPointerPath
        '
        Me.txtBoxMasterPointerPath.Location = New System.Drawing.Point(131, 139)
        Me.txtBoxMasterPointerPath.Name = "txtBoxMasterPointerPath"
        Me.txtBoxMasterPointerPath.ReadOnly = True
        Me.txtBoxMasterPointerPath.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxMasterPointerPath.TabIndex = 21
        '
        'txtBoxPropertyPointerPath
        '
        Me.txtBoxPropertyPointerPath.Location = New System.Drawing.Point(131, 193)
        Me.txtBoxPropertyPointerPath.Name = "txtBoxPropertyPointerPath"
        Me.txtBoxPropertyPointerPath.ReadOnly = True
        Me.txtBoxPropertyPointerPath.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxPropertyPointerPath.TabIndex = 22
        '
        'txtBoxMainPointerPath
        '
        Me.txtBoxMainPointerPath.Location = New System.Drawing.Point(131, 247)
        Me.txtBoxMainPointerPath.Name = "txtBoxMainPointerPath"
        Me.txtBoxMainPointerPath.ReadOnly = True
        Me.txtBoxMainPointerPath.Size = New System.Drawing.Size(309, 20)
        Me.txtBoxMainPointerPath.TabIndex = 23
        '
        'chBoxIsRealObject
        '
        Me.chBoxIsRealObject.AutoSize = True
        Me.chBoxIsRealObject.Location = New System.Drawing.Point(131, 331)
        Me.chBoxIsRealObject.Name = "chBoxIsRealObject"
        Me.chBoxIsRealObject.Size = New System.Drawing.Size(87, 17)
        Me.chBoxIsRealObject.TabIndex = 24
        Me.chBoxIsRealObject.Text = "IsRealObject"
        Me.chBoxIsRealObject.UseVisualStyleBackColor = True
        '
        'cmbBoxMainPointerId
        '
        Me.cmbBoxMainPointerId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxMainPointerId.FormattingEnabled = True
        Me.cmbBoxMainPointerId.Location = New System.Drawing.Point(131, 219)
        Me.cmbBoxMainPointerId.Name = "cmbBoxMainPointerId"
        Me.cmbBoxMainPointerId.Size = New System.Drawing.Size(309, 21)
        Me.cmbBoxMainPointerId.TabIndex = 25
        Me.cmbBoxMainPointerId.Visible = False
        '
        'cmbBoxMainPointerData
        '
        Me.cmbBoxMainPointerData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxMainPointerData.FormattingEnabled = True
        Me.cmbBoxMainPointerData.Location = New System.Drawing.Point(131, 219)
        Me.cmbBoxMainPointerData.Name = "cmbBoxMainPointerData"
        Me.cmbBoxMainPointerData.Size = New System.Drawing.Size(309, 21)
        Me.cmbBoxMainPointerData.TabIndex = 26
        Me.cmbBoxMainPointerData.Visible = False
        '
        'frmNodeProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(476, 399)
        Me.Controls.Add(Me.cmbBoxMainPointerData)
        Me.Controls.Add(Me.cmbBoxMainPointerId)
        Me.Controls.Add(Me.chBoxIsRealObject)
        Me.Controls.Add(Me.txtBoxMainPointerPath)
        Me.Controls.Add(Me.txtBoxPropertyPointerPath)
        Me.Controls.Add(Me.txtBoxMasterPointerPath)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.pnlColor2)
        Me.Controls.Add(Me.txtBoxDate)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.pnlColor1)
        Me.Controls.Add(Me.txtBoxData)
        Me.Controls.Add(Me.chBoxNoActive)
        Me.Controls.Add(Me.txtBoxMainPointer)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtBoxOrder)
        Me.Controls.Add(Me.txtBoxPropertyPointer)
        Me.Controls.Add(Me.txtBoxMasterPointer)
        Me.Controls.Add(Me.txtBoxID)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNodeProperties"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Node Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtBoxID As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxMasterPointer As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxPropertyPointer As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxMainPointer As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chBoxNoActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtBoxData As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlColor1 As System.Windows.Forms.Panel
    Friend WithEvents txtBoxDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlColor2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBoxMasterPointerPath As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxPropertyPointerPath As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxMainPointerPath As System.Windows.Forms.TextBox
    Friend WithEvents chBoxIsRealObject As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBoxMainPointerId As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxMainPointerData As System.Windows.Forms.ComboBox
End Class
