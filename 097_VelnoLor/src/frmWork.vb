''' <summary>
''' The daily work list (clsVelnoLor.Main opens it): works and requests of the user
''' (DalteZa.clsWork: tblIMS_Work), each with its customer, the person who follows it up and an
''' optional alarm date and time (mdiMain's reminder shows the due ones); new works are saved,
''' finished works marked, and the list filtered by kind or through frmSearch.
''' </summary>
Public Class frmWork
    Inherits Form

    Public WithEvents dgWork As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Public WithEvents cmbKind As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 170}
    Public WithEvents cmbUName As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 150}
    Public cmbUId As New ComboBox With {.Visible = False}
    Public WithEvents cmbCPName As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 150}
    Public cmbCPId As New ComboBox With {.Visible = False}
    Public txtDes As New TextBox With {.Width = 300}
    Public txtAlarmDate As New TextBox With {.Width = 80}
    Public txtAlarmTime As New TextBox With {.Width = 50}
    Public txtSerialNumber As New TextBox With {.Width = 100}
    Public WithEvents btnSave As New Button With {.Text = "ثبت"}
    Public WithEvents btnFinish As New Button With {.Text = "پایان کار"}
    Public WithEvents btnSearch As New Button With {.Text = "جستجو"}

    Dim sConnect, sAccess, m_strSearch As String
    Dim iUId As Integer
    Dim msg As New DalteZa.clsConvertButton

    Public Sub New(ByVal ConnectionString As String, ByVal iUserId As Integer, ByVal sENameType As String)
        sConnect = ConnectionString : iUId = iUserId : sAccess = sENameType : m_strSearch = ""
        Text = "کارهای روزانه"
        RightToLeft = RightToLeft.Yes
        Size = New Size(1000, 600)
        For Each c As String In {"iId", "ردیف", "روز", "تاریخ", "ساعت", "ثبت کننده", "پیگیری کننده", "شرح", "مشتری", "تاریخ هشدار", "ساعت هشدار", "iUserId", "iPId", "دیده شده", "فایل", "CallID", "کارتابل", "سریال", "کالا"}
            dgWork.Columns.Add(c, c)
        Next
        cmbKind.Items.AddRange({"همه کارهای من", "یادداشت های من", "درخواست های من", "درخواست ها از من"})
        Dim g As New DalteZa.clsGenaral
        Fill(cmbUName, cmbUId, "-", g.GeneralQuery_asM(iUId, sConnect, "select C.iId M1, C.chName + ' ' + C.chPFName M2 from tblIMS_Personnel P inner join tblIMS_CompanyPerson C on C.iId=P.iUserId where P.bActive=1 order by C.chName", 2))
        Fill(cmbCPName, cmbCPId, "-", g.GeneralQuery_asM(iUId, sConnect, "select iId M1, chName + ' ' + chPFName M2 from tblIMS_CompanyPerson where iId>0 and isnull(bDelete,0)=0 order by chName", 2))
        Dim pTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pTop.Controls.AddRange({cmbKind, btnSearch, btnFinish})
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        Dim sLabels() As String = {"پیگیری کننده", "مشتری", "شرح", "تاریخ هشدار", "ساعت هشدار", "سریال"}
        Dim cEdit() As Control = {cmbUName, cmbCPName, txtDes, txtAlarmDate, txtAlarmTime, txtSerialNumber}
        For i As Integer = 0 To cEdit.Length - 1
            p.Controls.Add(New Label With {.Text = sLabels(i), .AutoSize = True})
            p.Controls.Add(cEdit(i))
        Next
        p.Controls.Add(btnSave)
        Controls.AddRange({dgWork, pTop, p, cmbUId, cmbCPId})
        cmbKind.SelectedIndex = 0
    End Sub

    Shared Sub Fill(ByVal cmbName As ComboBox, ByVal cmbId As ComboBox, ByVal sNone As String, ByVal s As String)
        cmbName.Items.Add(sNone) : cmbId.Items.Add("-1")
        If s <> "Z1" And s <> "Error" Then
            For Each sRow As String In Split(s, "~")
                If sRow = "" Then Continue For
                cmbId.Items.Add(Split(sRow, "|")(0)) : cmbName.Items.Add(Split(sRow, "|")(1))
            Next
        End If
        cmbName.SelectedIndex = 0
    End Sub

    Sub Load_Work()
        dgWork.Rows.Clear()
        Dim s As String
        If m_strSearch <> "" Then
            s = New DalteZa.clsWork().Load(iUId, "", sConnect, 500, 6, m_strSearch)
        Else
            s = New DalteZa.clsWork().Load(iUId, "", sConnect, 500, cmbKind.SelectedIndex, "")
        End If
        If s = "Z1" Or s = "Error" Then Exit Sub
        For Each sRow As String In Split(s, "~")
            If sRow <> "" Then dgWork.Rows.Add(Split(sRow, "|"))
        Next
    End Sub

    Private Sub cmbKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbKind.SelectedIndexChanged
        m_strSearch = ""
        Load_Work()
    End Sub

    Private Sub cmbUName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbUName.SelectedIndexChanged, cmbCPName.SelectedIndexChanged
        If sender Is cmbUName Then cmbUId.SelectedIndex = cmbUName.SelectedIndex Else cmbCPId.SelectedIndex = cmbCPName.SelectedIndex
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Trim(txtDes.Text) = "" Then
            msg.ShowMessage(0, ".شرح کار را وارد کنید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        Dim sDate As String = New DalteZa.clsSQL().SQLDateP(iUId, sConnect)
        Dim s As String = New DalteZa.clsWork().Save(iUId, sConnect, 0, cmbUId.Text, Trim(txtDes.Text), cmbCPId.Text, sDate, Trim(txtAlarmDate.Text), Trim(txtAlarmTime.Text), "", "", "", Trim(txtSerialNumber.Text), "")
        If s = "Error" Then
            msg.ShowMessage(0, ".ذخیره انجام نشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        txtDes.Text = "" : txtAlarmDate.Text = "" : txtAlarmTime.Text = "" : txtSerialNumber.Text = ""
        Load_Work()
    End Sub

    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFinish.Click
        If dgWork.CurrentRow Is Nothing Then Exit Sub
        Call New DalteZa.clsWork().FinishWork(iUId, sConnect, dgWork.CurrentRow.Cells(0).Value, dgWork.CurrentRow.Cells(1).Value)
        Load_Work()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim f As New frmSearch(sConnect, iUId, sAccess, cmbUName, cmbUId)
        f.ShowDialog()
        m_strSearch = f.m_strSearch
        Load_Work()
    End Sub
End Class
