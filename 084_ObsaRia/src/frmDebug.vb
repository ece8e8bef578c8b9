''' <summary>
''' The support form (clsObsaRia.Main opens it): installation visits at customers
''' (DalteZa.clsDebug: tblIMS_Debug), with the problems met and their solutions (tblIMS_DebugInf)
''' and the customers' proposals (tblIMS_DebugProposal), each per project.
''' </summary>
Public Class frmDebug
    Inherits Form

    Public WithEvents dgDebug As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Public cmbPerson As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 150}
    Public cmbCustomer As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 150}
    Public txtInstallDate As New TextBox With {.Width = 80}
    Public numUserNo As New NumericUpDown With {.Maximum = 100000, .Width = 60}
    Public numAccess As New NumericUpDown With {.Maximum = 100000, .Width = 60}
    Public chkNet As New CheckBox With {.Text = "شبکه", .AutoSize = True}
    Public txtOS As New TextBox With {.Width = 120}
    Public txtInstallSoft As New TextBox With {.Width = 150}
    Public txtSysUsage As New TextBox With {.Width = 150}
    Public txtDes As New TextBox With {.Width = 250}
    Public WithEvents btnNew As New Button With {.Text = "جدید"}
    Public WithEvents btnSave As New Button With {.Text = "ذخیره"}
    Public WithEvents btnDelete As New Button With {.Text = "حذف"}
    Public dgInf As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Public dgProposal As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Public cmbProject As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 120}
    Public txtProblem As New TextBox With {.Width = 200}
    Public txtSoloution As New TextBox With {.Width = 200}
    Public txtProposal As New TextBox With {.Width = 200}
    Public WithEvents btnAddInf As New Button With {.Text = "ثبت مشکل"}
    Public WithEvents btnAddProposal As New Button With {.Text = "ثبت پیشنهاد"}

    Dim sConnect, sAccess As String
    Dim iUId, iId As Integer
    Dim msg As New DalteZa.clsConvertButton
    Const sForm As String = "frmDebug"

    Public Sub New(ByVal ConnectionString As String, ByVal iUserId As Integer, ByVal sENameType As String)
        sConnect = ConnectionString : iUId = iUserId : sAccess = sENameType
        Text = "فرم پشتیبانی"
        RightToLeft = RightToLeft.Yes
        Size = New Size(1000, 650)
        For Each c As String In {"iId", "تاریخ نصب", "پشتیبان", "مشتری", "تعداد کاربر", "دسترسی", "شبکه", "سیستم عامل", "نرم افزارهای نصب شده", "کاربری سیستم", "توضیحات"}
            dgDebug.Columns.Add(c, c)
        Next
        For Each c As String In {"ردیف", "پروژه", "مشکل", "راه حل"}
            dgInf.Columns.Add(c, c)
        Next
        For Each c As String In {"ردیف", "پروژه", "پیشنهاد"}
            dgProposal.Columns.Add(c, c)
        Next
        Dim pEdit As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Dim sLabels() As String = {"پشتیبان", "مشتری", "تاریخ نصب", "تعداد کاربر", "دسترسی", "", "سیستم عامل", "نرم افزارهای نصب شده", "کاربری سیستم", "توضیحات"}
        Dim cEdit() As Control = {cmbPerson, cmbCustomer, txtInstallDate, numUserNo, numAccess, chkNet, txtOS, txtInstallSoft, txtSysUsage, txtDes}
        For i As Integer = 0 To cEdit.Length - 1
            If sLabels(i) <> "" Then pEdit.Controls.Add(New Label With {.Text = sLabels(i), .AutoSize = True})
            pEdit.Controls.Add(cEdit(i))
        Next
        pEdit.Controls.AddRange({btnNew, btnSave, btnDelete})
        Dim pRows As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pRows.Controls.AddRange({New Label With {.Text = "پروژه", .AutoSize = True}, cmbProject, New Label With {.Text = "مشکل", .AutoSize = True}, txtProblem, New Label With {.Text = "راه حل", .AutoSize = True}, txtSoloution, btnAddInf, New Label With {.Text = "پیشنهاد", .AutoSize = True}, txtProposal, btnAddProposal})
        Dim t As New TableLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 200, .ColumnCount = 2}
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        t.Controls.Add(dgInf, 0, 0)
        t.Controls.Add(dgProposal, 1, 0)
        Controls.AddRange({dgDebug, pRows, pEdit, t})
        Dim g As New DalteZa.clsGenaral
        FillCombo(cmbPerson, g.GeneralQuery_asM(iUId, sConnect, "select iId M1, chName + ' ' + chPFName M2 from tblIMS_CompanyPerson where isnull(bDelete,0)=0 order by chName", 2))
        cmbCustomer.Items.AddRange(cmbPerson.Items.Cast(Of Object).ToArray())
        cmbCustomer.DisplayMember = "Value"
        FillCombo(cmbProject, g.GeneralQuery_asM(iUId, sConnect, "select iCd M1, chDes M2 from tblIMS_Project order by iCd", 2))
        Fill()
    End Sub

    Shared Sub FillCombo(ByVal cmb As ComboBox, ByVal s As String)
        If s = "Z1" Or s = "Error" Then Exit Sub
        For Each sRow As String In Split(s, "~")
            If sRow <> "" Then cmb.Items.Add(New KeyValuePair(Of Integer, String)(Val(sRow), Mid(sRow, InStr(sRow, "|") + 1)))
        Next
        cmb.DisplayMember = "Value"
    End Sub

    Shared Function Selected(ByVal cmb As ComboBox) As Integer
        If cmb.SelectedItem Is Nothing Then Return 0
        Return CType(cmb.SelectedItem, KeyValuePair(Of Integer, String)).Key
    End Function

    Shared Sub FillGrid(ByVal dg As DataGridView, ByVal s As String)
        dg.Rows.Clear()
        If s = "Z1" Or s = "Error" Then Exit Sub
        For Each sRow As String In Split(s, "~")
            If sRow <> "" Then dg.Rows.Add(Split(sRow, "|"))
        Next
    End Sub

    Sub Fill()
        RemoveHandler dgDebug.SelectionChanged, AddressOf dgDebug_SelectionChanged
        FillGrid(dgDebug, New DalteZa.clsDebug().Load(iUId, sConnect, 0))
        dgDebug.ClearSelection()
        AddHandler dgDebug.SelectionChanged, AddressOf dgDebug_SelectionChanged
    End Sub

    Sub Find(ByVal cmb As ComboBox, ByVal sName As String)
        cmb.SelectedIndex = -1
        For i As Integer = 0 To cmb.Items.Count - 1
            If Trim(cmb.Items(i).Value) = sName Then cmb.SelectedIndex = i
        Next
    End Sub

    Private Sub dgDebug_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If dgDebug.CurrentRow Is Nothing Then Exit Sub
        Dim r As DataGridViewCellCollection = dgDebug.CurrentRow.Cells
        iId = r(0).Value
        txtInstallDate.Text = r(1).Value : Find(cmbPerson, r(2).Value) : Find(cmbCustomer, r(3).Value)
        numUserNo.Value = Val(r(4).Value) : numAccess.Value = Val(r(5).Value) : chkNet.Checked = Val(r(6).Value) <> 0
        txtOS.Text = r(7).Value : txtInstallSoft.Text = r(8).Value : txtSysUsage.Text = r(9).Value : txtDes.Text = r(10).Value
        FillGrid(dgInf, New DalteZa.clsDebug().Load_Inf(iUId, sConnect, iId))
        FillGrid(dgProposal, New DalteZa.clsDebug().Load_Proposal(iUId, sConnect, iId))
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        iId = 0
        For Each c As Control In {txtInstallDate, txtOS, txtInstallSoft, txtSysUsage, txtDes}
            c.Text = ""
        Next
        cmbPerson.SelectedIndex = -1 : cmbCustomer.SelectedIndex = -1 : numUserNo.Value = 0 : numAccess.Value = 0 : chkNet.Checked = False
        dgInf.Rows.Clear() : dgProposal.Rows.Clear()
        dgDebug.ClearSelection()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 2) Then Exit Sub
        If Selected(cmbPerson) = 0 Or Selected(cmbCustomer) = 0 Then
            msg.ShowMessage(0, ".پشتیبان و مشتری را انتخاب کنید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        Dim iDate As Integer = Val(Replace(New DalteZa.clsSQL().SQLDateP(iUId, sConnect), "/", ""))
        Dim d As New DalteZa.clsDebug
        Dim r As Object
        If iId = 0 Then
            r = d.Save(iUId, sConnect, Selected(cmbPerson), Selected(cmbCustomer), txtInstallDate.Text, numUserNo.Value, numAccess.Value, txtOS.Text, IIf(chkNet.Checked, 1, 0), txtInstallSoft.Text, txtSysUsage.Text, txtDes.Text, iDate)
        Else
            r = d.Update(iUId, sConnect, iId, Selected(cmbPerson), Selected(cmbCustomer), txtInstallDate.Text, numUserNo.Value, numAccess.Value, txtOS.Text, IIf(chkNet.Checked, 1, 0), txtInstallSoft.Text, txtSysUsage.Text, txtDes.Text, iDate)
        End If
        If r.ToString = "Error" Or r.ToString = "0" Then
            msg.ShowMessage(0, ".ذخیره انجام نشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        iId = r
        Fill()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If iId = 0 Then Exit Sub
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 3) Then Exit Sub
        If msg.ShowMessage(0, "آیا این مورد حذف شود؟", "حذف", "بله", "خیر", " ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) <> DialogResult.Yes Then Exit Sub
        Call New DalteZa.clsDebug().Delete(iUId, sConnect, iId)
        btnNew_Click(Nothing, Nothing)
        Fill()
    End Sub

    Private Sub btnAddInf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddInf.Click, btnAddProposal.Click
        If iId = 0 OrElse Selected(cmbProject) = 0 Then Exit Sub
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 2) Then Exit Sub
        If sender Is btnAddInf Then
            If Trim(txtProblem.Text) = "" Then Exit Sub
            Call New DalteZa.clsDebug().Save_Inf(iUId, sConnect, iId, Selected(cmbProject), txtProblem.Text, txtSoloution.Text)
            FillGrid(dgInf, New DalteZa.clsDebug().Load_Inf(iUId, sConnect, iId))
        Else
            If Trim(txtProposal.Text) = "" Then Exit Sub
            Call New DalteZa.clsDebug().Save_Proposal(iUId, sConnect, iId, Selected(cmbProject), txtProposal.Text)
            FillGrid(dgProposal, New DalteZa.clsDebug().Load_Proposal(iUId, sConnect, iId))
        End If
    End Sub
End Class
