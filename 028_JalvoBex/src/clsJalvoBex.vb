' Checks the caller's password against the stored one for the user, then checks the user's access
' for the named form, and only if both pass opens the tree form non-modally; every path returns 0.
Imports NorvivexShowVerion
Public Class clsJalvoBex

    Dim msg As New DalteZa.clsConvertButton

    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String, ByVal sFormName As String)
        Main = 0
        ' The form name gets the "frm" prefix here, and the prefixed name is used for both the
        ' access check and the tree form.
        sFormName = "frm" & sFormName
        '=================================================================================================================
        'چک کردن پسورد
        '=================================================================================================================
        Dim ObjGeneral As New DalteZa.clsGenaral
        Dim If1_PasswordMainDataBase As String = ObjGeneral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        ' The comparison is an exact string match, so a difference in case or spacing fails.
        If If1_PasswordMainDataBase <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If
        '=================================================================================================================

        Dim ObjPersonnelAccess As New DalteZa.clsPersonnelAccess
        Dim sENameType As String = ObjPersonnelAccess.Search_ENameType(iUId, ConnectionString)
        Dim SI As Boolean = ObjPersonnelAccess.Access(iUId, ConnectionString, sENameType, sFormName, "مشاهده درخت")
        If SI = False Then
            Exit Function
        End If
        Dim frmTree As New frmTree(ConnectionString, iUId, sENameType, sFormName)
        frmTree.Show()

    End Function


End Class
