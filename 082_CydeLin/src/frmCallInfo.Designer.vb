<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallInfo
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbBoxCallNumber = New System.Windows.Forms.ComboBox()
        Me.cmbExtention = New System.Windows.Forms.ComboBox()
        Me.btnCall = New System.Windows.Forms.Button()
        Me.lvLog = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnEndCall = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(731, 17)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(179, 13)
        Label1.TabIndex = 0
        Label1.Text = "شماره تماس مورد نظر را انتخاب نمایید"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(492, 58)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(418, 13)
        Label2.TabIndex = 1
        Label2.Text = "شماره داخلی تعریف شده برای شما به صورت زیر میباشد. در صورت تمایل انتخاب نمایید و ی" & _
    "ا"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(243, 58)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(249, 13)
        Label3.TabIndex = 2
        Label3.Text = " جهت اصال به کاربر دیگر داخلی مورد نظر را وارد نمایید"
        '
        'cmbBoxCallNumber
        '
        Me.cmbBoxCallNumber.FormattingEnabled = True
        Me.cmbBoxCallNumber.Location = New System.Drawing.Point(31, 13)
        Me.cmbBoxCallNumber.Name = "cmbBoxCallNumber"
        Me.cmbBoxCallNumber.Size = New System.Drawing.Size(203, 21)
        Me.cmbBoxCallNumber.TabIndex = 3
        '
        'cmbExtention
        '
        Me.cmbExtention.FormattingEnabled = True
        Me.cmbExtention.Location = New System.Drawing.Point(31, 54)
        Me.cmbExtention.Name = "cmbExtention"
        Me.cmbExtention.Size = New System.Drawing.Size(203, 21)
        Me.cmbExtention.TabIndex = 4
        '
        'btnCall
        '
        Me.btnCall.Location = New System.Drawing.Point(356, 109)
        Me.btnCall.Name = "btnCall"
        Me.btnCall.Size = New System.Drawing.Size(75, 23)
        Me.btnCall.TabIndex = 5
        Me.btnCall.Text = "Call"
        Me.btnCall.UseVisualStyleBackColor = True
        '
        'lvLog
        '
        Me.lvLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvLog.FullRowSelect = True
        Me.lvLog.HideSelection = False
        Me.lvLog.Location = New System.Drawing.Point(31, 177)
        Me.lvLog.Name = "lvLog"
        Me.lvLog.Size = New System.Drawing.Size(879, 357)
        Me.lvLog.TabIndex = 6
        Me.lvLog.UseCompatibleStateImageBehavior = False
        Me.lvLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Text"
        Me.ColumnHeader1.Width = 1000
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(510, 109)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 7
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnEndCall
        '
        Me.btnEndCall.Location = New System.Drawing.Point(433, 109)
        Me.btnEndCall.Name = "btnEndCall"
        Me.btnEndCall.Size = New System.Drawing.Size(75, 23)
        Me.btnEndCall.TabIndex = 8
        Me.btnEndCall.Text = "EndCall"
        Me.btnEndCall.UseVisualStyleBackColor = True
        '
        'frmCallInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(941, 546)
        Me.Controls.Add(Me.btnEndCall)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lvLog)
        Me.Controls.Add(Me.btnCall)
        Me.Controls.Add(Me.cmbExtention)
        Me.Controls.Add(Me.cmbBoxCallNumber)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCallInfo"
        Me.Text = "اطلاعات تماس"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbBoxCallNumber As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExtention As System.Windows.Forms.ComboBox
    Friend WithEvents btnCall As System.Windows.Forms.Button
    Friend WithEvents lvLog As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnEndCall As System.Windows.Forms.Button
End Class
