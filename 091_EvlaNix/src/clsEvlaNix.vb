' Checks the user's password against the stored one, then checks the user's access to
' frmPersonnelStrap, and opens that form only when both checks pass.
Imports DalteZa

Public Class clsEvlaNix
    Dim msg As New clsConvertButton


    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)

        Dim Gn As New clsGenaral
        Dim Password As String
        Password = Gn.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)

        If Password <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

            ' Main returns 0 on every path, so callers cannot tell a rejected password or denied
            ' access from a shown form.
            Return 0
        End If

        Dim pAcc As New clsPersonnelAccess
        Dim ENameType As String

        ' The name type is looked up first because both the access check and the form constructor
        ' need it.
        ENameType = pAcc.Search_ENameType(iUId, ConnectionString)

        If pAcc.Access(iUId, ConnectionString, ENameType, "frmPersonnelStrap", "فیش حقوقی") = False Then
            Return 0
        End If


        Dim g As New frmPersonnelStrap(ConnectionString, iUId, ENameType)
        ' Show is modeless, so Main returns while the form stays open.
        g.Show()
        Return 0
        
    End Function
End Class
