<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetting))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbBoxServerName = New System.Windows.Forms.ComboBox()
        Me.txtBoxLogin = New System.Windows.Forms.TextBox()
        Me.txtBoxPassword = New System.Windows.Forms.TextBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbBoxAuthentication = New System.Windows.Forms.ComboBox()
        Me.pnlLogin = New System.Windows.Forms.Panel()
        Me.btnRefreshSqlServer = New System.Windows.Forms.Button()
        Me.PicBoxServerConnectionStatus = New System.Windows.Forms.PictureBox()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblPleaseWait = New System.Windows.Forms.Label()
        Me.pnlLogin.SuspendLayout()
        CType(Me.PicBoxServerConnectionStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Server name :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Login :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Password :"
        '
        'cmbBoxServerName
        '
        Me.cmbBoxServerName.FormattingEnabled = True
        Me.cmbBoxServerName.Location = New System.Drawing.Point(126, 26)
        Me.cmbBoxServerName.Name = "cmbBoxServerName"
        Me.cmbBoxServerName.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxServerName.TabIndex = 5
        '
        'txtBoxLogin
        '
        Me.txtBoxLogin.Location = New System.Drawing.Point(101, 4)
        Me.txtBoxLogin.Name = "txtBoxLogin"
        Me.txtBoxLogin.Size = New System.Drawing.Size(121, 20)
        Me.txtBoxLogin.TabIndex = 2
        '
        'txtBoxPassword
        '
        Me.txtBoxPassword.Location = New System.Drawing.Point(101, 36)
        Me.txtBoxPassword.Name = "txtBoxPassword"
        Me.txtBoxPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtBoxPassword.TabIndex = 3
        Me.txtBoxPassword.UseSystemPasswordChar = True
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(57, 187)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(75, 23)
        Me.btnConnect.TabIndex = 7
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(138, 187)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Location = New System.Drawing.Point(219, 187)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(75, 23)
        Me.btnAdvanced.TabIndex = 9
        Me.btnAdvanced.Text = "Advanced"
        Me.btnAdvanced.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(35, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Authentication :"
        '
        'cmbBoxAuthentication
        '
        Me.cmbBoxAuthentication.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxAuthentication.FormattingEnabled = True
        Me.cmbBoxAuthentication.Items.AddRange(New Object() {"Windows Authentication", "Sql Server Authentication"})
        Me.cmbBoxAuthentication.Location = New System.Drawing.Point(126, 60)
        Me.cmbBoxAuthentication.Name = "cmbBoxAuthentication"
        Me.cmbBoxAuthentication.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxAuthentication.TabIndex = 11
        '
        'pnlLogin
        '
        Me.pnlLogin.Controls.Add(Me.txtBoxPassword)
        Me.pnlLogin.Controls.Add(Me.txtBoxLogin)
        Me.pnlLogin.Controls.Add(Me.Label3)
        Me.pnlLogin.Controls.Add(Me.Label4)
        Me.pnlLogin.Location = New System.Drawing.Point(25, 92)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(226, 65)
        Me.pnlLogin.TabIndex = 12
        '
        'btnRefreshSqlServer
        '
        Me.btnRefreshSqlServer.Image = CType(resources.GetObject("btnRefreshSqlServer.Image"), System.Drawing.Image)
        Me.btnRefreshSqlServer.Location = New System.Drawing.Point(253, 24)
        Me.btnRefreshSqlServer.Name = "btnRefreshSqlServer"
        Me.btnRefreshSqlServer.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshSqlServer.TabIndex = 16
        Me.btnRefreshSqlServer.UseVisualStyleBackColor = True
        '
        'PicBoxServerConnectionStatus
        '
        Me.PicBoxServerConnectionStatus.Location = New System.Drawing.Point(293, 26)
        Me.PicBoxServerConnectionStatus.Name = "PicBoxServerConnectionStatus"
        Me.PicBoxServerConnectionStatus.Size = New System.Drawing.Size(23, 20)
        Me.PicBoxServerConnectionStatus.TabIndex = 27
        Me.PicBoxServerConnectionStatus.TabStop = False
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "TLC_Orb09.png")
        Me.imageList1.Images.SetKeyName(1, "TLC_Orb02.png")
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.AutoSize = True
        Me.lblPleaseWait.Location = New System.Drawing.Point(133, 29)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(76, 13)
        Me.lblPleaseWait.TabIndex = 28
        Me.lblPleaseWait.Text = "Please Wait ..."
        Me.lblPleaseWait.Visible = False
        '
        'frmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(351, 264)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.Controls.Add(Me.PicBoxServerConnectionStatus)
        Me.Controls.Add(Me.btnRefreshSqlServer)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.cmbBoxAuthentication)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.cmbBoxServerName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connect To Sql Server"
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlLogin.PerformLayout()
        CType(Me.PicBoxServerConnectionStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxLogin As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxServerName As System.Windows.Forms.ComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxAuthentication As System.Windows.Forms.ComboBox
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents btnRefreshSqlServer As System.Windows.Forms.Button
    Friend WithEvents PicBoxServerConnectionStatus As PictureBox
    Private WithEvents imageList1 As ImageList
    Friend WithEvents lblPleaseWait As Label
End Class
