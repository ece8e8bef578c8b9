' Opens the internal-telephone form only after two checks: the password stored for the user id
' must equal the one passed in, and the access check for that form must pass. The form then
' receives the connection string, user id and access string.
Imports DalteZa.clsMain
Imports QuateZo.frmPersonnelInternalTel

Public Class clsQuateZo
  Dim msg As New DalteZa.clsConvertButton
  Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)
    Dim sResult As String
    Dim ConnectionClass As New DalteZa.clsGenaral

    sResult = ConnectionClass.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" + CStr(iUId))

    If sResult <> sUserPasswordDll Then
      msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
      ' Every path returns 0, so callers cannot tell from the result whether the form opened.
      Return 0
    End If
    Dim sUserAccess As String
    Dim PersonnelAccess As New DalteZa.clsPersonnelAccess
    sUserAccess = PersonnelAccess.Search_ENameType(iUId, ConnectionString)
    If PersonnelAccess.Access(iUId, ConnectionString, sUserAccess, "frmInternalTel", "شماره تلفن داخلی پرسنل") = False Then
      Return 0
    End If
    Dim frm As New frmPersonnelInternalTel(ConnectionString, iUId, sUserAccess)
    frm.Show()
    Return 0
  End Function

End Class
