''' <summary>
''' Database management (clsCyriTec.Main opens it): for a code table (iCd, chDes), lists the codes
''' that the given tables use in the given column and the ones that nothing uses
''' (DalteZa.clsDBManage.Use).
''' </summary>
Public Class frmDBManagement
    Inherits Form

    Public txtTable As New TextBox With {.Width = 200}
    Public txtUseTables As New TextBox With {.Width = 300}
    Public txtField As New TextBox With {.Width = 150}
    Public WithEvents btnSearch As New Button With {.Text = "جستجو"}
    Public lstUse As New ListBox With {.Dock = DockStyle.Fill}
    Public lstNotUse As New ListBox With {.Dock = DockStyle.Fill}

    Dim sConnect, sAccess As String
    Dim iUId As Integer
    Dim msg As New DalteZa.clsConvertButton

    Public Sub New(ByVal ConnectionString As String, ByVal iUserId As Integer, ByVal sENameType As String)
        sConnect = ConnectionString : iUId = iUserId : sAccess = sENameType
        Text = "مدیریت پایگاه اطلاعات"
        RightToLeft = RightToLeft.Yes
        Size = New Size(800, 500)
        Dim pTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pTop.Controls.AddRange({New Label With {.Text = "جدول کد", .AutoSize = True}, txtTable, New Label With {.Text = "جداول استفاده کننده (با | جدا)", .AutoSize = True}, txtUseTables, New Label With {.Text = "فیلد", .AutoSize = True}, txtField, btnSearch})
        Dim t As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 2}
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        t.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        t.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        t.Controls.Add(New Label With {.Text = "استفاده شده", .AutoSize = True}, 0, 0)
        t.Controls.Add(New Label With {.Text = "استفاده نشده", .AutoSize = True}, 1, 0)
        t.Controls.Add(lstUse, 0, 1)
        t.Controls.Add(lstNotUse, 1, 1)
        Controls.AddRange({t, pTop})
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        lstUse.Items.Clear() : lstNotUse.Items.Clear()
        If Trim(txtTable.Text) = "" Or Trim(txtUseTables.Text) = "" Or Trim(txtField.Text) = "" Then
            msg.ShowMessage(0, ".جدول، جداول استفاده کننده و فیلد را وارد کنید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        Dim s As String = New DalteZa.clsDBManage().Use(iUId, sConnect, Trim(txtTable.Text), Trim(txtUseTables.Text) & "|", Trim(txtField.Text))
        If s = "Error" Then
            msg.ShowMessage(0, ".نام جدول یا فیلد صحیح نمی باشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        If s = "Z1" Then Exit Sub
        Dim sLists() As String = Split(s, "`")
        For i As Integer = 0 To 1
            For Each sRow As String In Split(sLists(i), "~")
                If sRow <> "" Then CType(IIf(i = 0, lstUse, lstNotUse), ListBox).Items.Add(Replace(sRow, "|", " - "))
            Next
        Next
    End Sub
End Class
