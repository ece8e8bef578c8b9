' Checks a supplied password against the user's stored one, then the user's access right, and
' opens the quarantine form only when both pass; every path returns 0.
Imports DalteZa

Public Class clsBravoDor
    Dim msg As New clsConvertButton
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String, ByVal iCPId As Integer)
        Dim clsG As New clsGenaral
        Dim sUPass As String
        Dim sENameType As String

        sUPass = clsG.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        ' On a mismatch, a message box is shown and the method stops before any access lookup.
        If sUPass <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If

        Dim cls As New clsPersonnelAccess
        sENameType = cls.Search_ENameType(iUId, ConnectionString)
        ' The access check uses the type name looked up just above, so that lookup must come
        ' first.
        If cls.Access(iUId, ConnectionString, sENameType, "frmQuarantine", "مالکیت مشتری") = False Then
            Return 0
        End If

        Dim frmQu As New frmQuarantine(ConnectionString, iUId, sENameType, iCPId)

        frmQu.Show()
        Return 0

    End Function
End Class
