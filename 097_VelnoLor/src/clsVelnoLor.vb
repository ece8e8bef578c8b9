' Checks the supplied password against the user's stored one and warns and stops on a mismatch;
' otherwise it opens frmWork with the user's personnel access list, and Main returns 0 on both
' paths.
Imports FarsiLibrary.Utils
Public Class clsVelnoLor


    Dim msg As New DalteZa.clsConvertButton

    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)

        Dim Genaral As New DalteZa.clsGenaral
        Dim UserPassword As String

        ' Reads the stored password for iUId, with the column aliased as M.
        UserPassword = CStr(Genaral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId))

        If UserPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If
        Dim PersonnelAccess As New DalteZa.clsPersonnelAccess
        Dim PersonnelAccessList As String = CStr(PersonnelAccess.Search_ENameType(iUId, ConnectionString))

        Dim View As New frmWork(ConnectionString, iUId, PersonnelAccessList)
        ' Show is non-modal, so Main returns while the form stays open.
        View.Show()
        Return 0

    End Function

End Class
