''' <summary>
''' The project bug list (clsDrameVik.Main opens it): the errors that the program recorded
''' (DalteZa.clsBug into tblIMS_Error, read through clsError.Load), with the programmer's state
''' and note saved back (clsError.Update) and deletion (clsError.Delete).
''' </summary>
Public Class frmBug
    Inherits Form

    Public WithEvents dgBug As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Public WithEvents chkOpen As New CheckBox With {.Text = "فقط باگ های رفع نشده", .AutoSize = True}
    Public WithEvents btnRefresh As New Button With {.Text = "نمایش"}
    Public cmbState As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 120}
    Public txtProgrammerDes As New TextBox With {.Width = 400}
    Public WithEvents btnSave As New Button With {.Text = "ذخیره"}
    Public WithEvents btnDelete As New Button With {.Text = "حذف"}

    Dim sConnect, sAccess As String
    Dim iUId As Integer
    Dim msg As New DalteZa.clsConvertButton
    Const sForm As String = "frmError"

    Public Sub New(ByVal ConnectionString As String, ByVal iUserId As Integer, ByVal sENameType As String)
        sConnect = ConnectionString : iUId = iUserId : sAccess = sENameType
        Text = "باگ پروژه ها"
        RightToLeft = RightToLeft.Yes
        Size = New Size(900, 500)
        For Each c As String In {"iId", "کاربر", "تاریخ", "زمان", "نام کاربر سیستم", "تابع", "ورودی", "SQL", "خطا", "سرور", "نسخه", "پروژه", "تعداد"}
            dgBug.Columns.Add(c, c)
        Next
        cmbState.Items.AddRange({"رفع نشده", "رفع شده"})
        cmbState.SelectedIndex = 0
        Dim pTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pTop.Controls.AddRange({chkOpen, btnRefresh})
        Dim pBottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        pBottom.Controls.AddRange({New Label With {.Text = "وضعیت", .AutoSize = True}, cmbState, New Label With {.Text = "توضیح برنامه نویس", .AutoSize = True}, txtProgrammerDes, btnSave, btnDelete})
        Controls.AddRange({dgBug, pTop, pBottom})
        Fill()
    End Sub

    Sub Fill()
        dgBug.Rows.Clear()
        Dim s As String = New DalteZa.clsError().Load(iUId, sConnect, IIf(chkOpen.Checked, "where isnull(E.iState,0)=0", ""))
        If s = "Z1" Or s = "Error" Then Exit Sub
        For Each sRow As String In Split(s, "~")
            If sRow <> "" Then dgBug.Rows.Add(Split(sRow, "|"))
        Next
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click, chkOpen.CheckedChanged
        Fill()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If dgBug.CurrentRow Is Nothing Then Exit Sub
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 2) Then Exit Sub
        Dim iDate As Integer = Val(Replace(New DalteZa.clsSQL().SQLDateP(iUId, sConnect), "/", ""))
        If New DalteZa.clsError().Update(iUId, sConnect, dgBug.CurrentRow.Cells(0).Value, iUId, cmbState.SelectedIndex, txtProgrammerDes.Text, iDate) = "Error" Then
            msg.ShowMessage(0, ".ذخیره انجام نشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
        End If
        Fill()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If dgBug.CurrentRow Is Nothing Then Exit Sub
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 3) Then Exit Sub
        If msg.ShowMessage(0, "آیا این باگ حذف شود؟", "حذف", "بله", "خیر", " ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) <> DialogResult.Yes Then Exit Sub
        Call New DalteZa.clsError().Delete(iUId, sConnect, dgBug.CurrentRow.Cells(0).Value)
        Fill()
    End Sub
End Class
