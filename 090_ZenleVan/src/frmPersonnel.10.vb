Imports DalteZa

' frmPersonnel's handlers that no piece held: search, staff groups, code forms, phone and change fields.
Partial Public Class frmPersonnel
    Private objFill As New clsIMS_Module

    Private Sub btnSearchCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCP.Click
        If chkComplate.Checked Then SearchComplate() Else SearchHalf()
    End Sub

    ''' <summary>The staff list of the chosen group, in the groups of btnShow's report.</summary>
    Private Sub cmbP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbP.SelectedIndexChanged
        Select Case cmbP.SelectedIndex
            Case 0, 1, 2, 3
                Fill_lvP(4, " and P.iEmploy=" & cmbP.SelectedIndex)
            Case 4
                Fill_lvP(2, "")
            Case 5
                Fill_lvP(3, "")
            Case 6
                Fill_lvP(1, "")
            Case 7
                Fill_lvP(0, "")
            Case 8
                Fill_lvP(4, " and P.iEmploy=4")
        End Select
    End Sub

    Private Sub btnCity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCity.Click
        If New clsPersonnelAccess().Access(iUserId, sConnect, sUserAccess, "City", "معرفي شهرها") = False Then Exit Sub
        Dim frm2 As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "City") : frm2.MdiParent = MdiParent : frm2.Show()
    End Sub

    Private Sub btnPJobTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPJobTitle.Click
        If New clsPersonnelAccess().Access(iUserId, sConnect, sUserAccess, "PJobTitle", "معرفي سمت ها") = False Then Exit Sub
        Dim frm2 As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "PJobTitle") : frm2.MdiParent = MdiParent : frm2.Show()
    End Sub

    ''' <summary>The person's employment file (its number in nEmployId).</summary>
    Private Sub btnEmploy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmploy.Click
        If New clsPersonnelAccess().Access(iUserId, sConnect, sUserAccess, "frmEmploy1", "فرم استخدام") = False Then Exit Sub
        Dim frm As New PelsaRio.frmEmploy(sConnect, iUserId, sUserAccess, nEmployId.Value) : frm.MdiParent = MdiParent : frm.Show()
    End Sub

    ''' <summary>Opens the next phone box.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For Each t As TextBox In New TextBox() {tTel2, tTel3, tTel4, tTel5, tTel6, tTel7, tTel8, tTel9, tTel10}
            If Not t.Enabled Then t.Enabled = True : t.Focus() : Exit For
        Next
    End Sub

    ''' <summary>A person field changed; a filled phone box opens the next one.</summary>
    Private Sub Person_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtPFName.TextChanged, txtAddress.TextChanged, txtNote.TextChanged, txtE_Mail.TextChanged, txtWeb_Page.TextChanged, txtFax.TextChanged, txtMobile.TextChanged, txtPostalCode.TextChanged, _
        tTel1.TextChanged, tTel2.TextChanged, tTel3.TextChanged, tTel4.TextChanged, tTel5.TextChanged, tTel6.TextChanged, tTel7.TextChanged, tTel8.TextChanged, tTel9.TextChanged, tTel10.TextChanged
        bChangePerson = True
        Dim tTel() As TextBox = {tTel1, tTel2, tTel3, tTel4, tTel5, tTel6, tTel7, tTel8, tTel9, tTel10}
        Dim i As Integer = Array.IndexOf(tTel, sender)
        If i >= 0 And i < 9 AndAlso sender.Text <> "" Then tTel(i + 1).Enabled = True
    End Sub

    Private Sub Personnel_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDadName.TextChanged, txtMeliCd.TextChanged, txtShNo.TextChanged, txtUserName.TextChanged, mskBirthDate.TextChanged, mskStartWDate.TextChanged, mskEndWDate.TextChanged, chkActive.CheckedChanged, nKartNo.ValueChanged
        bChangePersonnel = True
    End Sub

    Private Sub Number_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFax.KeyPress, txtMobile.KeyPress, txtPostalCode.KeyPress, _
        tTel1.KeyPress, tTel2.KeyPress, tTel3.KeyPress, tTel4.KeyPress, tTel5.KeyPress, tTel6.KeyPress, tTel7.KeyPress, tTel8.KeyPress, tTel9.KeyPress, tTel10.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>Mail, web and user names are typed in Latin letters.</summary>
    Private Sub Latin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtE_Mail.GotFocus, txtWeb_Page.GotFocus, txtUserName.GotFocus
        LoadKeyboardLayout("00000409", 1)
    End Sub

    Private Sub cmbCity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCity.SelectedIndexChanged
        bChangePerson = True
        cmbCityCd.SelectedIndex = cmbCity.SelectedIndex
    End Sub

    Private Sub cmbCityCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCityCd.SelectedIndexChanged
        cmbCity.SelectedIndex = cmbCityCd.SelectedIndex
    End Sub

    Private Sub cmbPJobTitleCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPJobTitleCd.SelectedIndexChanged
        cmbPJobTitle.SelectedIndex = cmbPJobTitleCd.SelectedIndex
    End Sub

    ''' <summary>Sets or clears one right (read, write or delete) on every form of dgAccess.</summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllRead.CheckedChanged, chkAllWrite.CheckedChanged, chkAllDel.CheckedChanged
        Dim sCol As String = IIf(sender Is chkAllRead, "colRead", IIf(sender Is chkAllWrite, "colWrite", "colDelete"))
        For Each r As DataGridViewRow In dgAccess.Rows
            r.Cells(sCol).Value = IIf(sender.Checked, 1, 0)
        Next
        If sender.Checked Then bChangePersonnel = True
    End Sub

    ''' <summary>Saves a description row of the person in dg2.Tag (tblIMS_PersonnelDes): new rows are inserted.</summary>
    Private Sub dg2_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg2.CellValueChanged
        Try
            If e.RowIndex = -1 Or e.ColumnIndex = 0 Then Exit Sub
            Dim Row As DataGridViewRow = dg2.Rows(e.RowIndex)
            Dim objPerson As New clsPersonnel
            Dim iDate As String = Replace(Row.Cells("coliDate2").Value & "", "/", "")
            If Val(Row.Cells("coliId2").Value & "") = 0 Then
                sResult = objPerson.Save_PersonnelDes(dg2.Tag, sConnect, Row.Cells("colchDay2").Value & "", iDate, Row.Cells("colchDes2").Value & "")
                If sResult <> "Error" Then Row.Cells("coliId2").Value = sResult
            Else
                sResult = objPerson.Update_PersonnelDes(dg2.Tag, sConnect, Row.Cells("coliId2").Value, Row.Cells("colchDay2").Value & "", iDate, Row.Cells("colchDes2").Value & "")
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "dg2_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub dg2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dg2.DataError, dgAccess.DataError
        If (e.Context = DataGridViewDataErrorContexts.Commit) Then
            sender.Rows(e.RowIndex).ErrorText = e.Exception.ToString
            e.Cancel = True
        End If
    End Sub
End Class
