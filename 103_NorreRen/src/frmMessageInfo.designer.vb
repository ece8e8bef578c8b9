<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessageInfo))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblCo = New System.Windows.Forms.Label
        Me.lblrawMessage = New System.Windows.Forms.Label
        Me.lblstartDate = New System.Windows.Forms.Label
        Me.lblPStartDate = New System.Windows.Forms.Label
        Me.lblStartTime = New System.Windows.Forms.Label
        Me.lblExt = New System.Windows.Forms.Label
        Me.lblDirection = New System.Windows.Forms.Label
        Me.lblCallNumber = New System.Windows.Forms.Label
        Me.lblCallerId = New System.Windows.Forms.Label
        Me.lblRing = New System.Windows.Forms.Label
        Me.chkIsInternal = New System.Windows.Forms.CheckBox
        Me.chkIsNotAnswered = New System.Windows.Forms.CheckBox
        Me.chkIsTransefered = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblPalse = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.btnSaveComment = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Co:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Raw Message:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Start Date:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Start Time:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Persian Start Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Ext:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Direction:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 147)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Call Number:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Caller Id:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Ring:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(129, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(41, 13)
        Me.lblName.TabIndex = 11
        Me.lblName.Text = "[Name]"
        '
        'lblCo
        '
        Me.lblCo.AutoSize = True
        Me.lblCo.Location = New System.Drawing.Point(129, 33)
        Me.lblCo.Name = "lblCo"
        Me.lblCo.Size = New System.Drawing.Size(26, 13)
        Me.lblCo.TabIndex = 12
        Me.lblCo.Text = "[Co]"
        '
        'lblrawMessage
        '
        Me.lblrawMessage.Location = New System.Drawing.Point(129, 47)
        Me.lblrawMessage.Name = "lblrawMessage"
        Me.lblrawMessage.Size = New System.Drawing.Size(256, 34)
        Me.lblrawMessage.TabIndex = 13
        Me.lblrawMessage.Text = "[RawMessage]"
        '
        'lblstartDate
        '
        Me.lblstartDate.AutoSize = True
        Me.lblstartDate.Location = New System.Drawing.Point(129, 81)
        Me.lblstartDate.Name = "lblstartDate"
        Me.lblstartDate.Size = New System.Drawing.Size(58, 13)
        Me.lblstartDate.TabIndex = 14
        Me.lblstartDate.Text = "[StartDate]"
        '
        'lblPStartDate
        '
        Me.lblPStartDate.AutoSize = True
        Me.lblPStartDate.Location = New System.Drawing.Point(129, 95)
        Me.lblPStartDate.Name = "lblPStartDate"
        Me.lblPStartDate.Size = New System.Drawing.Size(93, 13)
        Me.lblPStartDate.TabIndex = 15
        Me.lblPStartDate.Text = "[PersianStartDate]"
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.Location = New System.Drawing.Point(129, 108)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(58, 13)
        Me.lblStartTime.TabIndex = 16
        Me.lblStartTime.Text = "[StartTime]"
        '
        'lblExt
        '
        Me.lblExt.AutoSize = True
        Me.lblExt.Location = New System.Drawing.Point(129, 121)
        Me.lblExt.Name = "lblExt"
        Me.lblExt.Size = New System.Drawing.Size(28, 13)
        Me.lblExt.TabIndex = 17
        Me.lblExt.Text = "[Ext]"
        '
        'lblDirection
        '
        Me.lblDirection.AutoSize = True
        Me.lblDirection.Location = New System.Drawing.Point(129, 134)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.Size = New System.Drawing.Size(55, 13)
        Me.lblDirection.TabIndex = 18
        Me.lblDirection.Text = "[Direction]"
        '
        'lblCallNumber
        '
        Me.lblCallNumber.AutoSize = True
        Me.lblCallNumber.Location = New System.Drawing.Point(129, 147)
        Me.lblCallNumber.Name = "lblCallNumber"
        Me.lblCallNumber.Size = New System.Drawing.Size(67, 13)
        Me.lblCallNumber.TabIndex = 19
        Me.lblCallNumber.Text = "[CallNumber]"
        '
        'lblCallerId
        '
        Me.lblCallerId.AutoSize = True
        Me.lblCallerId.Location = New System.Drawing.Point(129, 160)
        Me.lblCallerId.Name = "lblCallerId"
        Me.lblCallerId.Size = New System.Drawing.Size(48, 13)
        Me.lblCallerId.TabIndex = 20
        Me.lblCallerId.Text = "[CallerId]"
        '
        'lblRing
        '
        Me.lblRing.AutoSize = True
        Me.lblRing.Location = New System.Drawing.Point(129, 173)
        Me.lblRing.Name = "lblRing"
        Me.lblRing.Size = New System.Drawing.Size(35, 13)
        Me.lblRing.TabIndex = 21
        Me.lblRing.Text = "[Ring]"
        '
        'chkIsInternal
        '
        Me.chkIsInternal.AutoSize = True
        Me.chkIsInternal.Location = New System.Drawing.Point(13, 221)
        Me.chkIsInternal.Name = "chkIsInternal"
        Me.chkIsInternal.Size = New System.Drawing.Size(72, 17)
        Me.chkIsInternal.TabIndex = 22
        Me.chkIsInternal.Text = "Is Internal"
        Me.chkIsInternal.UseVisualStyleBackColor = True
        '
        'chkIsNotAnswered
        '
        Me.chkIsNotAnswered.AutoSize = True
        Me.chkIsNotAnswered.Location = New System.Drawing.Point(130, 221)
        Me.chkIsNotAnswered.Name = "chkIsNotAnswered"
        Me.chkIsNotAnswered.Size = New System.Drawing.Size(104, 17)
        Me.chkIsNotAnswered.TabIndex = 23
        Me.chkIsNotAnswered.Text = "Is Not Answered"
        Me.chkIsNotAnswered.UseVisualStyleBackColor = True
        '
        'chkIsTransefered
        '
        Me.chkIsTransefered.AutoSize = True
        Me.chkIsTransefered.Location = New System.Drawing.Point(13, 235)
        Me.chkIsTransefered.Name = "chkIsTransefered"
        Me.chkIsTransefered.Size = New System.Drawing.Size(94, 17)
        Me.chkIsTransefered.TabIndex = 24
        Me.chkIsTransefered.Text = "Is Transefered"
        Me.chkIsTransefered.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 186)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Duration:"
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.Location = New System.Drawing.Point(129, 186)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(53, 13)
        Me.lblDuration.TabIndex = 26
        Me.lblDuration.Text = "[Duration]"
        '
        'lblPalse
        '
        Me.lblPalse.AutoSize = True
        Me.lblPalse.Location = New System.Drawing.Point(129, 199)
        Me.lblPalse.Name = "lblPalse"
        Me.lblPalse.Size = New System.Drawing.Size(39, 13)
        Me.lblPalse.TabIndex = 27
        Me.lblPalse.Text = "[Palse]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 199)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 13)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Pals:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 255)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 13)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Comment:"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(310, 329)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 31
        Me.btnOk.Text = "&Close"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(130, 255)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(255, 68)
        Me.txtComment.TabIndex = 32
        '
        'btnSaveComment
        '
        Me.btnSaveComment.Image = CType(resources.GetObject("btnSaveComment.Image"), System.Drawing.Image)
        Me.btnSaveComment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveComment.Location = New System.Drawing.Point(9, 288)
        Me.btnSaveComment.Name = "btnSaveComment"
        Me.btnSaveComment.Size = New System.Drawing.Size(115, 35)
        Me.btnSaveComment.TabIndex = 33
        Me.btnSaveComment.Text = "&Save Changes"
        Me.btnSaveComment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveComment.UseVisualStyleBackColor = True
        '
        'frmMessageInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 364)
        Me.Controls.Add(Me.btnSaveComment)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblPalse)
        Me.Controls.Add(Me.lblDuration)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkIsTransefered)
        Me.Controls.Add(Me.chkIsNotAnswered)
        Me.Controls.Add(Me.chkIsInternal)
        Me.Controls.Add(Me.lblRing)
        Me.Controls.Add(Me.lblCallerId)
        Me.Controls.Add(Me.lblCallNumber)
        Me.Controls.Add(Me.lblDirection)
        Me.Controls.Add(Me.lblExt)
        Me.Controls.Add(Me.lblStartTime)
        Me.Controls.Add(Me.lblPStartDate)
        Me.Controls.Add(Me.lblstartDate)
        Me.Controls.Add(Me.lblrawMessage)
        Me.Controls.Add(Me.lblCo)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMessageInfo"
        Me.Text = "MessageInfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblCo As System.Windows.Forms.Label
    Friend WithEvents lblrawMessage As System.Windows.Forms.Label
    Friend WithEvents lblstartDate As System.Windows.Forms.Label
    Friend WithEvents lblPStartDate As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblExt As System.Windows.Forms.Label
    Friend WithEvents lblDirection As System.Windows.Forms.Label
    Friend WithEvents lblCallNumber As System.Windows.Forms.Label
    Friend WithEvents lblCallerId As System.Windows.Forms.Label
    Friend WithEvents lblRing As System.Windows.Forms.Label
    Friend WithEvents chkIsInternal As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsNotAnswered As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsTransefered As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblPalse As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveComment As System.Windows.Forms.Button
End Class
