<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlarm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlarm))
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.RichTextBox
        Me.P4 = New System.Windows.Forms.PictureBox
        Me.P6 = New System.Windows.Forms.PictureBox
        Me.P3 = New System.Windows.Forms.PictureBox
        Me.P7 = New System.Windows.Forms.PictureBox
        Me.P8 = New System.Windows.Forms.PictureBox
        Me.P2 = New System.Windows.Forms.PictureBox
        Me.P5 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.P1 = New System.Windows.Forms.PictureBox
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.Color.Silver
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(33, 396)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(89, 28)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = " خروج   Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.BackColor = System.Drawing.Color.White
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMsg.ForeColor = System.Drawing.Color.Black
        Me.lblMsg.Location = New System.Drawing.Point(36, 42)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(713, 323)
        Me.lblMsg.TabIndex = 90
        Me.lblMsg.Text = ""
        '
        'P4
        '
        Me.P4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P4.BackgroundImage = CType(resources.GetObject("P4.BackgroundImage"), System.Drawing.Image)
        Me.P4.Location = New System.Drawing.Point(748, 296)
        Me.P4.Name = "P4"
        Me.P4.Size = New System.Drawing.Size(45, 69)
        Me.P4.TabIndex = 1091
        Me.P4.TabStop = False
        '
        'P6
        '
        Me.P6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.P6.BackgroundImage = CType(resources.GetObject("P6.BackgroundImage"), System.Drawing.Image)
        Me.P6.Location = New System.Drawing.Point(0, 288)
        Me.P6.Name = "P6"
        Me.P6.Size = New System.Drawing.Size(38, 77)
        Me.P6.TabIndex = 1090
        Me.P6.TabStop = False
        '
        'P3
        '
        Me.P3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P3.BackgroundImage = CType(resources.GetObject("P3.BackgroundImage"), System.Drawing.Image)
        Me.P3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P3.Location = New System.Drawing.Point(119, 365)
        Me.P3.Name = "P3"
        Me.P3.Size = New System.Drawing.Size(674, 96)
        Me.P3.TabIndex = 1089
        Me.P3.TabStop = False
        '
        'P7
        '
        Me.P7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.P7.BackgroundImage = CType(resources.GetObject("P7.BackgroundImage"), System.Drawing.Image)
        Me.P7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P7.Location = New System.Drawing.Point(0, 364)
        Me.P7.Name = "P7"
        Me.P7.Size = New System.Drawing.Size(38, 96)
        Me.P7.TabIndex = 1088
        Me.P7.TabStop = False
        '
        'P8
        '
        Me.P8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P8.BackgroundImage = CType(resources.GetObject("P8.BackgroundImage"), System.Drawing.Image)
        Me.P8.Location = New System.Drawing.Point(38, 366)
        Me.P8.Name = "P8"
        Me.P8.Size = New System.Drawing.Size(84, 96)
        Me.P8.TabIndex = 1087
        Me.P8.TabStop = False
        '
        'P2
        '
        Me.P2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P2.BackgroundImage = CType(resources.GetObject("P2.BackgroundImage"), System.Drawing.Image)
        Me.P2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P2.Location = New System.Drawing.Point(748, 42)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(45, 261)
        Me.P2.TabIndex = 1095
        Me.P2.TabStop = False
        '
        'P5
        '
        Me.P5.BackgroundImage = CType(resources.GetObject("P5.BackgroundImage"), System.Drawing.Image)
        Me.P5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P5.Location = New System.Drawing.Point(0, -2)
        Me.P5.Name = "P5"
        Me.P5.Size = New System.Drawing.Size(38, 292)
        Me.P5.TabIndex = 1093
        Me.P5.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(37, -2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(84, 46)
        Me.PictureBox3.TabIndex = 1092
        Me.PictureBox3.TabStop = False
        '
        'P1
        '
        Me.P1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P1.BackgroundImage = CType(resources.GetObject("P1.BackgroundImage"), System.Drawing.Image)
        Me.P1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P1.Location = New System.Drawing.Point(120, -2)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(674, 46)
        Me.P1.TabIndex = 1094
        Me.P1.TabStop = False
        '
        'frmAlarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(792, 462)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.P2)
        Me.Controls.Add(Me.P5)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.P1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.P4)
        Me.Controls.Add(Me.P6)
        Me.Controls.Add(Me.P3)
        Me.Controls.Add(Me.P7)
        Me.Controls.Add(Me.P8)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmAlarm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "0"
        Me.Text = "یادآوری"
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents P4 As System.Windows.Forms.PictureBox
    Friend WithEvents P6 As System.Windows.Forms.PictureBox
    Friend WithEvents P3 As System.Windows.Forms.PictureBox
    Friend WithEvents P7 As System.Windows.Forms.PictureBox
    Friend WithEvents P8 As System.Windows.Forms.PictureBox
    Friend WithEvents P2 As System.Windows.Forms.PictureBox
    Friend WithEvents P5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents P1 As System.Windows.Forms.PictureBox

End Class
