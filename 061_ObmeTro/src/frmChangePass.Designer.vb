Partial Class frmChangePass
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtNew1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOld As System.Windows.Forms.TextBox
    Friend WithEvents txtNew2 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangePass))
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtNew2 = New System.Windows.Forms.TextBox()
        Me.txtNew1 = New System.Windows.Forms.TextBox()
        Me.txtOld = New System.Windows.Forms.TextBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.l1 = New System.Windows.Forms.Label()
        Me.l2 = New System.Windows.Forms.Label()
        Me.l3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSave.Location = New System.Drawing.Point(243, 146)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(87, 28)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "ذخيره"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtNew2
        '
        Me.txtNew2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNew2.Location = New System.Drawing.Point(124, 114)
        Me.txtNew2.MaxLength = 30
        Me.txtNew2.Name = "txtNew2"
        Me.txtNew2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNew2.Size = New System.Drawing.Size(206, 21)
        Me.txtNew2.TabIndex = 2
        '
        'txtNew1
        '
        Me.txtNew1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNew1.Location = New System.Drawing.Point(124, 85)
        Me.txtNew1.MaxLength = 30
        Me.txtNew1.Name = "txtNew1"
        Me.txtNew1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNew1.Size = New System.Drawing.Size(206, 21)
        Me.txtNew1.TabIndex = 1
        '
        'txtOld
        '
        Me.txtOld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOld.Location = New System.Drawing.Point(124, 56)
        Me.txtOld.MaxLength = 30
        Me.txtOld.Name = "txtOld"
        Me.txtOld.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOld.Size = New System.Drawing.Size(206, 21)
        Me.txtOld.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(124, 148)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(87, 28)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'l1
        '
        Me.l1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.l1.BackColor = System.Drawing.Color.Transparent
        Me.l1.ForeColor = System.Drawing.Color.White
        Me.l1.Location = New System.Drawing.Point(334, 61)
        Me.l1.Name = "l1"
        Me.l1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.l1.Size = New System.Drawing.Size(73, 18)
        Me.l1.TabIndex = 10
        Me.l1.Text = ": رمز قدیم"
        '
        'l2
        '
        Me.l2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.l2.BackColor = System.Drawing.Color.Transparent
        Me.l2.ForeColor = System.Drawing.Color.White
        Me.l2.Location = New System.Drawing.Point(334, 88)
        Me.l2.Name = "l2"
        Me.l2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.l2.Size = New System.Drawing.Size(71, 18)
        Me.l2.TabIndex = 11
        Me.l2.Text = ": رمزجدید"
        '
        'l3
        '
        Me.l3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.l3.BackColor = System.Drawing.Color.Transparent
        Me.l3.ForeColor = System.Drawing.Color.White
        Me.l3.Location = New System.Drawing.Point(334, 116)
        Me.l3.Name = "l3"
        Me.l3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.l3.Size = New System.Drawing.Size(90, 18)
        Me.l3.TabIndex = 12
        Me.l3.Text = ": تکرار رمز جدید"
        '
        'frmChangePass
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(436, 206)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtNew2)
        Me.Controls.Add(Me.txtNew1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtOld)
        Me.Controls.Add(Me.btnSave)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmChangePass"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "تغيير رمز "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
