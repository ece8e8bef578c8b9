<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonnelState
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonnelState))
        Me.tv1 = New System.Windows.Forms.TreeView
        Me.img1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tim1 = New System.Windows.Forms.Timer(Me.components)
        Me.dg1 = New System.Windows.Forms.DataGridView
        Me.cmbTerm = New System.Windows.Forms.ComboBox
        Me.grpAzTa = New System.Windows.Forms.GroupBox
        Me.lblTa = New System.Windows.Forms.Label
        Me.fdpTa = New FarsiLibrary.Win.Controls.FADatePicker
        Me.lblAz = New System.Windows.Forms.Label
        Me.cmbTa = New System.Windows.Forms.ComboBox
        Me.fdpAz = New FarsiLibrary.Win.Controls.FADatePicker
        Me.cmbAz = New System.Windows.Forms.ComboBox
        Me.lblRepTerm = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnP = New System.Windows.Forms.Button
        Me.dg2 = New System.Windows.Forms.DataGridView
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker
        Me.grpWait = New System.Windows.Forms.GroupBox
        Me.lblWait = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblRecordNo = New System.Windows.Forms.Label
        Me.bwMonthRep = New System.ComponentModel.BackgroundWorker
        Me.btnSeeNo = New System.Windows.Forms.Button
        Me.dgNo = New System.Windows.Forms.DataGridView
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAzTa.SuspendLayout()
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tv1
        '
        Me.tv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tv1.ImageIndex = 2
        Me.tv1.ImageList = Me.img1
        Me.tv1.Location = New System.Drawing.Point(685, 1)
        Me.tv1.Name = "tv1"
        Me.tv1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tv1.RightToLeftLayout = True
        Me.tv1.SelectedImageIndex = 3
        Me.tv1.Size = New System.Drawing.Size(303, 565)
        Me.tv1.TabIndex = 4
        '
        'img1
        '
        Me.img1.ImageStream = CType(resources.GetObject("img1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img1.TransparentColor = System.Drawing.Color.Transparent
        Me.img1.Images.SetKeyName(0, "Tree2-Disable.gif")
        Me.img1.Images.SetKeyName(1, "Tree2.gif")
        Me.img1.Images.SetKeyName(2, "Tree3-Disable.gif")
        Me.img1.Images.SetKeyName(3, "Tree3.gif")
        Me.img1.Images.SetKeyName(4, "Tree-Disable.gif")
        Me.img1.Images.SetKeyName(5, "Tree.gif")
        Me.img1.Images.SetKeyName(6, "FACE04.ICO")
        Me.img1.Images.SetKeyName(7, "GRAPHIC.ICO")
        Me.img1.Images.SetKeyName(8, "ICON_244.ICO")
        Me.img1.Images.SetKeyName(9, "GRAPH1.ICO")
        '
        'tim1
        '
        Me.tim1.Interval = 4000
        '
        'dg1
        '
        Me.dg1.AllowUserToAddRows = False
        Me.dg1.AllowUserToDeleteRows = False
        Me.dg1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg1.BackgroundColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Location = New System.Drawing.Point(7, 55)
        Me.dg1.Name = "dg1"
        Me.dg1.Size = New System.Drawing.Size(676, 511)
        Me.dg1.TabIndex = 1054
        '
        'cmbTerm
        '
        Me.cmbTerm.Items.AddRange(New Object() {"", "تاريخ", "ماه"})
        Me.cmbTerm.Location = New System.Drawing.Point(532, 27)
        Me.cmbTerm.Name = "cmbTerm"
        Me.cmbTerm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbTerm.Size = New System.Drawing.Size(69, 21)
        Me.cmbTerm.TabIndex = 0
        '
        'grpAzTa
        '
        Me.grpAzTa.Controls.Add(Me.lblTa)
        Me.grpAzTa.Controls.Add(Me.fdpTa)
        Me.grpAzTa.Controls.Add(Me.lblAz)
        Me.grpAzTa.Controls.Add(Me.cmbTa)
        Me.grpAzTa.Controls.Add(Me.fdpAz)
        Me.grpAzTa.Controls.Add(Me.cmbAz)
        Me.grpAzTa.Enabled = False
        Me.grpAzTa.Location = New System.Drawing.Point(356, -5)
        Me.grpAzTa.Name = "grpAzTa"
        Me.grpAzTa.Size = New System.Drawing.Size(172, 54)
        Me.grpAzTa.TabIndex = 1074
        Me.grpAzTa.TabStop = False
        '
        'lblTa
        '
        Me.lblTa.ForeColor = System.Drawing.Color.White
        Me.lblTa.Location = New System.Drawing.Point(141, 38)
        Me.lblTa.Name = "lblTa"
        Me.lblTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTa.Size = New System.Drawing.Size(26, 14)
        Me.lblTa.TabIndex = 1046
        Me.lblTa.Text = ": تا  "
        '
        'fdpTa
        '
        Me.fdpTa.Location = New System.Drawing.Point(3, 32)
        Me.fdpTa.Name = "fdpTa"
        Me.fdpTa.Size = New System.Drawing.Size(135, 20)
        Me.fdpTa.TabIndex = 1074
        Me.fdpTa.Visible = False
        '
        'lblAz
        '
        Me.lblAz.ForeColor = System.Drawing.Color.White
        Me.lblAz.Location = New System.Drawing.Point(141, 11)
        Me.lblAz.Name = "lblAz"
        Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAz.Size = New System.Drawing.Size(26, 16)
        Me.lblAz.TabIndex = 1045
        Me.lblAz.Text = ": از  "
        '
        'cmbTa
        '
        Me.cmbTa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTa.Items.AddRange(New Object() {"فروردين", "ارديبهشت", "خرداد", "تير ", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"})
        Me.cmbTa.Location = New System.Drawing.Point(3, 31)
        Me.cmbTa.Name = "cmbTa"
        Me.cmbTa.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbTa.Size = New System.Drawing.Size(135, 21)
        Me.cmbTa.TabIndex = 1042
        '
        'fdpAz
        '
        Me.fdpAz.Location = New System.Drawing.Point(3, 9)
        Me.fdpAz.Name = "fdpAz"
        Me.fdpAz.Size = New System.Drawing.Size(135, 20)
        Me.fdpAz.TabIndex = 1073
        Me.fdpAz.Visible = False
        '
        'cmbAz
        '
        Me.cmbAz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAz.Items.AddRange(New Object() {"فروردين", "ارديبهشت", "خرداد", "تير ", "مرداد", "شهريور", "مهر", "آبان", "آذر", "دي", "بهمن", "اسفند"})
        Me.cmbAz.Location = New System.Drawing.Point(3, 9)
        Me.cmbAz.Name = "cmbAz"
        Me.cmbAz.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbAz.Size = New System.Drawing.Size(135, 21)
        Me.cmbAz.TabIndex = 1041
        '
        'lblRepTerm
        '
        Me.lblRepTerm.ForeColor = System.Drawing.Color.White
        Me.lblRepTerm.Location = New System.Drawing.Point(529, 6)
        Me.lblRepTerm.Name = "lblRepTerm"
        Me.lblRepTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepTerm.Size = New System.Drawing.Size(75, 16)
        Me.lblRepTerm.TabIndex = 1073
        Me.lblRepTerm.Text = ": دوره گزارش  "
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(7, 1)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(87, 33)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = " خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(98, 1)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(98, 33)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "F4     &Refresh"
        '
        'btnP
        '
        Me.btnP.ForeColor = System.Drawing.Color.White
        Me.btnP.Image = CType(resources.GetObject("btnP.Image"), System.Drawing.Image)
        Me.btnP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnP.Location = New System.Drawing.Point(610, 2)
        Me.btnP.Name = "btnP"
        Me.btnP.Size = New System.Drawing.Size(74, 50)
        Me.btnP.TabIndex = 1075
        Me.btnP.Text = "Open"
        Me.btnP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dg2
        '
        Me.dg2.AllowDrop = True
        Me.dg2.AllowUserToAddRows = False
        Me.dg2.AllowUserToDeleteRows = False
        Me.dg2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg2.Location = New System.Drawing.Point(686, 2)
        Me.dg2.MultiSelect = False
        Me.dg2.Name = "dg2"
        Me.dg2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg2.Size = New System.Drawing.Size(301, 563)
        Me.dg2.TabIndex = 1076
        Me.dg2.Visible = False
        '
        'bwRefresh
        '
        '
        'grpWait
        '
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(1, -1)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(4, 570)
        Me.grpWait.TabIndex = 1077
        Me.grpWait.TabStop = False
        Me.grpWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Location = New System.Drawing.Point(284, 215)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(364, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(284, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(365, 162)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'lblRecordNo
        '
        Me.lblRecordNo.Location = New System.Drawing.Point(4, 35)
        Me.lblRecordNo.Name = "lblRecordNo"
        Me.lblRecordNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecordNo.Size = New System.Drawing.Size(227, 16)
        Me.lblRecordNo.TabIndex = 1078
        Me.lblRecordNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bwMonthRep
        '
        '
        'btnSeeNo
        '
        Me.btnSeeNo.ForeColor = System.Drawing.Color.White
        Me.btnSeeNo.Image = CType(resources.GetObject("btnSeeNo.Image"), System.Drawing.Image)
        Me.btnSeeNo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSeeNo.Location = New System.Drawing.Point(237, 2)
        Me.btnSeeNo.Name = "btnSeeNo"
        Me.btnSeeNo.Size = New System.Drawing.Size(115, 49)
        Me.btnSeeNo.TabIndex = 1081
        Me.btnSeeNo.Text = "گزارش تعداد دفعات"
        Me.btnSeeNo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'dgNo
        '
        Me.dgNo.AllowUserToAddRows = False
        Me.dgNo.AllowUserToDeleteRows = False
        Me.dgNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgNo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgNo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgNo.Location = New System.Drawing.Point(7, 55)
        Me.dgNo.Name = "dgNo"
        Me.dgNo.Size = New System.Drawing.Size(676, 511)
        Me.dgNo.TabIndex = 1082
        Me.dgNo.Visible = False
        '
        'frmPersonnelState
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(1000, 567)
        Me.Controls.Add(Me.dg2)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.dgNo)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblRecordNo)
        Me.Controls.Add(Me.btnP)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.cmbTerm)
        Me.Controls.Add(Me.grpAzTa)
        Me.Controls.Add(Me.lblRepTerm)
        Me.Controls.Add(Me.dg1)
        Me.Controls.Add(Me.tv1)
        Me.Controls.Add(Me.btnSeeNo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmPersonnelState"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "وضعیت پرسنل"
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAzTa.ResumeLayout(False)
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tv1 As System.Windows.Forms.TreeView
    Friend WithEvents img1 As System.Windows.Forms.ImageList
    Friend WithEvents tim1 As System.Windows.Forms.Timer
    Friend WithEvents dg1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmbTerm As System.Windows.Forms.ComboBox
    Friend WithEvents grpAzTa As System.Windows.Forms.GroupBox
    Friend WithEvents lblTa As System.Windows.Forms.Label
    Friend WithEvents fdpTa As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents lblAz As System.Windows.Forms.Label
    Friend WithEvents cmbTa As System.Windows.Forms.ComboBox
    Friend WithEvents fdpAz As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents cmbAz As System.Windows.Forms.ComboBox
    Friend WithEvents lblRepTerm As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents dg2 As System.Windows.Forms.DataGridView
    Friend WithEvents bwRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblRecordNo As System.Windows.Forms.Label
    Friend WithEvents bwMonthRep As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSeeNo As System.Windows.Forms.Button
    Friend WithEvents dgNo As System.Windows.Forms.DataGridView
End Class
