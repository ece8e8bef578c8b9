<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucParentChildren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucParentChildren))
        Me.Panel38 = New System.Windows.Forms.Panel
        Me.rbtnMasterDetail = New System.Windows.Forms.RadioButton
        Me.rbtnProperty = New System.Windows.Forms.RadioButton
        Me.rbtnMainVirtual = New System.Windows.Forms.RadioButton
        Me.Panel37 = New System.Windows.Forms.Panel
        Me.rbtnChildren = New System.Windows.Forms.RadioButton
        Me.rbtnParent = New System.Windows.Forms.RadioButton
        Me.txtBoxList = New System.Windows.Forms.TextBox
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.chBoxRed = New System.Windows.Forms.CheckBox
        Me.Panel28 = New System.Windows.Forms.Panel
        Me.chBoxBlue = New System.Windows.Forms.CheckBox
        Me.Panel27 = New System.Windows.Forms.Panel
        Me.chBoxGreen = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chBoxBlack = New System.Windows.Forms.CheckBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chBoxGold = New System.Windows.Forms.CheckBox
        Me.Panel38.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel38
        '
        Me.Panel38.Controls.Add(Me.rbtnMasterDetail)
        Me.Panel38.Controls.Add(Me.rbtnProperty)
        Me.Panel38.Controls.Add(Me.rbtnMainVirtual)
        Me.Panel38.Location = New System.Drawing.Point(12, 55)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(284, 25)
        Me.Panel38.TabIndex = 53
        '
        'rbtnMasterDetail
        '
        Me.rbtnMasterDetail.AutoSize = True
        Me.rbtnMasterDetail.Checked = True
        Me.rbtnMasterDetail.Location = New System.Drawing.Point(2, 3)
        Me.rbtnMasterDetail.Name = "rbtnMasterDetail"
        Me.rbtnMasterDetail.Size = New System.Drawing.Size(87, 17)
        Me.rbtnMasterDetail.TabIndex = 34
        Me.rbtnMasterDetail.TabStop = True
        Me.rbtnMasterDetail.Text = "Master-Detail"
        Me.rbtnMasterDetail.UseVisualStyleBackColor = True
        '
        'rbtnProperty
        '
        Me.rbtnProperty.AutoSize = True
        Me.rbtnProperty.Location = New System.Drawing.Point(111, 3)
        Me.rbtnProperty.Name = "rbtnProperty"
        Me.rbtnProperty.Size = New System.Drawing.Size(64, 17)
        Me.rbtnProperty.TabIndex = 35
        Me.rbtnProperty.Text = "Property"
        Me.rbtnProperty.UseVisualStyleBackColor = True
        '
        'rbtnMainVirtual
        '
        Me.rbtnMainVirtual.AutoSize = True
        Me.rbtnMainVirtual.Location = New System.Drawing.Point(196, 3)
        Me.rbtnMainVirtual.Name = "rbtnMainVirtual"
        Me.rbtnMainVirtual.Size = New System.Drawing.Size(80, 17)
        Me.rbtnMainVirtual.TabIndex = 36
        Me.rbtnMainVirtual.Text = "Main-Virtual"
        Me.rbtnMainVirtual.UseVisualStyleBackColor = True
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.rbtnChildren)
        Me.Panel37.Controls.Add(Me.rbtnParent)
        Me.Panel37.Location = New System.Drawing.Point(12, 10)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(144, 39)
        Me.Panel37.TabIndex = 52
        '
        'rbtnChildren
        '
        Me.rbtnChildren.AutoSize = True
        Me.rbtnChildren.Location = New System.Drawing.Point(73, 10)
        Me.rbtnChildren.Name = "rbtnChildren"
        Me.rbtnChildren.Size = New System.Drawing.Size(63, 17)
        Me.rbtnChildren.TabIndex = 40
        Me.rbtnChildren.Text = "Children"
        Me.rbtnChildren.UseVisualStyleBackColor = True
        '
        'rbtnParent
        '
        Me.rbtnParent.AutoSize = True
        Me.rbtnParent.Checked = True
        Me.rbtnParent.Location = New System.Drawing.Point(2, 10)
        Me.rbtnParent.Name = "rbtnParent"
        Me.rbtnParent.Size = New System.Drawing.Size(56, 17)
        Me.rbtnParent.TabIndex = 39
        Me.rbtnParent.TabStop = True
        Me.rbtnParent.Text = "Parent"
        Me.rbtnParent.UseVisualStyleBackColor = True
        '
        'txtBoxList
        '
        Me.txtBoxList.Location = New System.Drawing.Point(12, 144)
        Me.txtBoxList.Multiline = True
        Me.txtBoxList.Name = "txtBoxList"
        Me.txtBoxList.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBoxList.Size = New System.Drawing.Size(168, 202)
        Me.txtBoxList.TabIndex = 51
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.Red
        Me.Panel29.Location = New System.Drawing.Point(208, 86)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(20, 20)
        Me.Panel29.TabIndex = 48
        '
        'chBoxRed
        '
        Me.chBoxRed.AutoSize = True
        Me.chBoxRed.BackColor = System.Drawing.Color.Transparent
        Me.chBoxRed.Checked = True
        Me.chBoxRed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chBoxRed.Location = New System.Drawing.Point(234, 92)
        Me.chBoxRed.Name = "chBoxRed"
        Me.chBoxRed.Size = New System.Drawing.Size(15, 14)
        Me.chBoxRed.TabIndex = 45
        Me.chBoxRed.UseVisualStyleBackColor = False
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.Blue
        Me.Panel28.Location = New System.Drawing.Point(141, 86)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(20, 20)
        Me.Panel28.TabIndex = 49
        '
        'chBoxBlue
        '
        Me.chBoxBlue.AutoSize = True
        Me.chBoxBlue.BackColor = System.Drawing.Color.Transparent
        Me.chBoxBlue.Checked = True
        Me.chBoxBlue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chBoxBlue.Location = New System.Drawing.Point(167, 92)
        Me.chBoxBlue.Name = "chBoxBlue"
        Me.chBoxBlue.Size = New System.Drawing.Size(15, 14)
        Me.chBoxBlue.TabIndex = 46
        Me.chBoxBlue.UseVisualStyleBackColor = False
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.Green
        Me.Panel27.Location = New System.Drawing.Point(74, 86)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(20, 20)
        Me.Panel27.TabIndex = 50
        '
        'chBoxGreen
        '
        Me.chBoxGreen.AutoSize = True
        Me.chBoxGreen.BackColor = System.Drawing.Color.Transparent
        Me.chBoxGreen.Checked = True
        Me.chBoxGreen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chBoxGreen.Location = New System.Drawing.Point(100, 92)
        Me.chBoxGreen.Name = "chBoxGreen"
        Me.chBoxGreen.Size = New System.Drawing.Size(15, 14)
        Me.chBoxGreen.TabIndex = 47
        Me.chBoxGreen.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(14, 86)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(20, 20)
        Me.Panel2.TabIndex = 44
        '
        'chBoxBlack
        '
        Me.chBoxBlack.AutoSize = True
        Me.chBoxBlack.BackColor = System.Drawing.Color.Transparent
        Me.chBoxBlack.Checked = True
        Me.chBoxBlack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chBoxBlack.Location = New System.Drawing.Point(40, 92)
        Me.chBoxBlack.Name = "chBoxBlack"
        Me.chBoxBlack.Size = New System.Drawing.Size(15, 14)
        Me.chBoxBlack.TabIndex = 43
        Me.chBoxBlack.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(12, 114)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(34, 23)
        Me.btnRefresh.TabIndex = 54
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gold
        Me.Panel1.Location = New System.Drawing.Point(268, 86)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(20, 20)
        Me.Panel1.TabIndex = 50
        '
        'chBoxGold
        '
        Me.chBoxGold.AutoSize = True
        Me.chBoxGold.BackColor = System.Drawing.Color.Transparent
        Me.chBoxGold.Checked = True
        Me.chBoxGold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chBoxGold.Location = New System.Drawing.Point(294, 92)
        Me.chBoxGold.Name = "chBoxGold"
        Me.chBoxGold.Size = New System.Drawing.Size(15, 14)
        Me.chBoxGold.TabIndex = 49
        Me.chBoxGold.UseVisualStyleBackColor = False
        '
        'ucParentChildren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chBoxGold)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.Panel38)
        Me.Controls.Add(Me.Panel37)
        Me.Controls.Add(Me.txtBoxList)
        Me.Controls.Add(Me.Panel29)
        Me.Controls.Add(Me.chBoxRed)
        Me.Controls.Add(Me.Panel28)
        Me.Controls.Add(Me.chBoxBlue)
        Me.Controls.Add(Me.Panel27)
        Me.Controls.Add(Me.chBoxGreen)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.chBoxBlack)
        Me.Name = "ucParentChildren"
        Me.Size = New System.Drawing.Size(313, 364)
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel37.ResumeLayout(False)
        Me.Panel37.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents rbtnMasterDetail As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnProperty As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnMainVirtual As System.Windows.Forms.RadioButton
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents rbtnChildren As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnParent As System.Windows.Forms.RadioButton
    Friend WithEvents txtBoxList As System.Windows.Forms.TextBox
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents chBoxRed As System.Windows.Forms.CheckBox
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents chBoxBlue As System.Windows.Forms.CheckBox
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents chBoxGreen As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chBoxBlack As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chBoxGold As System.Windows.Forms.CheckBox

End Class
