<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMeeting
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMeeting))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.h2 = New System.Windows.Forms.TextBox()
        Me.m3 = New System.Windows.Forms.TextBox()
        Me.m2 = New System.Windows.Forms.TextBox()
        Me.h3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpFinish = New System.Windows.Forms.GroupBox()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDes = New System.Windows.Forms.RichTextBox()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.cmbUCd = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbU = New System.Windows.Forms.ComboBox()
        Me.mskDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtDay = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblMSG = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.grpFinish.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1200
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(305, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = ": مدت جلسه"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(217, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "    دقیقه    ساعت"
        '
        'h2
        '
        Me.h2.Location = New System.Drawing.Point(220, 52)
        Me.h2.MaxLength = 2
        Me.h2.Name = "h2"
        Me.h2.Size = New System.Drawing.Size(34, 21)
        Me.h2.TabIndex = 2
        '
        'm3
        '
        Me.m3.Location = New System.Drawing.Point(263, 26)
        Me.m3.MaxLength = 2
        Me.m3.Name = "m3"
        Me.m3.Size = New System.Drawing.Size(34, 21)
        Me.m3.TabIndex = 1
        '
        'm2
        '
        Me.m2.Location = New System.Drawing.Point(263, 52)
        Me.m2.MaxLength = 2
        Me.m2.Name = "m2"
        Me.m2.Size = New System.Drawing.Size(34, 21)
        Me.m2.TabIndex = 3
        '
        'h3
        '
        Me.h3.Location = New System.Drawing.Point(220, 26)
        Me.h3.MaxLength = 2
        Me.h3.Name = "h3"
        Me.h3.Size = New System.Drawing.Size(34, 21)
        Me.h3.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(254, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 44)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = ":" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(305, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = ": زمان پایان جلسه"
        '
        'grpFinish
        '
        Me.grpFinish.BackColor = System.Drawing.Color.Black
        Me.grpFinish.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.grpFinish.Controls.Add(Me.btnReturn)
        Me.grpFinish.Controls.Add(Me.Label5)
        Me.grpFinish.Location = New System.Drawing.Point(0, -2)
        Me.grpFinish.Name = "grpFinish"
        Me.grpFinish.Size = New System.Drawing.Size(490, 337)
        Me.grpFinish.TabIndex = 79
        Me.grpFinish.TabStop = False
        Me.grpFinish.Visible = False
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnReturn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReturn.ForeColor = System.Drawing.Color.White
        Me.btnReturn.Location = New System.Drawing.Point(12, 308)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReturn.Size = New System.Drawing.Size(101, 23)
        Me.btnReturn.TabIndex = 69
        Me.btnReturn.Text = " Esc    بازگشت"
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(99, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(269, 14)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "با تشکر زمان جلسه شما به پایان رسیده است"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(5, 306)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(95, 25)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(351, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(114, 13)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "جلسه با خانم/آقای :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(352, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = ": از شرکت"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(16, 127)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(333, 21)
        Me.txtName.TabIndex = 6
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(16, 150)
        Me.txtCompany.MaxLength = 50
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(333, 21)
        Me.txtCompany.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(352, 175)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 85
        Me.Label8.Text = ": موضوع جلسه"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(16, 173)
        Me.txtSubject.MaxLength = 256
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(333, 21)
        Me.txtSubject.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(352, 197)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 87
        Me.Label9.Text = ": شرح جلسه"
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(16, 197)
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(333, 92)
        Me.txtDes.TabIndex = 9
        Me.txtDes.Text = ""
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.cmbUCd)
        Me.grp1.Controls.Add(Me.Label10)
        Me.grp1.Controls.Add(Me.cmbU)
        Me.grp1.Controls.Add(Me.mskDate)
        Me.grp1.Controls.Add(Me.txtDay)
        Me.grp1.Controls.Add(Me.Label20)
        Me.grp1.Controls.Add(Me.lblMSG)
        Me.grp1.Controls.Add(Me.m2)
        Me.grp1.Controls.Add(Me.m3)
        Me.grp1.Controls.Add(Me.Label3)
        Me.grp1.Controls.Add(Me.txtDes)
        Me.grp1.Controls.Add(Me.Label2)
        Me.grp1.Controls.Add(Me.Label9)
        Me.grp1.Controls.Add(Me.Label4)
        Me.grp1.Controls.Add(Me.txtSubject)
        Me.grp1.Controls.Add(Me.h3)
        Me.grp1.Controls.Add(Me.Label8)
        Me.grp1.Controls.Add(Me.txtCompany)
        Me.grp1.Controls.Add(Me.txtName)
        Me.grp1.Controls.Add(Me.h2)
        Me.grp1.Controls.Add(Me.Label7)
        Me.grp1.Controls.Add(Me.Label1)
        Me.grp1.Controls.Add(Me.Label6)
        Me.grp1.Location = New System.Drawing.Point(6, -1)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(469, 295)
        Me.grp1.TabIndex = 0
        Me.grp1.TabStop = False
        '
        'cmbUCd
        '
        Me.cmbUCd.FormattingEnabled = True
        Me.cmbUCd.Location = New System.Drawing.Point(420, 223)
        Me.cmbUCd.Name = "cmbUCd"
        Me.cmbUCd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUCd.Size = New System.Drawing.Size(17, 21)
        Me.cmbUCd.TabIndex = 1080
        Me.cmbUCd.Visible = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(349, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(68, 19)
        Me.Label10.TabIndex = 1081
        Me.Label10.Text = ": نام پرسنل"
        '
        'cmbU
        '
        Me.cmbU.FormattingEnabled = True
        Me.cmbU.Location = New System.Drawing.Point(217, 104)
        Me.cmbU.Name = "cmbU"
        Me.cmbU.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbU.Size = New System.Drawing.Size(131, 21)
        Me.cmbU.TabIndex = 1079
        '
        'mskDate
        '
        Me.mskDate.Location = New System.Drawing.Point(16, 104)
        Me.mskDate.Mask = "####/##/##"
        Me.mskDate.Name = "mskDate"
        Me.mskDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskDate.Size = New System.Drawing.Size(82, 21)
        Me.mskDate.TabIndex = 5
        '
        'txtDay
        '
        Me.txtDay.Location = New System.Drawing.Point(99, 104)
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Size = New System.Drawing.Size(81, 21)
        Me.txtDay.TabIndex = 4
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(179, 106)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(41, 17)
        Me.Label20.TabIndex = 1078
        Me.Label20.Text = ": تاریخ"
        '
        'lblMSG
        '
        Me.lblMSG.AutoSize = True
        Me.lblMSG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMSG.Location = New System.Drawing.Point(142, 83)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMSG.Size = New System.Drawing.Size(273, 13)
        Me.lblMSG.TabIndex = 90
        Me.lblMSG.Text = "وارد کردن اطلاعات زیر و ذخیره آن اختیاری می باشد"
        '
        'btnSave
        '
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.Location = New System.Drawing.Point(381, 306)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(95, 25)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "ذخیره"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNew
        '
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(269, 306)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(106, 25)
        Me.btnNew.TabIndex = 11
        Me.btnNew.Text = " جلسه جدید    F5"
        '
        'frmMeeting
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(481, 334)
        Me.Controls.Add(Me.grpFinish)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.grp1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMeeting"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تعیین مدت زمان جلسه"
        Me.grpFinish.ResumeLayout(False)
        Me.grpFinish.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents h2 As System.Windows.Forms.TextBox
    Friend WithEvents m3 As System.Windows.Forms.TextBox
    Friend WithEvents m2 As System.Windows.Forms.TextBox
    Friend WithEvents h3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpFinish As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.RichTextBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents mskDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbUCd As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbU As System.Windows.Forms.ComboBox
End Class
