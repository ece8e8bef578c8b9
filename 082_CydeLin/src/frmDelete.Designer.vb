<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDelete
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
        Me.rbtnVirtual = New System.Windows.Forms.RadioButton
        Me.rbtnReal = New System.Windows.Forms.RadioButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbtnVirtual
        '
        Me.rbtnVirtual.AutoSize = True
        Me.rbtnVirtual.Checked = True
        Me.rbtnVirtual.Location = New System.Drawing.Point(278, 29)
        Me.rbtnVirtual.Name = "rbtnVirtual"
        Me.rbtnVirtual.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rbtnVirtual.Size = New System.Drawing.Size(84, 17)
        Me.rbtnVirtual.TabIndex = 2
        Me.rbtnVirtual.TabStop = True
        Me.rbtnVirtual.Text = "حذف ظاهری"
        Me.rbtnVirtual.UseVisualStyleBackColor = True
        '
        'rbtnReal
        '
        Me.rbtnReal.AutoSize = True
        Me.rbtnReal.Location = New System.Drawing.Point(141, 52)
        Me.rbtnReal.Name = "rbtnReal"
        Me.rbtnReal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rbtnReal.Size = New System.Drawing.Size(221, 17)
        Me.rbtnReal.TabIndex = 3
        Me.rbtnReal.Text = "حذف کامل به همراه کلیه رکوردهای وابسته"
        Me.rbtnReal.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(159, 110)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "تایید"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmDelete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(396, 169)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.rbtnReal)
        Me.Controls.Add(Me.rbtnVirtual)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDelete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDelete"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbtnVirtual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReal As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
