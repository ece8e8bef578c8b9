' Opens the options window only after two checks: the password stored for the user id must equal
' the one passed in, and the personnel access check for frmOptions must pass. Either failure ends
' the call, and only a password mismatch shows a message.
Imports DalteZa
Imports System.Windows.Forms
Imports System.Security.Cryptography
Public Class clsSelsaVel
    Dim msg As New clsConvertButton

    Public Function Main(ByVal ConnectionString As String, ByVal iUID As Integer, ByVal sUserPasswordDll As String)

        Dim clsGeneral As New clsGenaral
        Dim sPassword As String

        ' The column is aliased M, matching the name GeneralQuery_asM reads.
        sPassword = clsGeneral.GeneralQuery_asM(iUID, ConnectionString, "select Password M from [User] where Id=" & iUID)

        ' An exact, case-sensitive string comparison.
        If sPassword <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0

        Else

            Dim access As New clsPersonnelAccess
            Dim EName As String

            ' EName feeds both the access check and the form constructor.
            EName = access.Search_ENameType(iUID, ConnectionString)

            Dim check_access As Boolean

            check_access = access.Access(iUID, ConnectionString, EName, "frmOptions", "تنظیمات سیستم")
            If check_access = False Then
                Return 0

            End If

            Dim frmOptions As New frmOptions(ConnectionString, iUID, EName)
            frmOptions.ShowDialog()

            ' Every path returns 0, so the result never tells success from refusal.
            Return 0

        End If

    End Function


End Class
