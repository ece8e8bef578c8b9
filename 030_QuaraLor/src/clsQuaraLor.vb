Imports DalteZa
Imports System.Windows.Forms
''' <summary>
''' This Dll is used to change state of personnel by general potential or normal or executive potential.
''' </summary>
Public Class clsQuaraLor
    Dim msg As New clsConvertButton
    ''' <summary>This Function return the result after showing the form.</summary>
    ''' <param name="ConnectionString">It is used for access to database.</param>
    ''' <param name="iUId">It is related to the user programmer id.</param>
    ''' <param name="sUserPasswordDll">It is used to check if the user enter correct password to access to this Dll,we compare it with the password that entered by user in login form.</param>
    ''' <returns>Object.</returns> 
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)

        Dim clsgenaral As New clsGenaral
        Dim sPassword As String
        sPassword = clsgenaral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        If sPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        Else
            '================ Check Accsess ========================
            Dim sTask As String
            Dim clsUserAccess As New clsPersonnelAccess
            sTask = clsUserAccess.Search_ENameType(iUId, ConnectionString)
            If clsUserAccess.Access(iUId, ConnectionString, sTask, "frmUserState", "وضعيت پرسنل") = False Then
                Return 0
            End If
            '================= Show form ========================
            Using frmTemp As New frmPersonnelState(ConnectionString, iUId, sTask)
                frmTemp.ShowDialog()
            End Using
            Return 0
        End If
    End Function
End Class
