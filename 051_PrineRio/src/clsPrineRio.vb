''' <summary>
''' Opens frmGroupQuarantine only if the password stored for user iUId equals sUserPasswordDll and
''' the user's type passes the access check for that form. Every path returns 0, so the result does
''' not show which check failed.
''' </summary>
Public Class clsPrineRio
    Dim msg As DalteZa.clsConvertButton
    Public Sub New()
        msg = New DalteZa.clsConvertButton
    End Sub

    Public Function MainClass(ByVal ConnectionString As String, _
                              ByVal iUId As Integer, _
                              ByVal sUserPasswordDll As String, _
                              ByVal Query As String)
        'Check Users Password
        Dim GenaralObject As New DalteZa.clsGenaral
        Dim sUserPassword As String = GenaralObject.GeneralQuery_asM(iUId, ConnectionString, ("select Password M from [User] where Id=" & iUId))
        If sUserPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, _
                ".پسورد وارد شده صحیح نمی باشد ", _
                "خطا", "تاًييد", "", " ", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                MessageBoxOptions.RightAlign)
            ' A mismatch stops here, before any access lookup.
            Return 0
        End If


        Dim ObjectPersonnelAccess As New DalteZa.clsPersonnelAccess
        ' The type is looked up once and reused by both the access check and the form.
        Dim sUserType As String = ObjectPersonnelAccess.Search_ENameType(iUId, ConnectionString)
        'Check User Access
        If ObjectPersonnelAccess.Access(iUId, ConnectionString, sUserType, "frmGroupQuarantine", "مالکیت مشتری گروهی") = False Then
            Return 0
        End If

        Dim frmShow As New frmGroupQuarantine(ConnectionString, iUId, sUserType, Query)
        ' Show is modeless, so control returns at once.
        frmShow.Show()

        Return 0
    End Function
End Class
