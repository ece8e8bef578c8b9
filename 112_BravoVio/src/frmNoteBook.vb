' Notebook of the logged-in user, opened from mdiMain; notes are kept in tblIMS_Note through clsNote.
Public Class frmNoteBook
    Inherits Form

    Friend lstNote As New ListBox With {.Dock = DockStyle.Fill}
    Friend txtDes As New TextBox With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
    Friend WithEvents btnSave As New Button With {.Dock = DockStyle.Bottom, .Text = "ثبت"}

    Public Sub New()
        Text = "دفتر یادداشت" : RightToLeft = RightToLeft.Yes : ClientSize = New Size(400, 300)
        Controls.AddRange(New Control() {lstNote, txtDes, btnSave})
    End Sub

    Private Sub frmNoteBook_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lstNote.Items.Clear()
        Dim sRes As String = New clsNote().Load(iUserId, sConnect)
        If sRes = "Error" Then Exit Sub
        For Each sNote As String In Split(sRes, "~")
            Dim s() As String = Split(sNote, "|")
            If UBound(s) >= 3 Then lstNote.Items.Add(s(1) & " " & s(2) & " : " & s(3))
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Trim(txtDes.Text) = "" Then Exit Sub
        Dim sDate As String = New DalteZa.clsSQL().SQLDateP(iUserId, sConnect)
        If CStr(New clsNote().Save(iUserId, sConnect, WeekdayName(Weekday(Now)), sDate, txtDes.Text)) <> "Error" Then
            txtDes.Text = ""
            frmNoteBook_Load(Nothing, Nothing)
        End If
    End Sub
End Class
