Imports System.Data.SqlClient
''' <summary>
''' The company's buildings (clsLanriTro.Main opens it): name and address of each building in
''' tblIMS_CompanyBuilding, whose code the personnel's internal telephones refer to.
''' </summary>
Public Class frmBuildingDef
    Inherits Form

    Public WithEvents dgBuilding As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Public txtName As New TextBox With {.Width = 200}
    Public txtAddress As New TextBox With {.Width = 350}
    Public WithEvents btnNew As New Button With {.Text = "جدید"}
    Public WithEvents btnSave As New Button With {.Text = "ذخیره"}
    Public WithEvents btnDelete As New Button With {.Text = "حذف"}

    Dim sConnect, sAccess As String
    Dim iUId, iCd As Integer
    Dim msg As New DalteZa.clsConvertButton
    Const sForm As String = "frmCompanyBuilding"

    Public Sub New(ByVal ConnectionString As String, ByVal iUserId As Integer, ByVal sENameType As String)
        sConnect = ConnectionString : iUId = iUserId : sAccess = sENameType
        Text = "معرفی ساختمان های شرکت"
        RightToLeft = RightToLeft.Yes
        Size = New Size(750, 450)
        For Each c As String In {"کد", "نام", "آدرس"}
            dgBuilding.Columns.Add(c, c)
        Next
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        p.Controls.AddRange({New Label With {.Text = "نام ساختمان", .AutoSize = True}, txtName, New Label With {.Text = "آدرس", .AutoSize = True}, txtAddress, btnNew, btnSave, btnDelete})
        Controls.AddRange({dgBuilding, p})
        Fill()
    End Sub

    Function Run(ByVal sSQL As String) As Boolean
        Try
            Using c As New SqlConnection(sConnect)
                c.Open()
                Dim k As New SqlCommand(sSQL, c)
                k.Parameters.AddWithValue("@iCd", iCd)
                k.Parameters.AddWithValue("@chName", Trim(txtName.Text))
                k.Parameters.AddWithValue("@chAddress", Trim(txtAddress.Text))
                k.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Call New DalteZa.clsBug().Save(iUId, sConnect, My.User.Name, "frmBuildingDef\Run", "iCd:" & iCd, sSQL, 7, 1, ex.Message, True, 0)
            msg.ShowMessage(0, ".عملیات انجام نشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return False
        End Try
    End Function

    Sub Fill()
        RemoveHandler dgBuilding.SelectionChanged, AddressOf dgBuilding_SelectionChanged
        dgBuilding.Rows.Clear()
        Dim s As String = New DalteZa.clsGenaral().GeneralQuery_asM(iUId, sConnect, "select iCd M1, chName M2, chAddress M3 from tblIMS_CompanyBuilding order by iCd", 3)
        If s <> "Z1" And s <> "Error" Then
            For Each sRow As String In Split(s, "~")
                If sRow <> "" Then dgBuilding.Rows.Add(Split(sRow, "|"))
            Next
        End If
        dgBuilding.ClearSelection()
        AddHandler dgBuilding.SelectionChanged, AddressOf dgBuilding_SelectionChanged
    End Sub

    Private Sub dgBuilding_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If dgBuilding.CurrentRow Is Nothing Then Exit Sub
        iCd = dgBuilding.CurrentRow.Cells(0).Value
        txtName.Text = dgBuilding.CurrentRow.Cells(1).Value
        txtAddress.Text = dgBuilding.CurrentRow.Cells(2).Value
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        iCd = 0 : txtName.Text = "" : txtAddress.Text = ""
        dgBuilding.ClearSelection()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 2) Then Exit Sub
        If Trim(txtName.Text) = "" Then
            msg.ShowMessage(0, ".نام ساختمان را وارد کنید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        If iCd = 0 Then
            iCd = New DalteZa.clsGenaral().MaxNo(iUId, sConnect, "iCd", "tblIMS_CompanyBuilding")
            If Not Run("insert into tblIMS_CompanyBuilding (iCd,chName,chAddress) values (@iCd,@chName,@chAddress)") Then iCd = 0
        Else
            Run("update tblIMS_CompanyBuilding set chName=@chName,chAddress=@chAddress where iCd=@iCd")
        End If
        Fill()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If iCd = 0 Then Exit Sub
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 3) Then Exit Sub
        If msg.ShowMessage(0, "آیا این ساختمان حذف شود؟", "حذف", "بله", "خیر", " ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) <> DialogResult.Yes Then Exit Sub
        If Run("delete tblIMS_CompanyBuilding where iCd=@iCd") Then btnNew_Click(Nothing, Nothing)
        Fill()
    End Sub
End Class
