<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.pnlFarsi = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblMotorolaUsermanual = New System.Windows.Forms.LinkLabel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblRS232Cable = New System.Windows.Forms.LinkLabel()
        Me.lblNorvivexHome = New System.Windows.Forms.LinkLabel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.bwNetWork = New System.ComponentModel.BackgroundWorker()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblGPortHelp = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblg = New System.Windows.Forms.Label()
        Me.pnlG = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.bwInit = New System.ComponentModel.BackgroundWorker()
        Me.pnlHelp = New System.Windows.Forms.Panel()
        Me.pnlFarsi.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlG.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(340, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "تماسهای ورودی:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(334, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "تماسهای خروجی:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(294, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "تماسهای پاسخ داده نشده:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "تماسهای ارجاع داده شده ورودی  (Transefered):"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(188, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(238, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "تماسهای ارجاع داده شده خروجی  (Transefered):"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(447, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "         12345678          "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Salmon
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(447, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "         12345678          "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(447, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 15)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "          12345678         "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(447, 106)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 15)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "          12345678         "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(447, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(114, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "         12345678          "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(447, 129)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(114, 15)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "                                   "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(207, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(219, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "[تماسهاس داخلی به داخلی[ضبط نمی شوند :"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label28.Location = New System.Drawing.Point(447, 154)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(114, 15)
        Me.Label28.TabIndex = 15
        Me.Label28.Text = "          12345678         "
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(341, 154)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "فکسهای ورودی:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label30.Location = New System.Drawing.Point(447, 179)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(114, 15)
        Me.Label30.TabIndex = 15
        Me.Label30.Text = "          12345678         "
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(335, 179)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(91, 13)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "فکسهای خروجی:"
        '
        'pnlFarsi
        '
        Me.pnlFarsi.Controls.Add(Me.Button1)
        Me.pnlFarsi.Controls.Add(Me.lblMotorolaUsermanual)
        Me.pnlFarsi.Controls.Add(Me.Label27)
        Me.pnlFarsi.Controls.Add(Me.lblRS232Cable)
        Me.pnlFarsi.Controls.Add(Me.Label30)
        Me.pnlFarsi.Controls.Add(Me.lblNorvivexHome)
        Me.pnlFarsi.Controls.Add(Me.Label1)
        Me.pnlFarsi.Controls.Add(Me.Label28)
        Me.pnlFarsi.Controls.Add(Me.Label2)
        Me.pnlFarsi.Controls.Add(Me.Label3)
        Me.pnlFarsi.Controls.Add(Me.PictureBox4)
        Me.pnlFarsi.Controls.Add(Me.PictureBox3)
        Me.pnlFarsi.Controls.Add(Me.Label4)
        Me.pnlFarsi.Controls.Add(Me.Label45)
        Me.pnlFarsi.Controls.Add(Me.Label31)
        Me.pnlFarsi.Controls.Add(Me.Label5)
        Me.pnlFarsi.Controls.Add(Me.Label29)
        Me.pnlFarsi.Controls.Add(Me.Label6)
        Me.pnlFarsi.Controls.Add(Me.Label12)
        Me.pnlFarsi.Controls.Add(Me.Label49)
        Me.pnlFarsi.Controls.Add(Me.Label50)
        Me.pnlFarsi.Controls.Add(Me.Label7)
        Me.pnlFarsi.Controls.Add(Me.Label11)
        Me.pnlFarsi.Controls.Add(Me.Label8)
        Me.pnlFarsi.Controls.Add(Me.Label9)
        Me.pnlFarsi.Controls.Add(Me.Label10)
        Me.pnlFarsi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFarsi.Location = New System.Drawing.Point(0, 0)
        Me.pnlFarsi.Name = "pnlFarsi"
        Me.pnlFarsi.Size = New System.Drawing.Size(579, 307)
        Me.pnlFarsi.TabIndex = 16
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 270)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblMotorolaUsermanual
        '
        Me.lblMotorolaUsermanual.AutoSize = True
        Me.lblMotorolaUsermanual.Location = New System.Drawing.Point(297, 275)
        Me.lblMotorolaUsermanual.Name = "lblMotorolaUsermanual"
        Me.lblMotorolaUsermanual.Size = New System.Drawing.Size(264, 13)
        Me.lblMotorolaUsermanual.TabIndex = 24
        Me.lblMotorolaUsermanual.TabStop = True
        Me.lblMotorolaUsermanual.Tag = "MotorolaUsermanual.mht"
        Me.lblMotorolaUsermanual.Text = "راهنماي اتصال بيسيم موتورولا به سيستم ضبط مکالمات"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(447, 200)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(114, 15)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "        12345678         "
        '
        'lblRS232Cable
        '
        Me.lblRS232Cable.AutoSize = True
        Me.lblRS232Cable.Location = New System.Drawing.Point(370, 258)
        Me.lblRS232Cable.Name = "lblRS232Cable"
        Me.lblRS232Cable.Size = New System.Drawing.Size(191, 13)
        Me.lblRS232Cable.TabIndex = 24
        Me.lblRS232Cable.TabStop = True
        Me.lblRS232Cable.Tag = "RS232Cable.tif"
        Me.lblRS232Cable.Text = "نحوه ساخت کابل گزارش دهي مرکز تلفن"
        '
        'lblNorvivexHome
        '
        Me.lblNorvivexHome.AutoSize = True
        Me.lblNorvivexHome.Location = New System.Drawing.Point(399, 240)
        Me.lblNorvivexHome.Name = "lblNorvivexHome"
        Me.lblNorvivexHome.Size = New System.Drawing.Size(162, 13)
        Me.lblNorvivexHome.TabIndex = 25
        Me.lblNorvivexHome.TabStop = True
        Me.lblNorvivexHome.Tag = "Norvivex-Co.example"
        Me.lblNorvivexHome.Text = "Norvivex Home Page(Norvivex-Co.example)"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(16, 231)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 21
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(16, 207)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 22
        Me.PictureBox3.TabStop = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(321, 200)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(105, 13)
        Me.Label45.TabIndex = 12
        Me.Label45.Text = "رکورد های قفل شده:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(45, 235)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(123, 13)
        Me.Label49.TabIndex = 20
        Me.Label49.Text = "رکورد های استفاده نشده"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(48, 211)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(119, 13)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "رکورد های استفاده شده"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.ForeColor = System.Drawing.Color.Blue
        Me.Label42.Location = New System.Drawing.Point(188, 104)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(114, 15)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "          12345678         "
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.Location = New System.Drawing.Point(188, 82)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(114, 15)
        Me.Label41.TabIndex = 8
        Me.Label41.Text = "          12345678         "
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Salmon
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Location = New System.Drawing.Point(188, 60)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(114, 15)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "         12345678          "
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Silver
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Location = New System.Drawing.Point(188, 127)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(114, 15)
        Me.Label39.TabIndex = 11
        Me.Label39.Text = "                                   "
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Location = New System.Drawing.Point(188, 36)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(114, 15)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "         12345678          "
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(13, 127)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(106, 13)
        Me.Label37.TabIndex = 12
        Me.Label37.Text = "Internal [Not Saved]"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Location = New System.Drawing.Point(188, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(114, 15)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "         12345678          "
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 152)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(85, 13)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "InComming Fax:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(13, 104)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(139, 13)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "OutComming(Transefered):"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(353, 222)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(93, 13)
        Me.Label44.TabIndex = 12
        Me.Label44.Text = "Not Used Records"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(13, 177)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(93, 13)
        Me.Label33.TabIndex = 12
        Me.Label33.Text = "OutComming Fax:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(353, 200)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(73, 13)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Used Records"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(13, 82)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(131, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "InComming(Transefered):"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 60)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(43, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Missed:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(13, 36)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 13)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "OutComming:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.ForeColor = System.Drawing.Color.DarkRed
        Me.Label21.Location = New System.Drawing.Point(188, 152)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 15)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "          12345678         "
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(13, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "InComming:"
        '
        'lblGPortHelp
        '
        Me.lblGPortHelp.AutoSize = True
        Me.lblGPortHelp.Location = New System.Drawing.Point(5, 299)
        Me.lblGPortHelp.Name = "lblGPortHelp"
        Me.lblGPortHelp.Size = New System.Drawing.Size(159, 13)
        Me.lblGPortHelp.TabIndex = 14
        Me.lblGPortHelp.Text = "Port(s) using in Norvivex Programs:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.ForeColor = System.Drawing.Color.DarkRed
        Me.Label19.Location = New System.Drawing.Point(188, 177)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(114, 15)
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "          12345678         "
        '
        'lblg
        '
        Me.lblg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblg.Location = New System.Drawing.Point(8, 230)
        Me.lblg.Name = "lblg"
        Me.lblg.Size = New System.Drawing.Size(300, 2)
        Me.lblg.TabIndex = 18
        '
        'pnlG
        '
        Me.pnlG.Controls.Add(Me.LinkLabel1)
        Me.pnlG.Controls.Add(Me.LinkLabel2)
        Me.pnlG.Controls.Add(Me.LinkLabel3)
        Me.pnlG.Controls.Add(Me.PictureBox2)
        Me.pnlG.Controls.Add(Me.lblg)
        Me.pnlG.Controls.Add(Me.PictureBox1)
        Me.pnlG.Controls.Add(Me.Label47)
        Me.pnlG.Controls.Add(Me.Label19)
        Me.pnlG.Controls.Add(Me.lblGPortHelp)
        Me.pnlG.Controls.Add(Me.Label20)
        Me.pnlG.Controls.Add(Me.Label21)
        Me.pnlG.Controls.Add(Me.Label23)
        Me.pnlG.Controls.Add(Me.Label26)
        Me.pnlG.Controls.Add(Me.Label32)
        Me.pnlG.Controls.Add(Me.Label43)
        Me.pnlG.Controls.Add(Me.Label51)
        Me.pnlG.Controls.Add(Me.Label33)
        Me.pnlG.Controls.Add(Me.Label44)
        Me.pnlG.Controls.Add(Me.Label34)
        Me.pnlG.Controls.Add(Me.Label35)
        Me.pnlG.Controls.Add(Me.Label36)
        Me.pnlG.Controls.Add(Me.Label37)
        Me.pnlG.Controls.Add(Me.Label38)
        Me.pnlG.Controls.Add(Me.Label39)
        Me.pnlG.Controls.Add(Me.Label40)
        Me.pnlG.Controls.Add(Me.Label41)
        Me.pnlG.Controls.Add(Me.Label42)
        Me.pnlG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlG.Location = New System.Drawing.Point(0, 0)
        Me.pnlG.Name = "pnlG"
        Me.pnlG.Size = New System.Drawing.Size(579, 307)
        Me.pnlG.TabIndex = 17
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(9, 280)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(108, 13)
        Me.LinkLabel1.TabIndex = 27
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "MotorolaUsermanual.mht"
        Me.LinkLabel1.Text = "Motorola Usermanual"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(9, 261)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(152, 13)
        Me.LinkLabel2.TabIndex = 26
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Tag = "RS232Cable.tif"
        Me.LinkLabel2.Text = "How to create callcenter cable"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(9, 243)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(162, 13)
        Me.LinkLabel3.TabIndex = 28
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Tag = "Norvivex-Co.example"
        Me.LinkLabel3.Text = "Norvivex Home Page(Norvivex-Co.example)"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(460, 198)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 17)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(460, 220)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 17)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(188, 200)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(116, 15)
        Me.Label47.TabIndex = 15
        Me.Label47.Text = "        12345678         "
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(13, 200)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(44, 13)
        Me.Label51.TabIndex = 12
        Me.Label51.Text = "Locked:"
        '
        'bwInit
        '
        '
        'pnlHelp
        '
        Me.pnlHelp.Controls.Add(Me.pnlFarsi)
        Me.pnlHelp.Controls.Add(Me.pnlG)
        Me.pnlHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHelp.Location = New System.Drawing.Point(0, 0)
        Me.pnlHelp.Name = "pnlHelp"
        Me.pnlHelp.Size = New System.Drawing.Size(579, 307)
        Me.pnlHelp.TabIndex = 0
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(579, 307)
        Me.Controls.Add(Me.pnlHelp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Help"
        Me.pnlFarsi.ResumeLayout(False)
        Me.pnlFarsi.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlG.ResumeLayout(False)
        Me.pnlG.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents pnlFarsi As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents bwNetWork As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblGPortHelp As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblg As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlG As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents lblRS232Cable As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNorvivexHome As System.Windows.Forms.LinkLabel
    Friend WithEvents bwInit As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents lblMotorolaUsermanual As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
