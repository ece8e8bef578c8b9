<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen1))
        Me.Version = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.pic2 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.P1 = New System.Windows.Forms.PictureBox()
        Me.P20 = New System.Windows.Forms.PictureBox()
        Me.P19 = New System.Windows.Forms.PictureBox()
        Me.P18 = New System.Windows.Forms.PictureBox()
        Me.P17 = New System.Windows.Forms.PictureBox()
        Me.P16 = New System.Windows.Forms.PictureBox()
        Me.P15 = New System.Windows.Forms.PictureBox()
        Me.P14 = New System.Windows.Forms.PictureBox()
        Me.P13 = New System.Windows.Forms.PictureBox()
        Me.P12 = New System.Windows.Forms.PictureBox()
        Me.P11 = New System.Windows.Forms.PictureBox()
        Me.P10 = New System.Windows.Forms.PictureBox()
        Me.P9 = New System.Windows.Forms.PictureBox()
        Me.P8 = New System.Windows.Forms.PictureBox()
        Me.P7 = New System.Windows.Forms.PictureBox()
        Me.P6 = New System.Windows.Forms.PictureBox()
        Me.P5 = New System.Windows.Forms.PictureBox()
        Me.P4 = New System.Windows.Forms.PictureBox()
        Me.P3 = New System.Windows.Forms.PictureBox()
        Me.P2 = New System.Windows.Forms.PictureBox()
        Me.P0 = New System.Windows.Forms.PictureBox()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.AutoSize = True
        Me.Version.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.Version.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Version.ForeColor = System.Drawing.Color.White
        Me.Version.Location = New System.Drawing.Point(57, 257)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(49, 11)
        Me.Version.TabIndex = 1
        Me.Version.Text = "1.0.2.18"
        '
        'Copyright
        '
        Me.Copyright.AutoSize = True
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Copyright.ForeColor = System.Drawing.Color.White
        Me.Copyright.Location = New System.Drawing.Point(12, 182)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(68, 14)
        Me.Copyright.TabIndex = 2
        Me.Copyright.Tag = "0"
        Me.Copyright.Text = "Copyright"
        Me.Copyright.Visible = False
        '
        'lblWait
        '
        Me.lblWait.BackColor = System.Drawing.Color.Transparent
        Me.lblWait.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblWait.ForeColor = System.Drawing.Color.White
        Me.lblWait.Location = New System.Drawing.Point(576, 200)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(22, 87)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفا تا زمان بر قراری ارتباط با سرور صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pic2
        '
        Me.pic2.BackColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.pic2.Image = My.Resources.Resources.status_anim
        Me.pic2.Location = New System.Drawing.Point(12, 348)
        Me.pic2.Name = "pic2"
        Me.pic2.Size = New System.Drawing.Size(209, 26)
        Me.pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pic2.TabIndex = 9
        Me.pic2.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(331, 325)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(70, 23)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "Esc   خروج"
        Me.btnExit.UseVisualStyleBackColor = False
        Me.btnExit.Visible = False
        '
        'P1
        '
        Me.P1.BackgroundImage = CType(resources.GetObject("P1.BackgroundImage"), System.Drawing.Image)
        Me.P1.Location = New System.Drawing.Point(0, -1)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(522, 306)
        Me.P1.TabIndex = 61
        Me.P1.TabStop = False
        Me.P1.Visible = False
        '
        'P20
        '
        Me.P20.BackgroundImage = CType(resources.GetObject("P20.BackgroundImage"), System.Drawing.Image)
        Me.P20.Location = New System.Drawing.Point(0, -1)
        Me.P20.Name = "P20"
        Me.P20.Size = New System.Drawing.Size(522, 306)
        Me.P20.TabIndex = 60
        Me.P20.TabStop = False
        '
        'P19
        '
        Me.P19.BackgroundImage = CType(resources.GetObject("P19.BackgroundImage"), System.Drawing.Image)
        Me.P19.Location = New System.Drawing.Point(0, -1)
        Me.P19.Name = "P19"
        Me.P19.Size = New System.Drawing.Size(522, 306)
        Me.P19.TabIndex = 59
        Me.P19.TabStop = False
        Me.P19.Visible = False
        '
        'P18
        '
        Me.P18.BackgroundImage = CType(resources.GetObject("P18.BackgroundImage"), System.Drawing.Image)
        Me.P18.Location = New System.Drawing.Point(0, -1)
        Me.P18.Name = "P18"
        Me.P18.Size = New System.Drawing.Size(522, 306)
        Me.P18.TabIndex = 58
        Me.P18.TabStop = False
        Me.P18.Visible = False
        '
        'P17
        '
        Me.P17.BackgroundImage = CType(resources.GetObject("P17.BackgroundImage"), System.Drawing.Image)
        Me.P17.Location = New System.Drawing.Point(0, -1)
        Me.P17.Name = "P17"
        Me.P17.Size = New System.Drawing.Size(522, 306)
        Me.P17.TabIndex = 57
        Me.P17.TabStop = False
        Me.P17.Visible = False
        '
        'P16
        '
        Me.P16.BackgroundImage = CType(resources.GetObject("P16.BackgroundImage"), System.Drawing.Image)
        Me.P16.Location = New System.Drawing.Point(0, -1)
        Me.P16.Name = "P16"
        Me.P16.Size = New System.Drawing.Size(522, 306)
        Me.P16.TabIndex = 56
        Me.P16.TabStop = False
        Me.P16.Visible = False
        '
        'P15
        '
        Me.P15.BackgroundImage = CType(resources.GetObject("P15.BackgroundImage"), System.Drawing.Image)
        Me.P15.Location = New System.Drawing.Point(0, -1)
        Me.P15.Name = "P15"
        Me.P15.Size = New System.Drawing.Size(522, 306)
        Me.P15.TabIndex = 55
        Me.P15.TabStop = False
        Me.P15.Visible = False
        '
        'P14
        '
        Me.P14.BackgroundImage = CType(resources.GetObject("P14.BackgroundImage"), System.Drawing.Image)
        Me.P14.Location = New System.Drawing.Point(0, -1)
        Me.P14.Name = "P14"
        Me.P14.Size = New System.Drawing.Size(522, 306)
        Me.P14.TabIndex = 54
        Me.P14.TabStop = False
        Me.P14.Visible = False
        '
        'P13
        '
        Me.P13.BackgroundImage = CType(resources.GetObject("P13.BackgroundImage"), System.Drawing.Image)
        Me.P13.Location = New System.Drawing.Point(0, -1)
        Me.P13.Name = "P13"
        Me.P13.Size = New System.Drawing.Size(522, 306)
        Me.P13.TabIndex = 53
        Me.P13.TabStop = False
        Me.P13.Visible = False
        '
        'P12
        '
        Me.P12.BackgroundImage = CType(resources.GetObject("P12.BackgroundImage"), System.Drawing.Image)
        Me.P12.Location = New System.Drawing.Point(0, -1)
        Me.P12.Name = "P12"
        Me.P12.Size = New System.Drawing.Size(522, 306)
        Me.P12.TabIndex = 52
        Me.P12.TabStop = False
        Me.P12.Visible = False
        '
        'P11
        '
        Me.P11.BackgroundImage = CType(resources.GetObject("P11.BackgroundImage"), System.Drawing.Image)
        Me.P11.Location = New System.Drawing.Point(0, -1)
        Me.P11.Name = "P11"
        Me.P11.Size = New System.Drawing.Size(522, 306)
        Me.P11.TabIndex = 51
        Me.P11.TabStop = False
        Me.P11.Visible = False
        '
        'P10
        '
        Me.P10.BackgroundImage = CType(resources.GetObject("P10.BackgroundImage"), System.Drawing.Image)
        Me.P10.Location = New System.Drawing.Point(0, -1)
        Me.P10.Name = "P10"
        Me.P10.Size = New System.Drawing.Size(522, 306)
        Me.P10.TabIndex = 50
        Me.P10.TabStop = False
        Me.P10.Visible = False
        '
        'P9
        '
        Me.P9.BackgroundImage = CType(resources.GetObject("P9.BackgroundImage"), System.Drawing.Image)
        Me.P9.Location = New System.Drawing.Point(0, -1)
        Me.P9.Name = "P9"
        Me.P9.Size = New System.Drawing.Size(522, 306)
        Me.P9.TabIndex = 49
        Me.P9.TabStop = False
        Me.P9.Visible = False
        '
        'P8
        '
        Me.P8.BackgroundImage = CType(resources.GetObject("P8.BackgroundImage"), System.Drawing.Image)
        Me.P8.Location = New System.Drawing.Point(0, -1)
        Me.P8.Name = "P8"
        Me.P8.Size = New System.Drawing.Size(522, 306)
        Me.P8.TabIndex = 48
        Me.P8.TabStop = False
        Me.P8.Visible = False
        '
        'P7
        '
        Me.P7.BackgroundImage = CType(resources.GetObject("P7.BackgroundImage"), System.Drawing.Image)
        Me.P7.Location = New System.Drawing.Point(0, -1)
        Me.P7.Name = "P7"
        Me.P7.Size = New System.Drawing.Size(522, 306)
        Me.P7.TabIndex = 47
        Me.P7.TabStop = False
        Me.P7.Visible = False
        '
        'P6
        '
        Me.P6.BackgroundImage = CType(resources.GetObject("P6.BackgroundImage"), System.Drawing.Image)
        Me.P6.Location = New System.Drawing.Point(0, -1)
        Me.P6.Name = "P6"
        Me.P6.Size = New System.Drawing.Size(522, 306)
        Me.P6.TabIndex = 46
        Me.P6.TabStop = False
        Me.P6.Visible = False
        '
        'P5
        '
        Me.P5.BackgroundImage = CType(resources.GetObject("P5.BackgroundImage"), System.Drawing.Image)
        Me.P5.Location = New System.Drawing.Point(0, -1)
        Me.P5.Name = "P5"
        Me.P5.Size = New System.Drawing.Size(522, 306)
        Me.P5.TabIndex = 45
        Me.P5.TabStop = False
        Me.P5.Visible = False
        '
        'P4
        '
        Me.P4.BackgroundImage = CType(resources.GetObject("P4.BackgroundImage"), System.Drawing.Image)
        Me.P4.Location = New System.Drawing.Point(0, -1)
        Me.P4.Name = "P4"
        Me.P4.Size = New System.Drawing.Size(522, 306)
        Me.P4.TabIndex = 44
        Me.P4.TabStop = False
        Me.P4.Visible = False
        '
        'P3
        '
        Me.P3.BackgroundImage = CType(resources.GetObject("P3.BackgroundImage"), System.Drawing.Image)
        Me.P3.Location = New System.Drawing.Point(0, -1)
        Me.P3.Name = "P3"
        Me.P3.Size = New System.Drawing.Size(522, 306)
        Me.P3.TabIndex = 43
        Me.P3.TabStop = False
        Me.P3.Visible = False
        '
        'P2
        '
        Me.P2.BackgroundImage = CType(resources.GetObject("P2.BackgroundImage"), System.Drawing.Image)
        Me.P2.Location = New System.Drawing.Point(0, -1)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(522, 306)
        Me.P2.TabIndex = 42
        Me.P2.TabStop = False
        Me.P2.Visible = False
        '
        'P0
        '
        Me.P0.BackgroundImage = CType(resources.GetObject("P0.BackgroundImage"), System.Drawing.Image)
        Me.P0.Location = New System.Drawing.Point(0, -1)
        Me.P0.Name = "P0"
        Me.P0.Size = New System.Drawing.Size(522, 306)
        Me.P0.TabIndex = 41
        Me.P0.TabStop = False
        Me.P0.Visible = False
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.ApplicationTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.White
        Me.ApplicationTitle.Location = New System.Drawing.Point(-3, 325)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(216, 20)
        Me.ApplicationTitle.TabIndex = 62
        Me.ApplicationTitle.Text = "Intelligent Management Software"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 273)
        Me.ProgressBar1.Maximum = 30
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 14)
        Me.ProgressBar1.TabIndex = 63
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 3000
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        '
        'Timer4
        '
        Me.Timer4.Tag = "0"
        '
        'SplashScreen1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RoyalBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(522, 306)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.P0)
        Me.Controls.Add(Me.lblWait)
        Me.Controls.Add(Me.pic2)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.P1)
        Me.Controls.Add(Me.P20)
        Me.Controls.Add(Me.P19)
        Me.Controls.Add(Me.P18)
        Me.Controls.Add(Me.P17)
        Me.Controls.Add(Me.P16)
        Me.Controls.Add(Me.P15)
        Me.Controls.Add(Me.P14)
        Me.Controls.Add(Me.P13)
        Me.Controls.Add(Me.P12)
        Me.Controls.Add(Me.P11)
        Me.Controls.Add(Me.P10)
        Me.Controls.Add(Me.P9)
        Me.Controls.Add(Me.P8)
        Me.Controls.Add(Me.P7)
        Me.Controls.Add(Me.P6)
        Me.Controls.Add(Me.P5)
        Me.Controls.Add(Me.P4)
        Me.Controls.Add(Me.P3)
        Me.Controls.Add(Me.P2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.RoyalBlue
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents P1 As System.Windows.Forms.PictureBox
    Friend WithEvents P20 As System.Windows.Forms.PictureBox
    Friend WithEvents P19 As System.Windows.Forms.PictureBox
    Friend WithEvents P18 As System.Windows.Forms.PictureBox
    Friend WithEvents P17 As System.Windows.Forms.PictureBox
    Friend WithEvents P16 As System.Windows.Forms.PictureBox
    Friend WithEvents P15 As System.Windows.Forms.PictureBox
    Friend WithEvents P14 As System.Windows.Forms.PictureBox
    Friend WithEvents P13 As System.Windows.Forms.PictureBox
    Friend WithEvents P12 As System.Windows.Forms.PictureBox
    Friend WithEvents P11 As System.Windows.Forms.PictureBox
    Friend WithEvents P10 As System.Windows.Forms.PictureBox
    Friend WithEvents P9 As System.Windows.Forms.PictureBox
    Friend WithEvents P8 As System.Windows.Forms.PictureBox
    Friend WithEvents P7 As System.Windows.Forms.PictureBox
    Friend WithEvents P6 As System.Windows.Forms.PictureBox
    Friend WithEvents P5 As System.Windows.Forms.PictureBox
    Friend WithEvents P4 As System.Windows.Forms.PictureBox
    Friend WithEvents P3 As System.Windows.Forms.PictureBox
    Friend WithEvents P2 As System.Windows.Forms.PictureBox
    Friend WithEvents P0 As System.Windows.Forms.PictureBox
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer

End Class
