' Opens a form only for an authorized user: the given password must match the user's stored one,
' then a personnel access check must pass; each return path gives 0.
Imports DalteZa
Public Class clsLandaLio
    Dim msg As New clsConvertButton
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String, ByVal FormName As String) As Object
        Dim obj As New clsGenaral
        Dim sPassword As String = CStr(obj.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & CStr(iUId)))
        ' On a mismatch the user sees an error message box and no form opens.
        If sPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If
        Dim obj1 As New clsPersonnelAccess
        Dim EmployeeName As String = CStr(obj1.Search_ENameType(iUId, ConnectionString))
        ' The employee name found above is passed to the access check along with the form name.
        If obj1.Access(iUId, ConnectionString, EmployeeName, FormName, FormName & " معرفی فرم ") = False Then
            Return 0
        End If
        Dim frm As New CdDesForm(ConnectionString, iUId, EmployeeName, FormName)
        ' Show is modeless, so Main returns while the form stays open.
        frm.Show()
        Return 0
    End Function


End Class
