Imports DalteZa
''' <summary>
''' Customer ownership (tblIMS_Quarantine through DalteZa.clsQuarantine): shows who owns customer
''' iCPId and until when; btnSave makes the user its owner for the days the options give the
''' customer's type (iQDateNoCT0..3), within the options' iMaxQNo; btnDelete ends the ownership.
''' </summary>
Public Class frmQuarantine
    Inherits Form
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "مالکیت", .Dock = DockStyle.Bottom}
    Friend WithEvents btnDelete As New Button With {.Name = "btnDelete", .Text = "حذف مالکیت", .Dock = DockStyle.Bottom}
    Friend lblQ As New Label With {.Name = "lblQ", .Dock = DockStyle.Fill}
    Dim msg As New clsConvertButton
    Dim iUserId, iCPId As Integer
    Dim sConnect, sUserAccess As String

    Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal sENameType As String, ByVal CPId As Integer)
        sConnect = ConnectionString
        iUserId = UserId
        sUserAccess = sENameType
        iCPId = CPId
        Text = "مالکیت مشتری"
        RightToLeft = RightToLeft.Yes
        Controls.AddRange({lblQ, btnSave, btnDelete})
        Fill_Q()
    End Sub

    Private Sub Fill_Q()
        Dim s() As String = Split(New clsQuarantine().Search_Q(iUserId, sConnect, iCPId), "|")
        If s.Length < 3 Then
            lblQ.Text = "" : lblQ.Tag = 0
        Else
            lblQ.Tag = s(0)
            lblQ.Text = New clsGenaral().GeneralQuery_asM(iUserId, sConnect, "select chName + ' ' + chPFName M from tblIMS_CompanyPerson where iId=" & s(0)) & _
                        " : " & CInt(s(1)).ToString("####/##/##") & " - " & CInt(s(2)).ToString("####/##/##")
        End If
    End Sub

    Private Function DateP(ByVal d As Date) As Integer
        Dim s() As String = Split(New clsConvertDate().civil_persian(d.Year, d.Month, d.Day), "/")
        Return s(0) * 10000 + s(1) * 100 + s(2)
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If New clsPersonnelAccess().AccessType(sUserAccess, "frmQuarantine", 2) = False Then Exit Sub
        If lblQ.Tag <> 0 Then
            msg.ShowMessage(0, lblQ.Text, "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        Dim sOpt() As String = Split(New clsOptions().Load(iUserId, sConnect), "|")
        If sOpt.Length < 20 Then
            msg.ShowMessage(0, " در هنگام دسترسی به جدول تنظیمات سیستم خطا رخ داده است ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        Dim iDays As Integer = sOpt(Val(New clsGenaral().GeneralQuery_asM(iUserId, sConnect, "select iCType M from tblIMS_CompanyPerson where iId=" & iCPId)) And 3)
        Dim dEnd As Date = Today.AddDays(iDays)
        Select Case New clsQuarantine().Save(iUserId, sConnect, sOpt(5), iCPId, iUserId, Today, dEnd, DateP(Today), DateP(dEnd), DateP(Today), iDays, 1)
            Case "Z3"
                msg.ShowMessage(0, "  حداکثر تعداد مالکیت مشتری ها  " & sOpt(5) & "  می باشد . ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Case "Z"
                Fill_Q()
        End Select
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If New clsPersonnelAccess().AccessType(sUserAccess, "frmQuarantine", 3) = False Then Exit Sub
        Call New clsQuarantine().Delete(iUserId, sConnect, iCPId)
        Fill_Q()
    End Sub
End Class
