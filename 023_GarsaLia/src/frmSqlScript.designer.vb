Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSqlScript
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSqlScript))
        Me.txtBoxScript = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtBoxScript
        '
        Me.txtBoxScript.Location = New System.Drawing.Point(12, 12)
        Me.txtBoxScript.Multiline = True
        Me.txtBoxScript.Name = "txtBoxScript"
        Me.txtBoxScript.Size = New System.Drawing.Size(473, 221)
        Me.txtBoxScript.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 281)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Result : "
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Location = New System.Drawing.Point(52, 281)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(39, 13)
        Me.lblResult.TabIndex = 3
        Me.lblResult.Text = "Label2"
        Me.lblResult.Visible = False
        '
        'btnRun
        '
        Me.btnRun.Image = My.Resources.Resources.FormRunHS
        Me.btnRun.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRun.Location = New System.Drawing.Point(211, 239)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(75, 23)
        Me.btnRun.TabIndex = 2
        Me.btnRun.Text = "Run"
        Me.btnRun.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'frmSqlScript
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 313)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBoxScript)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSqlScript"
        Me.Text = "Script"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtBoxScript As System.Windows.Forms.TextBox

    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents btnRun As System.Windows.Forms.Button

    Friend WithEvents lblResult As System.Windows.Forms.Label
End Class
