' Checks the supplied password against the one stored for the user, then checks access to the
' version report, and only if both pass opens a repVersion window with the connection string, user
' id and access value. Every path returns 0, so the result does not tell success from refusal.
Imports DalteZa
Imports DalteZa.clsGenaral 
Imports DalteZa.clsConnectDB
Imports DalteZa.clsConvertButton
Imports DalteZa.clsPersonnelAccess
Imports DalteZa.clsBug

Public Class clsElvaLio
    Dim msg As New clsConvertButton
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)
        Dim gen As New DalteZa.clsGenaral
        Dim sPassword As String
        Dim sAccess As String
        sPassword = gen.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)

        If sPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return (0)
        End If
        Dim pa As New clsPersonnelAccess
        ' The access value is fetched once, used for the check and then handed to the form.
        sAccess = pa.Search_ENameType(iUId, ConnectionString)
        If pa.Access(iUId, ConnectionString, sAccess, "repVersion", "نسخه های نصب شده برنامه") = False Then
            Return 0
        End If
        Dim frm As New repVersion(ConnectionString, iUId, sAccess)
        frm.Show()
        Return 0
    End Function
End Class
