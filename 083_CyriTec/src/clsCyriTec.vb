''' <summary>
''' Opens the frmDBManagement dialog for a user only after a password match and an access check,
''' returning 0 on every path.
''' </summary>
Public Class clsCyriTec
    Dim msg As New DalteZa.clsConvertButton
    Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)
        Dim clsG As New DalteZa.clsGenaral
        Dim sUserPassword As String
        sUserPassword = clsG.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        ' The stored password for user iUId is compared as a plain string with the supplied one; a
        ' mismatch shows an error box and stops here.
        If sUserPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
            Return 0
        End If
        Dim clsPA As New DalteZa.clsPersonnelAccess
        ' The personnel name feeds both the access check and the dialog's constructor.
        Dim sPersonelName As String = clsPA.Search_ENameType(iUId, ConnectionString)
        If clsPA.Access(iUId, ConnectionString, sPersonelName, "frmDBManagement", "مدیریت پایگاه اطلاعات") = False Then
            Return 0
        End If
        Dim frmDBManagement As New frmDBManagement(ConnectionString, iUId, sPersonelName)
        ' ShowDialog blocks until the form closes.
        frmDBManagement.ShowDialog()
        Return 0
    End Function
End Class
