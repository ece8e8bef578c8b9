<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repFinanceContrast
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repFinanceContrast))
        Me.lblRecNo = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.bwDetails = New System.ComponentModel.BackgroundWorker()
        Me.grpWait = New System.Windows.Forms.GroupBox()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.rbConstract = New System.Windows.Forms.RadioButton()
        Me.rbGeneral = New System.Windows.Forms.RadioButton()
        Me.lblBes = New System.Windows.Forms.Label()
        Me.lblbed = New System.Windows.Forms.Label()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRecNo
        '
        Me.lblRecNo.AutoSize = True
        Me.lblRecNo.ForeColor = System.Drawing.Color.White
        Me.lblRecNo.Location = New System.Drawing.Point(246, 9)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecNo.Size = New System.Drawing.Size(83, 13)
        Me.lblRecNo.TabIndex = 263
        Me.lblRecNo.Text = " تعداد رکورد ها"
        '
        'btnRefresh
        '
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(112, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(101, 25)
        Me.btnRefresh.TabIndex = 262
        Me.btnRefresh.Text = "F4     &Refresh"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(7, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(99, 25)
        Me.btnExit.TabIndex = 261
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Location = New System.Drawing.Point(9, 34)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.ReadOnly = True
        Me.dg.RowHeadersVisible = False
        Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(848, 447)
        Me.dg.TabIndex = 1170
        '
        'bwDetails
        '
        '
        'grpWait
        '
        Me.grpWait.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWait.BackColor = System.Drawing.Color.White
        Me.grpWait.Controls.Add(Me.lblWait)
        Me.grpWait.Controls.Add(Me.PictureBox1)
        Me.grpWait.Location = New System.Drawing.Point(2, -5)
        Me.grpWait.Name = "grpWait"
        Me.grpWait.Size = New System.Drawing.Size(13, 498)
        Me.grpWait.TabIndex = 1171
        Me.grpWait.TabStop = False
        Me.grpWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWait.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblWait.Location = New System.Drawing.Point(0, 215)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(14, 23)
        Me.lblWait.TabIndex = 8
        Me.lblWait.Text = "لطفاً تا زمان آورده شدن اطلاعات صبر نمایید"
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(2, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(17, 162)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'rbConstract
        '
        Me.rbConstract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbConstract.AutoSize = True
        Me.rbConstract.ForeColor = System.Drawing.Color.White
        Me.rbConstract.Location = New System.Drawing.Point(756, 7)
        Me.rbConstract.Name = "rbConstract"
        Me.rbConstract.Size = New System.Drawing.Size(101, 17)
        Me.rbConstract.TabIndex = 1175
        Me.rbConstract.TabStop = True
        Me.rbConstract.Text = "گزارش مغایرت"
        Me.rbConstract.UseVisualStyleBackColor = True
        '
        'rbGeneral
        '
        Me.rbGeneral.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbGeneral.AutoSize = True
        Me.rbGeneral.ForeColor = System.Drawing.Color.White
        Me.rbGeneral.Location = New System.Drawing.Point(550, 7)
        Me.rbGeneral.Name = "rbGeneral"
        Me.rbGeneral.Size = New System.Drawing.Size(200, 17)
        Me.rbGeneral.TabIndex = 1176
        Me.rbGeneral.TabStop = True
        Me.rbGeneral.Text = "گزارش جامع اسناد مالی فاکتورها"
        Me.rbGeneral.UseVisualStyleBackColor = True
        '
        'lblBes
        '
        Me.lblBes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBes.Location = New System.Drawing.Point(395, 6)
        Me.lblBes.Name = "lblBes"
        Me.lblBes.Size = New System.Drawing.Size(59, 21)
        Me.lblBes.TabIndex = 1178
        Me.lblBes.Text = "فاکتور"
        '
        'lblbed
        '
        Me.lblbed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblbed.Location = New System.Drawing.Point(454, 6)
        Me.lblbed.Name = "lblbed"
        Me.lblbed.Size = New System.Drawing.Size(59, 21)
        Me.lblbed.TabIndex = 1177
        Me.lblbed.Text = "سند مالی"
        '
        'repFinanceContrast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(866, 493)
        Me.Controls.Add(Me.grpWait)
        Me.Controls.Add(Me.lblRecNo)
        Me.Controls.Add(Me.rbGeneral)
        Me.Controls.Add(Me.rbConstract)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblbed)
        Me.Controls.Add(Me.lblBes)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "repFinanceContrast"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "مغایرت اسناد مالی"
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWait.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRecNo As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents bwDetails As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents rbConstract As System.Windows.Forms.RadioButton
    Friend WithEvents rbGeneral As System.Windows.Forms.RadioButton
    Friend WithEvents lblBes As System.Windows.Forms.Label
    Friend WithEvents lblbed As System.Windows.Forms.Label
End Class
