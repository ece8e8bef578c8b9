' Opens the daily work form for a user, but only if the stored password matches the supplied one
' and the user's type is granted access to that form.
Imports DalteZa
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports BRADATEC
Imports BrataTra.frmDailyWork


Public Class clsBrataTra
    Dim msg As New clsConvertButton
    Public Function Main(ByVal ConnectionString As String,  _
    ByVal iUId As Integer, ByVal sUserPasswordDll As String, ByVal dgWork As DataGridView, ByVal ImageList As ImageList) As Object


        Dim clsGenaral As New clsGenaral
        Dim MyUserPassword As String = clsGenaral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        ' A plain string equality check; a mismatch shows a warning and stops here.
        If MyUserPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If

        Dim clsAccess As New clsPersonnelAccess
        Dim ENameType As String
        ENameType = clsAccess.Search_ENameType(iUId, ConnectionString)


        ' A denial returns without showing its own message.
        If clsAccess.Access(iUId, ConnectionString, ENameType, "frmDailyWork", "کار روزانه") = False Then
            Return 0
        End If



        Dim frm As New frmDailyWork(ConnectionString, iUId, ENameType, dgWork, ImageList)
        ' Show is non-modal, so Main returns immediately; it returns 0 on every path.
        frm.Show()

        Return 0
    End Function

End Class
