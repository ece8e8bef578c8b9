<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCivilPersian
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCivilPersian))
        Me.txtMiladi = New System.Windows.Forms.TextBox
        Me.txtShamsi = New System.Windows.Forms.TextBox
        Me.btnMiladi = New System.Windows.Forms.Button
        Me.btnShamsi = New System.Windows.Forms.Button
        Me.btnCalc = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtMiladi
        '
        Me.txtMiladi.Location = New System.Drawing.Point(59, 10)
        Me.txtMiladi.Name = "txtMiladi"
        Me.txtMiladi.Size = New System.Drawing.Size(100, 20)
        Me.txtMiladi.TabIndex = 0
        '
        'txtShamsi
        '
        Me.txtShamsi.Location = New System.Drawing.Point(59, 45)
        Me.txtShamsi.Name = "txtShamsi"
        Me.txtShamsi.Size = New System.Drawing.Size(100, 20)
        Me.txtShamsi.TabIndex = 1
        '
        'btnMiladi
        '
        Me.btnMiladi.Location = New System.Drawing.Point(165, 7)
        Me.btnMiladi.Name = "btnMiladi"
        Me.btnMiladi.Size = New System.Drawing.Size(75, 23)
        Me.btnMiladi.TabIndex = 2
        Me.btnMiladi.Text = "میلادی"
        Me.btnMiladi.UseVisualStyleBackColor = True
        '
        'btnShamsi
        '
        Me.btnShamsi.Location = New System.Drawing.Point(165, 42)
        Me.btnShamsi.Name = "btnShamsi"
        Me.btnShamsi.Size = New System.Drawing.Size(75, 23)
        Me.btnShamsi.TabIndex = 3
        Me.btnShamsi.Text = "شمسی"
        Me.btnShamsi.UseVisualStyleBackColor = True
        '
        'btnCalc
        '
        Me.btnCalc.Location = New System.Drawing.Point(178, 42)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(34, 23)
        Me.btnCalc.TabIndex = 5
        Me.btnCalc.Text = "ماشین حساب"
        Me.btnCalc.UseVisualStyleBackColor = True
        Me.btnCalc.Visible = False
        '
        'frmCivilPersian
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 141)
        Me.Controls.Add(Me.btnShamsi)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.btnMiladi)
        Me.Controls.Add(Me.txtShamsi)
        Me.Controls.Add(Me.txtMiladi)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMiladi As System.Windows.Forms.TextBox
    Friend WithEvents txtShamsi As System.Windows.Forms.TextBox
    Friend WithEvents btnMiladi As System.Windows.Forms.Button
    Friend WithEvents btnShamsi As System.Windows.Forms.Button
    Friend WithEvents btnCalc As System.Windows.Forms.Button

End Class
