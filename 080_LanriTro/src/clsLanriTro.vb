' Opens the building definition form only after the supplied password matches the user's stored
' one and the user's type grants access to that form.
Imports DalteZa
Imports System.Windows.Forms

Public Class clsLanriTro

    Private msg As New clsConvertButton

    Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)

        Dim Gofe As New clsGenaral
        Dim sPass As String

        sPass = Gofe.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)

        If sPass <> sUserPasswordDll Then

            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0

        End If

        Dim personnelAccess As New clsPersonnelAccess
        Dim ENameTyp As String
        ' The type name fetched here feeds both the permission check and the form's constructor.
        ENameTyp = personnelAccess.Search_ENameType(iUId, ConnectionString)

        If personnelAccess.Access(iUId, ConnectionString, ENameTyp, "frmCompanyBuilding", "معرفی ساختمان های شرکت") = False Then
            Return 0
        End If

        Dim sClass As New frmBuildingDef(ConnectionString, iUId, ENameTyp)
        sClass.Show()

        ' Every path returns 0, so callers cannot tell success from refusal by the value.
        Return 0

    End Function


End Class
