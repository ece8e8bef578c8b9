<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Me.chBoxAll = New System.Windows.Forms.CheckBox()
        Me.chBoxRequest = New System.Windows.Forms.CheckBox()
        Me.chBoxAlarm = New System.Windows.Forms.CheckBox()
        Me.chBoxFinished = New System.Windows.Forms.CheckBox()
        Me.lblTa = New System.Windows.Forms.Label()
        Me.dateTo = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.dateFrom = New FarsiLibrary.Win.Controls.FADatePicker()
        Me.lblAz = New System.Windows.Forms.Label()
        Me.chBoxAllUser = New System.Windows.Forms.CheckBox()
        Me.chBoxDelete = New System.Windows.Forms.CheckBox()
        Me.cmbBoxUsersName = New System.Windows.Forms.ComboBox()
        Me.cmbBoxUserId = New System.Windows.Forms.ComboBox()
        Me.txtBoxDescription = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tvCartabl = New System.Windows.Forms.TreeView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtBoxCartabl = New System.Windows.Forms.TextBox()
        Me.chBoxNotAlarm = New System.Windows.Forms.CheckBox()
        Me.chBoxNotFinished = New System.Windows.Forms.CheckBox()
        Me.chBoxNotDelete = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbBoxCompanyPersonId = New System.Windows.Forms.ComboBox()
        Me.cmbBoxCompanyPersonName = New System.Windows.Forms.ComboBox()
        Me.btnSearchCompanyPerson = New System.Windows.Forms.Button()
        Me.txtBoxSerialNumber = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbBoxProductName = New System.Windows.Forms.ComboBox()
        Me.btnSearchProduct = New System.Windows.Forms.Button()
        Me.cmbBoxProductId = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'chBoxAll
        '
        Me.chBoxAll.AutoSize = True
        Me.chBoxAll.Location = New System.Drawing.Point(586, 92)
        Me.chBoxAll.Name = "chBoxAll"
        Me.chBoxAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxAll.Size = New System.Drawing.Size(72, 17)
        Me.chBoxAll.TabIndex = 1
        Me.chBoxAll.Text = "تمام کارها"
        Me.chBoxAll.UseVisualStyleBackColor = True
        '
        'chBoxRequest
        '
        Me.chBoxRequest.AutoSize = True
        Me.chBoxRequest.Location = New System.Drawing.Point(573, 69)
        Me.chBoxRequest.Name = "chBoxRequest"
        Me.chBoxRequest.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxRequest.Size = New System.Drawing.Size(85, 17)
        Me.chBoxRequest.TabIndex = 2
        Me.chBoxRequest.Text = "درخواست ها"
        Me.chBoxRequest.UseVisualStyleBackColor = True
        '
        'chBoxAlarm
        '
        Me.chBoxAlarm.AutoSize = True
        Me.chBoxAlarm.Location = New System.Drawing.Point(585, 118)
        Me.chBoxAlarm.Name = "chBoxAlarm"
        Me.chBoxAlarm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxAlarm.Size = New System.Drawing.Size(73, 17)
        Me.chBoxAlarm.TabIndex = 4
        Me.chBoxAlarm.Text = "یادآوری ها"
        Me.chBoxAlarm.UseVisualStyleBackColor = True
        '
        'chBoxFinished
        '
        Me.chBoxFinished.AutoSize = True
        Me.chBoxFinished.Location = New System.Drawing.Point(551, 142)
        Me.chBoxFinished.Name = "chBoxFinished"
        Me.chBoxFinished.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxFinished.Size = New System.Drawing.Size(107, 17)
        Me.chBoxFinished.TabIndex = 5
        Me.chBoxFinished.Text = "کارهای تمام شده"
        Me.chBoxFinished.UseVisualStyleBackColor = True
        '
        'lblTa
        '
        Me.lblTa.ForeColor = System.Drawing.Color.White
        Me.lblTa.Location = New System.Drawing.Point(477, 258)
        Me.lblTa.Name = "lblTa"
        Me.lblTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTa.Size = New System.Drawing.Size(22, 14)
        Me.lblTa.TabIndex = 1046
        Me.lblTa.Text = ": تا  "
        '
        'dateTo
        '
        Me.dateTo.Location = New System.Drawing.Point(352, 255)
        Me.dateTo.Name = "dateTo"
        Me.dateTo.Size = New System.Drawing.Size(119, 20)
        Me.dateTo.TabIndex = 1074
        '
        'dateFrom
        '
        Me.dateFrom.Location = New System.Drawing.Point(508, 255)
        Me.dateFrom.Name = "dateFrom"
        Me.dateFrom.Size = New System.Drawing.Size(119, 20)
        Me.dateFrom.TabIndex = 1073
        '
        'lblAz
        '
        Me.lblAz.ForeColor = System.Drawing.Color.White
        Me.lblAz.Location = New System.Drawing.Point(636, 258)
        Me.lblAz.Name = "lblAz"
        Me.lblAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAz.Size = New System.Drawing.Size(22, 16)
        Me.lblAz.TabIndex = 1045
        Me.lblAz.Text = ": از  "
        '
        'chBoxAllUser
        '
        Me.chBoxAllUser.AutoSize = True
        Me.chBoxAllUser.Location = New System.Drawing.Point(520, 70)
        Me.chBoxAllUser.Name = "chBoxAllUser"
        Me.chBoxAllUser.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxAllUser.Size = New System.Drawing.Size(47, 17)
        Me.chBoxAllUser.TabIndex = 1155
        Me.chBoxAllUser.Text = "همه"
        Me.chBoxAllUser.UseVisualStyleBackColor = True
        '
        'chBoxDelete
        '
        Me.chBoxDelete.AutoSize = True
        Me.chBoxDelete.Location = New System.Drawing.Point(584, 166)
        Me.chBoxDelete.Name = "chBoxDelete"
        Me.chBoxDelete.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxDelete.Size = New System.Drawing.Size(74, 17)
        Me.chBoxDelete.TabIndex = 1156
        Me.chBoxDelete.Text = "حذف شده"
        Me.chBoxDelete.UseVisualStyleBackColor = True
        '
        'cmbBoxUsersName
        '
        Me.cmbBoxUsersName.FormattingEnabled = True
        Me.cmbBoxUsersName.Location = New System.Drawing.Point(408, 67)
        Me.cmbBoxUsersName.Name = "cmbBoxUsersName"
        Me.cmbBoxUsersName.Size = New System.Drawing.Size(106, 21)
        Me.cmbBoxUsersName.TabIndex = 1157
        '
        'cmbBoxUserId
        '
        Me.cmbBoxUserId.FormattingEnabled = True
        Me.cmbBoxUserId.Location = New System.Drawing.Point(334, 67)
        Me.cmbBoxUserId.Name = "cmbBoxUserId"
        Me.cmbBoxUserId.Size = New System.Drawing.Size(24, 21)
        Me.cmbBoxUserId.TabIndex = 1158
        Me.cmbBoxUserId.Visible = False
        '
        'txtBoxDescription
        '
        Me.txtBoxDescription.Location = New System.Drawing.Point(352, 298)
        Me.txtBoxDescription.Multiline = True
        Me.txtBoxDescription.Name = "txtBoxDescription"
        Me.txtBoxDescription.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtBoxDescription.Size = New System.Drawing.Size(306, 50)
        Me.txtBoxDescription.TabIndex = 1159
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(633, 282)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 1160
        Me.Label1.Text = "متن"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(296, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 1161
        Me.Label2.Text = "کاتابل"
        '
        'tvCartabl
        '
        Me.tvCartabl.Location = New System.Drawing.Point(12, 35)
        Me.tvCartabl.Name = "tvCartabl"
        Me.tvCartabl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tvCartabl.Size = New System.Drawing.Size(316, 286)
        Me.tvCartabl.TabIndex = 1162
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Image = My.Resources.Resources.delete
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(260, 364)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 27)
        Me.btnCancel.TabIndex = 1163
        Me.btnCancel.Text = "لغو"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Image = My.Resources.Resources.ZoomHS
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(338, 364)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(72, 27)
        Me.btnSearch.TabIndex = 0
        Me.btnSearch.Text = "جستجو"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtBoxCartabl
        '
        Me.txtBoxCartabl.Location = New System.Drawing.Point(12, 327)
        Me.txtBoxCartabl.Name = "txtBoxCartabl"
        Me.txtBoxCartabl.Size = New System.Drawing.Size(316, 21)
        Me.txtBoxCartabl.TabIndex = 1164
        '
        'chBoxNotAlarm
        '
        Me.chBoxNotAlarm.AutoSize = True
        Me.chBoxNotAlarm.Location = New System.Drawing.Point(437, 118)
        Me.chBoxNotAlarm.Name = "chBoxNotAlarm"
        Me.chBoxNotAlarm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxNotAlarm.Size = New System.Drawing.Size(92, 17)
        Me.chBoxNotAlarm.TabIndex = 1165
        Me.chBoxNotAlarm.Text = "غیر یادآوری ها"
        Me.chBoxNotAlarm.UseVisualStyleBackColor = True
        '
        'chBoxNotFinished
        '
        Me.chBoxNotFinished.AutoSize = True
        Me.chBoxNotFinished.Location = New System.Drawing.Point(418, 141)
        Me.chBoxNotFinished.Name = "chBoxNotFinished"
        Me.chBoxNotFinished.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxNotFinished.Size = New System.Drawing.Size(111, 17)
        Me.chBoxNotFinished.TabIndex = 1166
        Me.chBoxNotFinished.Text = "کارهای تمام نشده"
        Me.chBoxNotFinished.UseVisualStyleBackColor = True
        '
        'chBoxNotDelete
        '
        Me.chBoxNotDelete.AutoSize = True
        Me.chBoxNotDelete.Location = New System.Drawing.Point(451, 166)
        Me.chBoxNotDelete.Name = "chBoxNotDelete"
        Me.chBoxNotDelete.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chBoxNotDelete.Size = New System.Drawing.Size(78, 17)
        Me.chBoxNotDelete.TabIndex = 1167
        Me.chBoxNotDelete.Text = "حذف نشده"
        Me.chBoxNotDelete.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(546, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 1168
        Me.Label3.Text = "تعاملات با شرکت یا فرد"
        '
        'cmbBoxCompanyPersonId
        '
        Me.cmbBoxCompanyPersonId.FormattingEnabled = True
        Me.cmbBoxCompanyPersonId.Location = New System.Drawing.Point(334, 39)
        Me.cmbBoxCompanyPersonId.Name = "cmbBoxCompanyPersonId"
        Me.cmbBoxCompanyPersonId.Size = New System.Drawing.Size(24, 21)
        Me.cmbBoxCompanyPersonId.TabIndex = 1170
        Me.cmbBoxCompanyPersonId.Visible = False
        '
        'cmbBoxCompanyPersonName
        '
        Me.cmbBoxCompanyPersonName.FormattingEnabled = True
        Me.cmbBoxCompanyPersonName.Location = New System.Drawing.Point(408, 39)
        Me.cmbBoxCompanyPersonName.Name = "cmbBoxCompanyPersonName"
        Me.cmbBoxCompanyPersonName.Size = New System.Drawing.Size(106, 21)
        Me.cmbBoxCompanyPersonName.TabIndex = 1169
        '
        'btnSearchCompanyPerson
        '
        Me.btnSearchCompanyPerson.Image = My.Resources.Resources.ZoomHS
        Me.btnSearchCompanyPerson.Location = New System.Drawing.Point(368, 38)
        Me.btnSearchCompanyPerson.Name = "btnSearchCompanyPerson"
        Me.btnSearchCompanyPerson.Size = New System.Drawing.Size(37, 23)
        Me.btnSearchCompanyPerson.TabIndex = 1171
        Me.btnSearchCompanyPerson.Text = "Button1"
        Me.btnSearchCompanyPerson.UseVisualStyleBackColor = True
        '
        'txtBoxSerialNumber
        '
        Me.txtBoxSerialNumber.Location = New System.Drawing.Point(352, 224)
        Me.txtBoxSerialNumber.Name = "txtBoxSerialNumber"
        Me.txtBoxSerialNumber.Size = New System.Drawing.Size(200, 21)
        Me.txtBoxSerialNumber.TabIndex = 1175
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(552, 227)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 1174
        Me.Label4.Text = "شماره سریال محصول"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(617, 199)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 1176
        Me.Label5.Text = "محصول"
        '
        'cmbBoxProductName
        '
        Me.cmbBoxProductName.FormattingEnabled = True
        Me.cmbBoxProductName.Location = New System.Drawing.Point(389, 199)
        Me.cmbBoxProductName.Name = "cmbBoxProductName"
        Me.cmbBoxProductName.Size = New System.Drawing.Size(163, 21)
        Me.cmbBoxProductName.TabIndex = 1177
        '
        'btnSearchProduct
        '
        Me.btnSearchProduct.Image = My.Resources.Resources.ZoomHS
        Me.btnSearchProduct.Location = New System.Drawing.Point(350, 198)
        Me.btnSearchProduct.Name = "btnSearchProduct"
        Me.btnSearchProduct.Size = New System.Drawing.Size(37, 23)
        Me.btnSearchProduct.TabIndex = 1178
        Me.btnSearchProduct.UseVisualStyleBackColor = True
        '
        'cmbBoxProductId
        '
        Me.cmbBoxProductId.FormattingEnabled = True
        Me.cmbBoxProductId.Location = New System.Drawing.Point(558, 199)
        Me.cmbBoxProductId.Name = "cmbBoxProductId"
        Me.cmbBoxProductId.Size = New System.Drawing.Size(24, 21)
        Me.cmbBoxProductId.TabIndex = 1179
        Me.cmbBoxProductId.Visible = False
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(670, 401)
        Me.Controls.Add(Me.cmbBoxProductId)
        Me.Controls.Add(Me.btnSearchProduct)
        Me.Controls.Add(Me.cmbBoxProductName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtBoxSerialNumber)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnSearchCompanyPerson)
        Me.Controls.Add(Me.cmbBoxCompanyPersonId)
        Me.Controls.Add(Me.cmbBoxCompanyPersonName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chBoxNotDelete)
        Me.Controls.Add(Me.chBoxNotFinished)
        Me.Controls.Add(Me.chBoxNotAlarm)
        Me.Controls.Add(Me.txtBoxCartabl)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tvCartabl)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBoxDescription)
        Me.Controls.Add(Me.cmbBoxUserId)
        Me.Controls.Add(Me.cmbBoxUsersName)
        Me.Controls.Add(Me.lblTa)
        Me.Controls.Add(Me.chBoxDelete)
        Me.Controls.Add(Me.dateTo)
        Me.Controls.Add(Me.chBoxAllUser)
        Me.Controls.Add(Me.lblAz)
        Me.Controls.Add(Me.dateFrom)
        Me.Controls.Add(Me.chBoxFinished)
        Me.Controls.Add(Me.chBoxAlarm)
        Me.Controls.Add(Me.chBoxRequest)
        Me.Controls.Add(Me.chBoxAll)
        Me.Controls.Add(Me.btnSearch)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chBoxAll As System.Windows.Forms.CheckBox
    Friend WithEvents chBoxRequest As System.Windows.Forms.CheckBox
    Friend WithEvents chBoxAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents chBoxFinished As System.Windows.Forms.CheckBox
    Friend WithEvents lblTa As System.Windows.Forms.Label
    Friend WithEvents dateTo As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents dateFrom As FarsiLibrary.Win.Controls.FADatePicker
    Friend WithEvents lblAz As System.Windows.Forms.Label
    Friend WithEvents chBoxAllUser As System.Windows.Forms.CheckBox
    Friend WithEvents chBoxDelete As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBoxUsersName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxUserId As System.Windows.Forms.ComboBox
    Friend WithEvents txtBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tvCartabl As System.Windows.Forms.TreeView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtBoxCartabl As System.Windows.Forms.TextBox
    Friend WithEvents chBoxNotAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents chBoxNotFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chBoxNotDelete As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxCompanyPersonId As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBoxCompanyPersonName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchCompanyPerson As System.Windows.Forms.Button
    Friend WithEvents txtBoxSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxProductName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchProduct As System.Windows.Forms.Button
    Friend WithEvents cmbBoxProductId As System.Windows.Forms.ComboBox
End Class
