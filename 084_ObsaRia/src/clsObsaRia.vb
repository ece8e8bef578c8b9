' Shows a support dialog only when two checks pass: the stored password for the user id must equal
' the one passed in, and the user's permission type must grant access to frmDebug. The function
' returns 0 on every path.
Imports DalteZa
Imports NorvivexShowVerion
Public Class clsObsaRia
    Dim msg As New clsConvertButton
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)
        Dim MyGeneral As New clsGenaral
        Dim RUserPassword As String = MyGeneral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & CStr(iUId))
        If RUserPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If
        Dim MyPermission As New clsPersonnelAccess
        ' The same permission type name drives the access check and is handed to the form.
        Dim UserPermissionName As String = MyPermission.Search_ENameType(iUId, ConnectionString)
        If MyPermission.Access(iUId, ConnectionString, UserPermissionName, "frmDebug", "فرم پشتیبانی") = False Then
            Return 0
        End If
        Dim MyFrm As New frmDebug(ConnectionString, iUId, UserPermissionName)
        ' ShowDialog blocks until the form closes, so Main returns only afterwards.
        MyFrm.ShowDialog()
        Return 0
    End Function
End Class
