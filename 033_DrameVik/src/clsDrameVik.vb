''' <summary>
''' Compares the supplied password with the one stored for the user, warns and stops on mismatch,
''' then opens the bug form modally only when the user's type grants access to "frmError"; Main
''' returns 0 on every path.
''' </summary>
Public Class clsDrameVik
    Private msg As New DalteZa.clsConvertButton
    Public Function Main(ConnectionString As String, iUId As Integer, sUserPasswordDll As String) As Object
        Dim genaral As New DalteZa.clsGenaral
        Dim sPass As String = genaral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        ' Plain string comparison, so the match is exact and case-sensitive.
        If sPass <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If
        Dim pobjClsSearch As New DalteZa.clsPersonnelAccess
        Dim sENameType As String = pobjClsSearch.Search_ENameType(iUId, ConnectionString)
        If pobjClsSearch.Access(iUId, ConnectionString, sENameType, "frmError", "باگ پروژه ها") = True Then
            Dim frm As New frmBug(ConnectionString, iUId, sENameType)
            frm.ShowDialog()
        End If
        ' The caller cannot tell a rejected password from a completed form.
        Return 0
    End Function
End Class
