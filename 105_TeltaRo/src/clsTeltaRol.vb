''' <summary>
''' Compares a supplied password with the one stored for user iUId and then checks the user's access
''' to frmStrapFacture. Only when both pass does it open that form. Every path returns 0, so callers
''' cannot tell an open form from a refusal.
''' </summary>
Public Class clsTeltaRol
    Dim msg As New DalteZa.clsConvertButton
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String, ByVal iPId As Integer, ByVal iPDate As Integer)
        Dim ObjGeneral As New DalteZa.clsGenaral
        ' The stored value is compared as a plain string, and any mismatch shows a warning and
        ' stops.
        Dim sUserPassword As String = ObjGeneral.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)
        If sUserPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ",
 MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1,
 MessageBoxOptions.RightAlign)
            Return 0
        End If
        Dim objAccess As New DalteZa.clsPersonnelAccess
        Dim sE_NameType As String
        ' The type name is fetched before the access check because both Access and the form need
        ' it.
        sE_NameType = objAccess.Search_ENameType(iUId, ConnectionString)
        If objAccess.Access(iUId, ConnectionString, sE_NameType, "frmStrapFacture", "گزارش فروش") = False Then
            Return 0
        End If
        Dim frm As New frmStrapFacture(ConnectionString, iUId, sE_NameType, iPId, iPDate)
        ' Show is non-modal, so Main returns while the form stays open.
        frm.Show()
        Return 0
    End Function
End Class
