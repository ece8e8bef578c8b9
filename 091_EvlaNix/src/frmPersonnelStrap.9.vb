' Part of a personnel pay-slip form. Context-menu handlers flip approval flags on rows of dgTime
' and move one unit between paired count boxes; edits to some of those boxes rerun Gratuity and
' Strap while no saved slip is loaded. Manual gratuity rows in dgGratuityManual are written
' straight to tblIMS_PersonnelStrapGratuityManual with built SQL, and each ExecuteQuery result is
' read through the shared sRes string ("Error", "Z", "Z3"). Other handlers reshape the slip grid
' for the Eidi option, save the slip, and open related forms as MDI children of this form's
' parent.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DalteZa.clsConvertDateTime
Imports DalteZa.clsConvertNumberEnglish
Imports FarsiLibrary.Utils
Imports DalteZa.clsVariableGeneral
Imports System.Math

Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form


#Region "Permission"
    ''' <summary>
    ''' chName is matched against the current label texts, and the first matching Case wins. The row
    ''' index comes from RecordsCMS.Tag and the column index from the Tag of its first item, so both
    ''' Tags must be set before the menu item is clicked. Each branch sets one flag cell and moves
    ''' one unit between an approved count and its unapproved twin. For example, approving a late
    ''' entry when the boxes read 3 late and 1 approved gives 2 and 2.
    ''' </summary>
    Private Sub Permission(ByVal chName As String)
        Dim iIndexDgRow, iIndexColumn As Integer
        iIndexDgRow = RecordsCMS.Tag
        iIndexColumn = RecordsCMS.Items(0).Tag
        With dgTime.Rows(iIndexDgRow)
            Select Case chName
                Case lblLate.Text
                    .Cells("bLateOk").Value = False
                    txtLateOkNo.Text = Val(txtLateOkNo.Text) - 1
                    txtLateNo.Text = Val(txtLateNo.Text) + 1
                Case lblLateOk.Text
                    .Cells("bLateOk").Value = True
                    txtLateOkNo.Text = Val(txtLateOkNo.Text) + 1
                    txtLateNo.Text = Val(txtLateNo.Text) - 1
                Case lblKart.Text
                    ' Card approval applies only to the chIn or chOut column. Any other column
                    ' returns before the counters change, so the counts stay as they were.
                    Select Case dgTime.Columns(iIndexColumn).Name
                        Case "chIn"
                            .Cells("bInKartOk").Value = False
                        Case "chOut"
                            .Cells("bOutKartOk").Value = False
                        Case Else
                            Return
                    End Select
                    txtKartOkNo.Text = Val(txtKartOkNo.Text) - 1
                    txtKartNo.Text = Val(txtKartNo.Text) + 1
                Case lblKartOk.Text
                    Select Case dgTime.Columns(iIndexColumn).Name
                        Case "chIn"
                            .Cells("bInKartOk").Value = True
                        Case "chOut"
                            .Cells("bOutKartOk").Value = True
                        Case Else
                            Return
                    End Select
                    txtKartOkNo.Text = Val(txtKartOkNo.Text) + 1
                    txtKartNo.Text = Val(txtKartNo.Text) - 1
                Case lblEnd.Text
                    .Cells("bEndOk").Value = False
                    txtEndOkNo.Text = Val(txtEndOkNo.Text) - 1
                    txtEndNo.Text = Val(txtEndNo.Text) + 1
                Case lblEndOk.Text
                    .Cells("bEndOk").Value = True
                    txtEndOkNo.Text = Val(txtEndOkNo.Text) + 1
                    txtEndNo.Text = Val(txtEndNo.Text) - 1
                ' The particular-day flag has a single counter, which goes down here and up in the
                ' next Case. No paired box is adjusted.
                Case "غیر ویژه"
                    .Cells("bParticularDay").Value = False
                    txtParticularDayNo.Text = Val(txtParticularDayNo.Text) - 1
                Case lblParticularDay.Text
                    .Cells("bParticularDay").Value = True
                    txtParticularDayNo.Text = Val(txtParticularDayNo.Text) + 1
                Case lblDailyWorkOk.Text
                    .Cells("bDailyWorkOk").Value = True
                    txtDailyWorkOkNo.Text = Val(txtDailyWorkOkNo.Text) + 1
                    txtDailyWorkNo.Text = Val(txtDailyWorkNo.Text) - 1
                Case lblDailyWork.Text
                    .Cells("bDailyWorkOk").Value = False
                    txtDailyWorkOkNo.Text = Val(txtDailyWorkOkNo.Text) - 1
                    txtDailyWorkNo.Text = Val(txtDailyWorkNo.Text) + 1
            End Select
        End With
    End Sub
#End Region


    Private Sub btnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIn.Click
        Try
            ' ShowHelp only adds a Help button to the color dialog. The chosen color is kept on
            ' btnIn and copied as the default back color of the chIn column.
            Dim RowColor As New ColorDialog
            With RowColor
                .ShowHelp = True
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    btnIn.BackColor = .Color
                    dgTime.Columns("chIn").DefaultCellStyle.BackColor = btnIn.BackColor
                End If
            End With
        Catch ex As Exception
            ' Failures are logged through bug.Save with the method path and sender, and are not
            ' shown to the user.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnIn_Click", "Sender:" & sender.ToString(), "", 7)
        End Try
    End Sub


    Private Sub dgGratuityManual_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgGratuityManual.CellValueChanged
        Try
            ' RowIndex is -1 for the header row, which has no data row to save.
            If e.RowIndex = -1 Then Exit Sub

            ' An enabled btnDeleteStrap means a slip has already been issued. The edit is refused
            ' with a warning, and the refresh reloads the grid, discarding the typed value.
            If btnDeleteStrap.Enabled Then
                msg.ShowMessage(0, ".در صورتی که می خواهید فیش را تغییر دهید فیش صادر شده قبلی را حذف نمایید", "اخطار", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btnRefresh_Click(sender, e)
            Else

                Dim rgm As DataGridViewRow = dgGratuityManual.Rows(e.RowIndex)
                Dim clsInDB As New DalteZa.clsGenaral

                Select Case e.ColumnIndex
                    ' Columns 0 and 2 save nothing. Only columns 1, 3 and 4 are persisted.
                    Case 0, 2

                    Case 1, 3, 4
                        ' A zero colId2 marks a row that has no database record yet. A row with a
                        ' blank description and a zero price is not inserted.
                        If Val(rgm.Cells("colId2").Value) = 0 Then
                            If Trim(rgm.Cells("colDes2").Value) = "" And Val(rgm.Cells("colPrice2").Value) = 0 Then Exit Sub
                            Dim cls As New DalteZa.clsGenaral
                            ' The new key comes from MaxNo on iId. A result of 0 is treated as a
                            ' failure, and no insert is run.
                            Dim iId As Integer = cls.MaxNo(iUserId, sConnect, "iId", "tblIMS_PersonnelStrapGratuityManual")
                            If iId = 0 Then
                                sRes = "Error"
                            Else
                                ' Apostrophes in the description are doubled before being placed
                                ' in the literal. The month stored is SelectedIndex + 1, so index
                                ' 0 is stored as 1. bAdd is 1 only when colAdd2 holds the literal
                                ' "اضافه".
                                sRes = clsInDB.ExecuteQuery(iUserId, sConnect, _
                                    ("insert into tblIMS_PersonnelStrapGratuityManual (iId,iPId,iYear,iMonth,bAdd,chDes,iPrice,bAccHidden) " & _
                                    "values(" & iId & "," & cmbUCd.SelectedItem & "," & cmbYear.SelectedItem & "," & (cmbMonth.SelectedIndex + 1) & "," & _
                                    IIf(rgm.Cells("colAdd2").Value = "اضافه", 1, 0) & ",'" & Replace(rgm.Cells("colDes2").Value & "", "'", "''") & "'," & _
                                    Val(rgm.Cells("colPrice2").Value) & "," & IIf(CBool(rgm.Cells("colAccHidden").Value), 1, 0) & ")"))
                            End If
                            Select Case sRes
                                Case "Error"
                                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                Case "Z"
                                    ' After a successful insert with a nonzero price, the grid is
                                    ' reloaded. With a zero price the row stays on screen, and the
                                    ' new iId is written into colId2 so that later edits take the
                                    ' update path.
                                    If Val(rgm.Cells("colPrice2").Value) <> 0 Then
                                        btnRefresh_Click(sender, e)
                                        Exit Sub
                                    End If
                                    rgm.Cells("colId2").Value = iId
                            End Select
                        Else
                            ' Existing rows are updated by iId with the same quoting and flag
                            ' mapping as the insert. Success reloads the grid.
                            sRes = clsInDB.ExecuteQuery(iUserId, sConnect, _
                                ("update tblIMS_PersonnelStrapGratuityManual set chDes='" & Replace(rgm.Cells("colDes2").Value & "", "'", "''") & "',iPrice=" & Val(rgm.Cells("colPrice2").Value) & _
                                ",bAdd=" & IIf(rgm.Cells("colAdd2").Value = "اضافه", 1, 0) & ",bAccHidden=" & IIf(CBool(rgm.Cells("colAccHidden").Value), 1, 0) & " where iId=" & Val(rgm.Cells("colId2").Value)))
                            Select Case sRes
                                Case "Error"
                                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                Case "Z"
                                    btnRefresh_Click(sender, e)
                            End Select
                        End If
                End Select
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgGratuityManual_CellValueChanged", "Sender:" & sender.ToString(), "", 7)
        End Try
    End Sub

    Private Sub dgGratuityManual_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgGratuityManual.DataError
        ' Only commit-time conversion errors are handled here. The exception text goes to the
        ' row's error indicator, and cancelling keeps the bad value from being committed.
        If e.Context = DataGridViewDataErrorContexts.Commit Then
            dgGratuityManual.Rows(e.RowIndex).ErrorText = e.Exception.ToString()
            e.Cancel = True
        End If
    End Sub

    Private Sub dgGratuityManual_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgGratuityManual.KeyDown
        Try
            Select Case e.KeyCode
                ' Delete needs level 3 access to this form, checked through AccessType. Without
                ' it, Handled suppresses the key, so nothing is removed.
                Case Keys.Delete : Dim cls As New DalteZa.clsPersonnelAccess
                    If Not cls.AccessType(sUserAccess, Me.Name, 3) Then
                        e.Handled = True
                    Else
                        Delete()
                    End If
            End Select
        Catch ex As Exception

            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgGratuityManual_KeyDown", "Sender:" & sender.ToString() & " e:" & e.ToString(), "", 7)
        End Try
    End Sub

    Private Sub Delete()
        Try
            ' Only the first selected row is acted on, and nothing happens when no row is
            ' selected.
            If dgGratuityManual.SelectedRows.Count = 0 Then Exit Sub
            Dim i As Integer = dgGratuityManual.SelectedRows(0).Index
            If msg.ShowMessage(0, "آيا براي حذف    ' " & dgGratuityManual.Rows(i).Cells("colDes2").Value & " ' " & "   اطمينان داريد ؟  ", _
                               "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            Dim cls As New DalteZa.clsGenaral
            ' The row is deleted by its colId2 key. A "Z3" result means the record is in use and
            ' cannot be removed, and "Z" reloads the grid.
            sRes = cls.ExecuteQuery(iUserId, sConnect, "delete from tblIMS_PersonnelStrapGratuityManual where iId=" & Val(dgGratuityManual.Rows(i).Cells("colId2").Value))
            Select Case sRes
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "Z3"
                    msg.ShowMessage(0, ".بدليل استفاده  قابل حذف نمي باشد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "Z"
                    btnRefresh_Click(Me, Nothing)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Delete", "", "", 7)
        End Try
    End Sub

    Private Sub btnRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRep.Click
        Dim cls As New DalteZa.clsLogin
        ' The report opening is logged through clsLogin before the form is created.
        cls.Save(iUserId, sConnect, My.User.Name, "repPersonnelStrap", "Load", "گزارش فیش حقوقی پرسنل")
        Dim rep As New DorleLor.repPersonnelStrap(sConnect, iUserId, sUserAccess)
        ' A report form that is already disposed after construction is closed instead of shown.
        ' Otherwise it opens as a sibling MDI child.
        If rep.IsDisposed Then
            rep.Close()
        Else
            rep.MdiParent = Me.MdiParent
            rep.Show()
        End If
    End Sub

    Private Sub chkEidi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEidi.CheckedChanged
        Try
            ' The slip grid is reshaped only while btnPrintSave is enabled, that is, before the
            ' slip is saved.
            If btnPrintSave.Enabled = False Then Exit Sub
            If chkEidi.Checked Then
                ' lblEidi.Tag holds the salary, and lblEidi.Text holds the Eidi amount. For
                ' example, a Tag of 5000000 and a Text of 2000000 give a combined total of
                ' 7000000.
                Dim EidiVev As Integer = lblEidi.Tag + Val(lblEidi.Text)
                ' The checked layout replaces the last two rows (the received amount and the
                ' description) with four rows: salary, Eidi, combined total and description. The
                ' unchecked branch removes four rows and restores the two, so the row counts in
                ' both branches must match these layouts.
                dgStrap.Rows.Remove(dgStrap.Rows(dgStrap.Rows.Count - 1))
                dgStrap.Rows.Remove(dgStrap.Rows(dgStrap.Rows.Count - 1))
                dgStrap.Rows.Add("", "حقوق تومان", lblEidi.Tag)
                dgStrap.Rows.Add("", "مبلغ عیدی تومان", Val(lblEidi.Text))
                dgStrap.Rows.Add("", "دریافتی عیدی و حقوق", EidiVev)
                dgStrap.Rows.Add("", "توضیحات", txtMSG.Text)
            Else
                dgStrap.Rows.Remove(dgStrap.Rows(dgStrap.Rows.Count - 1))
                dgStrap.Rows.Remove(dgStrap.Rows(dgStrap.Rows.Count - 1))
                dgStrap.Rows.Remove(dgStrap.Rows(dgStrap.Rows.Count - 1))
                dgStrap.Rows.Remove(dgStrap.Rows(dgStrap.Rows.Count - 1))
                dgStrap.Rows.Add("", "دریافتی تومان", lblEidi.Tag)
                dgStrap.Rows.Add("", "توضیحات", txtMSG.Text)
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\chkEidi_CheckedChanged", "", "", 7)
        End Try
    End Sub

    Private Sub btnFactor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFactor.Click
        Try
            ' The period argument concatenates the year text with the unpadded month number. Month
            ' index 2 appends "3", and month index 10 appends "11", before the result goes through
            ' CInt.
            Dim factor As New TeltaRo.frmStrapFacture(sConnect, iUserId, sUserAccess, CInt(cmbUCd.SelectedItem), CInt(cmbYear.SelectedItem & (cmbMonth.SelectedIndex + 1)))
            If factor.IsDisposed Then
                factor.Close()
            Else
                factor.MdiParent = Me.MdiParent
                factor.Text = " فاکتورهای ماه " & cmbMonth.SelectedItem & " مربوط به " & cmbU.SelectedItem
                factor.Show()
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnFactor_Click", "", "", 7)
        End Try
    End Sub

    Private Sub cmbYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedIndexChanged
        ' The year change reloads data only when a person is selected, by reusing the
        ' person-change handler.
        If cmbUCd.SelectedItem Is Nothing Then Exit Sub
        cmbU_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub btnPrintSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSave.Click
        ' Save_Strap reports success as True. Disabling btnPrintSave afterwards also stops chkEidi
        ' from changing the saved layout.
        If Save_Strap() Then
            msg.ShowMessage(0, ".عمل ثبت با موفقیت انجام شد", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnPrintSave.Enabled = False
        Else
            msg.ShowMessage(0, ".عمل ثبت با موفقیت به پایان نرسید لطفاً به مسئول مربوطه اطلاع دهید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub cmbPSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPSelect.SelectedIndexChanged
        ' The list of persons is refilled according to the selection index of cmbPSelect.
        Fill_U(cmbPSelect.SelectedIndex)
    End Sub

    ''' <summary>
    ''' This is the same daily-work toggle as in Permission, but the row and column come from the
    ''' CMSWork Tags, and the menu item's own text chooses the direction.
    ''' </summary>
    Private Sub toolWork0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolWork0.Click
        Dim iIndexDgRow, iIndexColumn As Integer
        iIndexDgRow = CMSWork.Tag
        iIndexColumn = CMSWork.Items(0).Tag
        With dgTime.Rows(iIndexDgRow)
            Select Case toolWork0.Text
                Case lblDailyWorkOk.Text
                    .Cells("bDailyWorkOk").Value = True
                    txtDailyWorkOkNo.Text = Val(txtDailyWorkOkNo.Text) + 1
                    txtDailyWorkNo.Text = Val(txtDailyWorkNo.Text) - 1
                Case lblDailyWork.Text
                    .Cells("bDailyWorkOk").Value = False
                    txtDailyWorkOkNo.Text = Val(txtDailyWorkOkNo.Text) - 1
                    txtDailyWorkNo.Text = Val(txtDailyWorkNo.Text) + 1
            End Select
        End With
    End Sub

    Private Sub txtLateNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HoursBox.TextChanged, txtLateNo.TextChanged, txtDailyWorkNo.TextChanged, txtKartNo.TextChanged, txtParticularDayNo.TextChanged
        ' Recalculation is skipped before the slip grid has rows, and whenever lblPersonnelStrapId
        ' holds the id of a saved slip. Otherwise Gratuity runs first and then Strap. Among the
        ' count boxes, only those in the Handles list trigger this recalculation.
        If dgStrap.Rows.Count = 0 Then Exit Sub
        If lblPersonnelStrapId.Text = "" Then
            Gratuity()
            Strap()
        End If
    End Sub

End Class
