<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTelleBex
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTelleBex))
        Me.btnForgotPass = New System.Windows.Forms.Button()
        Me.btnSetting = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ChBoxRemember = New System.Windows.Forms.CheckBox()
        Me.txtBoxPassword = New System.Windows.Forms.TextBox()
        Me.cmbBoxUsers = New System.Windows.Forms.ComboBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUsers = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipSqlServerStatus = New System.Windows.Forms.ToolTip(Me.components)
        Me.picBoxUserLoad = New System.Windows.Forms.PictureBox()
        Me.PicBoxServerConnectionStatus = New System.Windows.Forms.PictureBox()
        Me.ToolTipNorvivexSqlStatus = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicBoxElriRixConnectionStatus = New System.Windows.Forms.PictureBox()
        Me.pnlPleaseWait = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.timerCheckUser = New System.Windows.Forms.Timer(Me.components)
        Me.picBoxNorvivex = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmbBoxSqlServers = New System.Windows.Forms.ComboBox()
        Me.cmbBoxConnectionString = New System.Windows.Forms.ComboBox()
        Me.ToolTipNorvivexServerList = New System.Windows.Forms.ToolTip(Me.components)
        Me.timerUDPActivation = New System.Windows.Forms.Timer(Me.components)
        Me.lblUDPTimer = New System.Windows.Forms.Label()
        Me.cmbBoxIntUserId = New System.Windows.Forms.ComboBox()
        Me.cmbBoxGuidUserId = New System.Windows.Forms.ComboBox()
        CType(Me.picBoxUserLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxServerConnectionStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxElriRixConnectionStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPleaseWait.SuspendLayout()
        CType(Me.picBoxNorvivex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnForgotPass
        '
        Me.btnForgotPass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForgotPass.Location = New System.Drawing.Point(148, 122)
        Me.btnForgotPass.Name = "btnForgotPass"
        Me.btnForgotPass.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnForgotPass.Size = New System.Drawing.Size(121, 23)
        Me.btnForgotPass.TabIndex = 9
        Me.btnForgotPass.Text = "رمز عبور فراموش شده"
        Me.btnForgotPass.UseVisualStyleBackColor = True
        '
        'btnSetting
        '
        Me.btnSetting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetting.Location = New System.Drawing.Point(274, 123)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnSetting.Size = New System.Drawing.Size(55, 23)
        Me.btnSetting.TabIndex = 8
        Me.btnSetting.Text = "تنظیمات"
        Me.btnSetting.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(335, 123)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnOk.Size = New System.Drawing.Size(55, 23)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "تایید"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'ChBoxRemember
        '
        Me.ChBoxRemember.AutoSize = True
        Me.ChBoxRemember.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChBoxRemember.ForeColor = System.Drawing.Color.SeaShell
        Me.ChBoxRemember.Location = New System.Drawing.Point(149, 94)
        Me.ChBoxRemember.Name = "ChBoxRemember"
        Me.ChBoxRemember.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChBoxRemember.Size = New System.Drawing.Size(58, 20)
        Me.ChBoxRemember.TabIndex = 6
        Me.ChBoxRemember.Text = "ذخیره"
        Me.ChBoxRemember.UseVisualStyleBackColor = True
        '
        'txtBoxPassword
        '
        Me.txtBoxPassword.BackColor = System.Drawing.Color.White
        Me.txtBoxPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxPassword.ForeColor = System.Drawing.Color.Black
        Me.txtBoxPassword.Location = New System.Drawing.Point(212, 95)
        Me.txtBoxPassword.Name = "txtBoxPassword"
        Me.txtBoxPassword.Size = New System.Drawing.Size(116, 21)
        Me.txtBoxPassword.TabIndex = 5
        Me.txtBoxPassword.UseSystemPasswordChar = True
        '
        'cmbBoxUsers
        '
        Me.cmbBoxUsers.BackColor = System.Drawing.Color.White
        Me.cmbBoxUsers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxUsers.ForeColor = System.Drawing.Color.Black
        Me.cmbBoxUsers.FormattingEnabled = True
        Me.cmbBoxUsers.Location = New System.Drawing.Point(212, 69)
        Me.cmbBoxUsers.Name = "cmbBoxUsers"
        Me.cmbBoxUsers.Size = New System.Drawing.Size(116, 21)
        Me.cmbBoxUsers.TabIndex = 3
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.Color.SeaShell
        Me.lblPassword.Location = New System.Drawing.Point(337, 95)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblPassword.Size = New System.Drawing.Size(53, 16)
        Me.lblPassword.TabIndex = 4
        Me.lblPassword.Text = "رمز عبور"
        '
        'lblUsers
        '
        Me.lblUsers.AutoSize = True
        Me.lblUsers.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsers.ForeColor = System.Drawing.Color.SeaShell
        Me.lblUsers.Location = New System.Drawing.Point(327, 69)
        Me.lblUsers.Name = "lblUsers"
        Me.lblUsers.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblUsers.Size = New System.Drawing.Size(63, 16)
        Me.lblUsers.TabIndex = 2
        Me.lblUsers.Text = "نام کاربری"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SeaShell
        Me.Label1.Location = New System.Drawing.Point(334, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "نام سرور"
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "TLC_Orb09.png")
        Me.imageList1.Images.SetKeyName(1, "TLC_Orb02.png")
        '
        'picBoxUserLoad
        '
        Me.picBoxUserLoad.Location = New System.Drawing.Point(182, 69)
        Me.picBoxUserLoad.Name = "picBoxUserLoad"
        Me.picBoxUserLoad.Size = New System.Drawing.Size(23, 20)
        Me.picBoxUserLoad.TabIndex = 32
        Me.picBoxUserLoad.TabStop = False
        Me.ToolTipSqlServerStatus.SetToolTip(Me.picBoxUserLoad, "وضعیت اتصال به سرور")
        '
        'PicBoxServerConnectionStatus
        '
        Me.PicBoxServerConnectionStatus.Location = New System.Drawing.Point(182, 43)
        Me.PicBoxServerConnectionStatus.Name = "PicBoxServerConnectionStatus"
        Me.PicBoxServerConnectionStatus.Size = New System.Drawing.Size(23, 20)
        Me.PicBoxServerConnectionStatus.TabIndex = 26
        Me.PicBoxServerConnectionStatus.TabStop = False
        Me.ToolTipSqlServerStatus.SetToolTip(Me.PicBoxServerConnectionStatus, "وضعیت اتصال به سرور")
        '
        'PicBoxElriRixConnectionStatus
        '
        Me.PicBoxElriRixConnectionStatus.Location = New System.Drawing.Point(158, 43)
        Me.PicBoxElriRixConnectionStatus.Name = "PicBoxElriRixConnectionStatus"
        Me.PicBoxElriRixConnectionStatus.Size = New System.Drawing.Size(23, 20)
        Me.PicBoxElriRixConnectionStatus.TabIndex = 30
        Me.PicBoxElriRixConnectionStatus.TabStop = False
        Me.ToolTipNorvivexSqlStatus.SetToolTip(Me.PicBoxElriRixConnectionStatus, "وضعیت اتصال به fentedex")
        '
        'pnlPleaseWait
        '
        Me.pnlPleaseWait.BackColor = System.Drawing.Color.Transparent
        Me.pnlPleaseWait.Controls.Add(Me.Label2)
        Me.pnlPleaseWait.Location = New System.Drawing.Point(14, 153)
        Me.pnlPleaseWait.Name = "pnlPleaseWait"
        Me.pnlPleaseWait.Size = New System.Drawing.Size(124, 29)
        Me.pnlPleaseWait.TabIndex = 10
        Me.pnlPleaseWait.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gold
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Please Wait ..."
        '
        'timerCheckUser
        '
        Me.timerCheckUser.Interval = 1000
        '
        'picBoxNorvivex
        '
        Me.picBoxNorvivex.Image = CType(resources.GetObject("picBoxNorvivex.Image"), System.Drawing.Image)
        Me.picBoxNorvivex.Location = New System.Drawing.Point(14, 36)
        Me.picBoxNorvivex.Name = "picBoxNorvivex"
        Me.picBoxNorvivex.Size = New System.Drawing.Size(124, 111)
        Me.picBoxNorvivex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBoxNorvivex.TabIndex = 34
        Me.picBoxNorvivex.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(385, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnClose.Size = New System.Drawing.Size(19, 19)
        Me.btnClose.TabIndex = 33
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cmbBoxSqlServers
        '
        Me.cmbBoxSqlServers.BackColor = System.Drawing.Color.White
        Me.cmbBoxSqlServers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxSqlServers.ForeColor = System.Drawing.Color.Black
        Me.cmbBoxSqlServers.FormattingEnabled = True
        Me.cmbBoxSqlServers.Location = New System.Drawing.Point(213, 43)
        Me.cmbBoxSqlServers.Name = "cmbBoxSqlServers"
        Me.cmbBoxSqlServers.Size = New System.Drawing.Size(116, 21)
        Me.cmbBoxSqlServers.TabIndex = 35
        '
        'cmbBoxConnectionString
        '
        Me.cmbBoxConnectionString.BackColor = System.Drawing.Color.White
        Me.cmbBoxConnectionString.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxConnectionString.ForeColor = System.Drawing.Color.Black
        Me.cmbBoxConnectionString.FormattingEnabled = True
        Me.cmbBoxConnectionString.Location = New System.Drawing.Point(213, 16)
        Me.cmbBoxConnectionString.Name = "cmbBoxConnectionString"
        Me.cmbBoxConnectionString.Size = New System.Drawing.Size(116, 21)
        Me.cmbBoxConnectionString.TabIndex = 36
        Me.cmbBoxConnectionString.Visible = False
        '
        'timerUDPActivation
        '
        Me.timerUDPActivation.Interval = 1000
        '
        'lblUDPTimer
        '
        Me.lblUDPTimer.AutoSize = True
        Me.lblUDPTimer.ForeColor = System.Drawing.Color.MintCream
        Me.lblUDPTimer.Location = New System.Drawing.Point(145, 159)
        Me.lblUDPTimer.Name = "lblUDPTimer"
        Me.lblUDPTimer.Size = New System.Drawing.Size(29, 13)
        Me.lblUDPTimer.TabIndex = 37
        Me.lblUDPTimer.Text = "1:00"
        Me.lblUDPTimer.Visible = False
        '
        'cmbBoxIntUserId
        '
        Me.cmbBoxIntUserId.BackColor = System.Drawing.Color.White
        Me.cmbBoxIntUserId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxIntUserId.ForeColor = System.Drawing.Color.Black
        Me.cmbBoxIntUserId.FormattingEnabled = True
        Me.cmbBoxIntUserId.Location = New System.Drawing.Point(213, 69)
        Me.cmbBoxIntUserId.Name = "cmbBoxIntUserId"
        Me.cmbBoxIntUserId.Size = New System.Drawing.Size(33, 21)
        Me.cmbBoxIntUserId.TabIndex = 38
        Me.cmbBoxIntUserId.Visible = False
        '
        'cmbBoxGuidUserId
        '
        Me.cmbBoxGuidUserId.BackColor = System.Drawing.Color.White
        Me.cmbBoxGuidUserId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxGuidUserId.ForeColor = System.Drawing.Color.Black
        Me.cmbBoxGuidUserId.FormattingEnabled = True
        Me.cmbBoxGuidUserId.Location = New System.Drawing.Point(252, 69)
        Me.cmbBoxGuidUserId.Name = "cmbBoxGuidUserId"
        Me.cmbBoxGuidUserId.Size = New System.Drawing.Size(32, 21)
        Me.cmbBoxGuidUserId.TabIndex = 39
        Me.cmbBoxGuidUserId.Visible = False
        '
        'frmTelleBex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaGreen
        Me.ClientSize = New System.Drawing.Size(405, 189)
        Me.Controls.Add(Me.cmbBoxGuidUserId)
        Me.Controls.Add(Me.cmbBoxIntUserId)
        Me.Controls.Add(Me.lblUDPTimer)
        Me.Controls.Add(Me.cmbBoxConnectionString)
        Me.Controls.Add(Me.cmbBoxSqlServers)
        Me.Controls.Add(Me.picBoxNorvivex)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.picBoxUserLoad)
        Me.Controls.Add(Me.pnlPleaseWait)
        Me.Controls.Add(Me.PicBoxElriRixConnectionStatus)
        Me.Controls.Add(Me.btnForgotPass)
        Me.Controls.Add(Me.PicBoxServerConnectionStatus)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.ChBoxRemember)
        Me.Controls.Add(Me.txtBoxPassword)
        Me.Controls.Add(Me.cmbBoxUsers)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUsers)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTelleBex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TelleBex"
        CType(Me.picBoxUserLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxServerConnectionStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxElriRixConnectionStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPleaseWait.ResumeLayout(False)
        Me.pnlPleaseWait.PerformLayout()
        CType(Me.picBoxNorvivex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnForgotPass As System.Windows.Forms.Button
    Friend WithEvents PicBoxServerConnectionStatus As System.Windows.Forms.PictureBox
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ChBoxRemember As System.Windows.Forms.CheckBox
    Friend WithEvents txtBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmbBoxUsers As System.Windows.Forms.ComboBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUsers As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PicBoxElriRixConnectionStatus As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipSqlServerStatus As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTipNorvivexSqlStatus As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPleaseWait As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picBoxUserLoad As System.Windows.Forms.PictureBox
    Friend WithEvents timerCheckUser As System.Windows.Forms.Timer
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents picBoxNorvivex As System.Windows.Forms.PictureBox
    Friend WithEvents cmbBoxSqlServers As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxConnectionString As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipNorvivexServerList As System.Windows.Forms.ToolTip
    Friend WithEvents timerUDPActivation As System.Windows.Forms.Timer
    Friend WithEvents lblUDPTimer As System.Windows.Forms.Label
    Friend WithEvents cmbBoxIntUserId As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxGuidUserId As System.Windows.Forms.ComboBox

End Class
