Imports DalteZa
''' <summary>
''' The city telephone codes of each province (tblIMS_CityTelCd through DalteZa.clsCityTelCd): pick a
''' province, type a city and its code in a new row to save it, or change a row to update it.
''' </summary>
Public Class frmCityTelCd
    Inherits Form
    Friend WithEvents cmbProvince As New ComboBox With {.Name = "cmbProvince", .Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents dg As New DataGridView With {.Name = "dg", .Dock = DockStyle.Fill}
    Dim msg As New clsConvertButton
    Dim iUserId As Integer
    Dim sConnect, sUserAccess As String

    Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        sConnect = ConnectionString
        iUserId = UserId
        sUserAccess = UserAccess
        Text = "پیش شماره تلفن شهرستان ها"
        RightToLeft = RightToLeft.Yes
        dg.Columns.Add("iId", "")
        dg.Columns("iId").Visible = False
        dg.Columns.Add("chDes", "شهر")
        dg.Columns.Add("chTelCd", "پیش شماره")
        Controls.Add(dg)
        Controls.Add(cmbProvince)
        Dim aProvince As New List(Of KeyValuePair(Of Integer, String))
        For Each s As String In Split(New cls_CdDes().Load(UserId, ConnectionString, "tblIMS_Province"), "~")
            If InStr(s, "|") > 0 Then aProvince.Add(New KeyValuePair(Of Integer, String)(Split(s, "|")(0), Split(s, "|")(1)))
        Next
        cmbProvince.DisplayMember = "Value"
        cmbProvince.ValueMember = "Key"
        cmbProvince.DataSource = aProvince
    End Sub

    Private Sub cmbProvince_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbProvince.SelectedIndexChanged
        dg.Rows.Clear()
        If cmbProvince.SelectedIndex = -1 Then Exit Sub
        Dim sResult As String = New clsCityTelCd().Load(iUserId, sConnect, cmbProvince.SelectedValue)
        If sResult = "Z1" Or sResult = "Error" Then Exit Sub
        For Each s As String In Split(sResult, "~")
            If s <> "" Then dg.Rows.Add(Split(s, "|"))
        Next
    End Sub

    Private Sub dg_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dg.CellValueChanged
        If e.RowIndex = -1 OrElse dg.Columns(e.ColumnIndex).Name = "iId" Then Exit Sub
        If New clsPersonnelAccess().AccessType(sUserAccess, "ProvinceCity", 2) = False Then Exit Sub
        With dg.Rows(e.RowIndex)
            If Trim(.Cells("chDes").Value) = "" Then
                msg.ShowMessage(0, "نام راوارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            Dim c As New clsCityTelCd
            If .Cells("iId").Value = "" Then
                Dim sResult As String = c.Save(iUserId, sConnect, cmbProvince.SelectedValue, Trim(.Cells("chDes").Value), Trim(.Cells("chTelCd").Value))
                If sResult <> "Error" Then .Cells("iId").Value = sResult
            Else
                c.Update(iUserId, sConnect, .Cells("iId").Value, Trim(.Cells("chDes").Value), Trim(.Cells("chTelCd").Value))
            End If
        End With
    End Sub
End Class
