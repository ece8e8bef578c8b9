' Manages one employee's monthly salary slip and its gratuity lines on this form. Save_Strap
' writes the slip under a fresh id from MaxNo and stores that id in lblPersonnelStrapId, and
' btnDeleteStrap_Click reads the same label to delete the slip. Print_Click previews a two-column
' copy of dgStrap. A right-click on dgTime fills the RecordsCMS item texts for the clicked cell,
' and tool0/tool1 pass that text to Permission. The shared sRes field carries each ExecuteQuery
' result code ("Z", "Z1" or "Error") for the Select Case that follows.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
#Region "Imports"
Imports System.Data.SqlClient
Imports DalteZa.clsGenaral
Imports DalteZa.clsConnect
Imports System.Math
#End Region

Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

#Region "dgTime_Events"

#Region "btnDeleteStrap_Click"
    Private Sub btnDeleteStrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteStrap.Click
        Try
            ' Val turns an empty or non-numeric label into 0, so a slip that was never saved or
            ' loaded is caught by the check below.
            Dim iId As Integer = Val(lblPersonnelStrapId.Text)
            If iId = 0 Then
                msg.ShowMessage(0, ". هنوز برای این فرد در این ماه فیش حقوقی ثبت نشده است", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            ' The delete goes ahead for any result other than Yes, which depends on how
            ' ShowMessage maps its two button captions to DialogResult values.
            If msg.ShowMessage(0, "آيا براي حذف این فیش حقوقی اطمينان داريد؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then Exit Sub
            Dim GTools As New DalteZa.clsGenaral
            ' Gratuity rows are removed before their parent slip. The slip itself is deleted only
            ' when this first query returns "Z". "Z1" and "Error" stop here, so the slip row
            ' stays.
            sRes = GTools.ExecuteQuery(iUserId, sConnect, "Delete tblIMS_PersonnelStrapGratuity where iPersonnelStrapId=" & iId)
            Select Case sRes
                Case "Z1"
                    msg.ShowMessage(0, ". فیش حقوقی یافت نشد", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z"
                    ' An inner "Z1" or any other code falls through to the refresh without a
                    ' message, just as a successful delete does.
                    sRes = GTools.ExecuteQuery(iUserId, sConnect, "Delete tblIMS_PersonnelStrap where iId=" & iId)
                    Select Case sRes
                        Case "Z1"
                        Case "Error"
                            msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        Case Else
                    End Select
            End Select

            ' Reloads the form so the label and grids stop showing the deleted slip.
            btnRefresh_Click(sender, e)

        Catch ex As Exception
            ' Failures are logged under the form title plus the handler name, and the user sees no
            ' message box.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnDeleteStrap_Click")
        End Try
    End Sub
#End Region

#Region "Print_Click"
    Private Sub Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' The preview runs on a throwaway grid that is never placed on a form. It holds only the
        ' rows of dgStrap whose col2 has text, and its columns are in the order col2 then col1.
        Dim st As New PrintPreviewDialog
        Dim P As New clsPrint


        Dim dg As New DataGridView
        dg.ColumnCount = 2
        dg.Columns(0).HeaderText = dgStrap.Columns(2).HeaderText
        dg.Columns(1).HeaderText = dgStrap.Columns(1).HeaderText
        For i As Integer = 0 To dgStrap.Rows.Count - 1
            ' Both the Nothing check and the empty-text check are needed. A blank trailing row
            ' would otherwise print, or ToString would throw on a null value.
            If dgStrap.Rows(i).Cells("col2").Value Is Nothing = False Then
                If dgStrap.Rows(i).Cells("col2").Value.ToString <> "" Then
                    Dim s As String() = {dgStrap.Rows(i).Cells("col2").Value, dgStrap.Rows(i).Cells("col1").Value}
                    dg.Rows.Add(s)
                End If
            End If
        Next

        P.DataGridView = dg
        ' The preview opens as an MDI child of this form's parent and is sized relative to this
        ' form: 200 pixels shorter and 400 pixels narrower.
        st.MdiParent = Me.MdiParent
        st.Document = P.PrintDocument
        st.Top = Me.Top
        st.Height = Me.Height - 200
        st.Width = Me.Width - 400

        st.Show()


    End Sub
#End Region

#Region "Save_Strap"
    Private Function Save_Strap() As Boolean
        Dim iMaxPersonnelStrapId As Integer = 0
        Try
            ' lblMsg is non-empty when some time record lacks an exit time, and the slip is then
            ' refused until the hours are corrected.
            If lblMsg.Text <> "" Then
                msg.ShowMessage(0, " " & lblMsg.Text & "  بدون تاریخ خروج می باشد لطفاً پس از اصلاح ساعت  نسبت به گرفتن پرینت اقدام نمایید ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Return False
            End If
            ' No employee code is selected, so the function quietly returns False with no message.
            If cmbUCd.SelectedIndex = -1 Then Return False
            Dim GTools As New DalteZa.clsGenaral
            Dim iId As Integer = Val(lblPersonnelStrapId.Text)
            ' Saving replaces the slip: everything is written again under a fresh id from MaxNo,
            ' and an existing slip and its gratuity rows are deleted once that has succeeded.

            iMaxPersonnelStrapId = GTools.MaxNo(iUserId, sConnect, "iId", "tblIMS_PersonnelStrap")
            ' A 0 from MaxNo means no id could be allocated, and the function returns before
            ' anything has been written.
            If iMaxPersonnelStrapId = 0 Then Return False

            Dim i, iEidi As Integer, iHourPrice As Single

            ' Only the first row of dgSalary is read. coliFix chooses between two pay modes for
            ' the two values below.
            Dim iFix As Integer = Val(dgSalary.Rows(0).Cells("coliFix").Value)
            Dim iHour As Integer = IIf(iFix = 0, dgSalary.Rows(0).Cells("coliHour").Value, dgSalary.Rows(0).Cells("coliIncreaseHour").Value)
            ' When coliFix is 0, iHour is coliHour and iHourPrice is the hour total rounded to one
            ' decimal (7 h 30 min gives 7.5). Otherwise iHour is coliIncreaseHour and iHourPrice
            ' is the CodeBox value.
            iHourPrice = IIf(iFix = 0, Round(Val(HoursBox.Text) + Val(MinutesBox.Text) / 60, 1), Val(CodeBox.Text))
            If chkEidi.Checked Then
                iEidi = Val(lblEidi.Text)
            Else
                iEidi = 0
            End If
            ' The values fill the column list by position. Column iHourPrice gets iHour, iHourSum
            ' gets iHourPrice, and iBaseSalary gets their product (for example 50000 × 7.5 =
            ' 375000). iSalary takes lblEidi.Tag, while iEidi is 0 unless chkEidi is ticked. Text
            ' fields double each single quote so the quote stays inside the SQL literal.
            sRes = "insert into tblIMS_PersonnelStrap(iId,iUserId,iMonth,iDate,iWorkDateNo,iHourPrice,iHourSum,iBaseSalary,iPersonnelSalaryId,iSalary,chStart,chEnd,iYear,iLateOkNo,iLateNo,iEndOkNo,iEndNo,iDailyWorkOkNo,iDailyWorkNo,iKartOkNo,iKartNo,iParticularDayNo,iIncreaseHour,iEidi,chDes) values (" & _
                        iMaxPersonnelStrapId & "," & _
                                Val(cmbUCd.SelectedItem) & "," & _
                                (cmbMonth.SelectedIndex + 1) & "," & _
                                iFarsiDate & "," & _
                                Val(txtWorkNo.Text) & "," & _
                                iHour & "," & _
                                iHourPrice & "," & _
                                iHour * iHourPrice & "," & _
                                Val(dgSalary.Rows(0).Cells("SalaryCd").Value) & "," & _
                                Val(lblEidi.Tag) & "," & _
                                "'" & Replace(txtLate.Text, "'", "''") & "'," & _
                                "'" & Replace(txtEnd.Text, "'", "''") & "'," & _
                                Val(cmbYear.SelectedItem) & "," & _
                                Val(txtLateOkNo.Text) & "," & _
                                Val(txtLateNo.Text) & "," & _
                                Val(txtEndOkNo.Text) & "," & _
                                Val(txtEndNo.Text) & "," & _
                                Val(txtDailyWorkOkNo.Text) & "," & _
                                Val(txtDailyWorkNo.Text) & "," & _
                                Val(txtKartOkNo.Text) & "," & _
                                Val(txtKartNo.Text) & "," & _
                                Val(txtParticularDayNo.Text) & "," & _
                                Val(CodeBox.Text) & "," & _
                                iEidi & "," & _
                                "'" & Replace(txtMSG.Text, "'", "''") & "'" & _
                                ")"

            sRes = GTools.ExecuteQuery(iUserId, sConnect, sRes)
            ' On "Error" nothing has been written under the new id, so returning is enough.
            If sRes = "Error" Then Return False

            For i = 0 To dgGratuity.Rows.Count - 1
                ' A gratuity row is stored only when both its add/deduct cell and its description
                ' have text. iRow keeps the grid position (i + 1), so skipped rows leave gaps in
                ' the numbering.
                If dgGratuity.Rows(i).Cells("colAdd").Value <> "" And Trim(dgGratuity.Rows(i).Cells("colDes").Value) <> "" Then
                    ' bAdd is 0 when colAdd holds "کسر" and 1 for any other value.
                    sRes = "insert into tblIMS_PersonnelStrapGratuity (iPersonnelStrapId,iRow,bAdd,chDes,iPrice,iGratuityCd,iNo)" & _
                                " values (" & iMaxPersonnelStrapId & "," & _
                                    i + 1 & "," & _
                                    IIf(dgGratuity.Rows(i).Cells("colAdd").Value = "کسر", 0, 1) & "," & _
                                    "'" & Replace(CStr(dgGratuity.Rows(i).Cells("colDes").Value), "'", "''") & "'," & _
                                    Val(dgGratuity.Rows(i).Cells("colPrice").Value) & "," & _
                                    Val(dgGratuity.Rows(i).Cells("iGratuityCd").Value) & "," & _
                                    Val(dgGratuity.Rows(i).Cells("iNo").Value) & ")"

                    sRes = GTools.ExecuteQuery(iUserId, sConnect, sRes)
                    If sRes = "Error" Then
                        ' A failed line insert removes everything written so far under the new id,
                        ' both gratuity rows and header. The old slip is untouched because it has
                        ' not been deleted yet.
                        GTools.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_PersonnelStrapGratuity where iPersonnelStrapId=" & iMaxPersonnelStrapId)
                        GTools.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_PersonnelStrap where iId=" & iMaxPersonnelStrapId)
                        Return False
                    End If
                End If
            Next

            ' The label switches to the new id before the old slip is deleted. The Catch block
            ' compares against the label, so after this point an exception no longer removes the
            ' new slip.
            lblPersonnelStrapId.Text = iMaxPersonnelStrapId
            If iId <> 0 Then
                ' The old slip is deleted only after the new one is complete. The result codes of
                ' both deletes are not checked.
                sRes = GTools.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_PersonnelStrapGratuity where iPersonnelStrapId=" & iId)
                sRes = GTools.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_PersonnelStrap where iId=" & iId)
            End If

            Return True
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Strap")
            ' Cleanup runs only when a new id was allocated but the label still does not hold it,
            ' meaning the new slip may be partly written. The function then ends without a Return
            ' and yields False.
            If iMaxPersonnelStrapId <> 0 And Val(lblPersonnelStrapId.Text) <> iMaxPersonnelStrapId Then
                Dim GClean As New DalteZa.clsGenaral
                GClean.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_PersonnelStrapGratuity where iPersonnelStrapId=" & iMaxPersonnelStrapId)
                GClean.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_PersonnelStrap where iId=" & iMaxPersonnelStrapId)
            End If
        End Try
    End Function
#End Region

#Region "chk1_CheckedChanged"
    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryCheckBox.CheckedChanged
        ' Shows or hides the chInOld and chOutOld columns to match the checkbox.
        If PrimaryCheckBox.Checked Then
            dgTime.Columns("chInOld").Visible = True
            dgTime.Columns("chOutOld").Visible = True
        Else
            dgTime.Columns("chInOld").Visible = False
            dgTime.Columns("chOutOld").Visible = False
        End If

    End Sub
#End Region

#Region "dgTime_CellMouseClick"
    Private Sub dgTime_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgTime.CellMouseClick
        Try
            ' With no unit selected, or a click on the header row (RowIndex -1), the menu is
            ' closed and nothing is prepared.
            If cmbU.SelectedIndex = -1 Or e.RowIndex < 0 Then
                RecordsCMS.Close()
                Exit Sub
            End If
            Dim s As String = ""
            Dim s1 As String = ""

            ' If the user clicked with the mouse's right button
            If e.Button = MouseButtons.Right Then
                ' Set e.RowIndex as the Tag
                RecordsCMS.Tag = e.RowIndex

                ' The clicked row and column are kept in the menu's Tag and in the first item's
                ' Tag, for code that runs after an item is chosen.
                RecordsCMS.Items(0).Tag = e.ColumnIndex

                ' The second item starts hidden. Only the chIn and chOut branches show it, and
                ' only when they need two entries.
                RecordsCMS.Items(1).Visible = False
                Dim i As Integer = 0
                RecordsCMS.Items(0).ForeColor = Color.Black
                With dgTime.Rows(e.RowIndex)
                    Select Case dgTime.Columns(e.ColumnIndex).Name
                        Case "chDes"
                            ' Rows flagged as a particular day get no menu entry in this column.
                            ' The chDes branch is the same as the chDailyWork branch.
                            If .Cells("bParticularDay").Value Then Exit Select

                            ' The entry offers the opposite of the cell's current state. A
                            ' daily-work-coloured cell offers the "ok" label and an ok-coloured
                            ' cell offers the plain one. Any other colour leaves s empty and
                            ' closes the menu.
                            If .Cells("chDailyWork").Value = "" And .Cells("chWDay").Value <> "" Then
                                If .Cells("chDailyWork").Style.BackColor = lblDailyWork.BackColor Then
                                    s = lblDailyWorkOk.Text
                                    RecordsCMS.Items(0).BackColor = lblDailyWorkOk.BackColor
                                ElseIf .Cells("chDailyWork").Style.BackColor = lblDailyWorkOk.BackColor Then
                                    s = lblDailyWork.Text
                                    RecordsCMS.Items(0).BackColor = lblDailyWork.BackColor
                                End If
                                If s = "" Then
                                    RecordsCMS.Close()
                                Else
                                    RecordsCMS.Items(0).Text = s
                                End If
                            End If

                        Case "chDailyWork"
                            If .Cells("bParticularDay").Value Then Exit Select

                            If .Cells("chDailyWork").Value = "" And .Cells("chWDay").Value <> "" Then
                                If .Cells("chDailyWork").Style.BackColor = lblDailyWork.BackColor Then
                                    s = lblDailyWorkOk.Text
                                    RecordsCMS.Items(0).BackColor = lblDailyWorkOk.BackColor
                                ElseIf .Cells("chDailyWork").Style.BackColor = lblDailyWorkOk.BackColor Then
                                    s = lblDailyWork.Text
                                    RecordsCMS.Items(0).BackColor = lblDailyWork.BackColor
                                End If
                                If s = "" Then
                                    RecordsCMS.Close()
                                Else
                                    RecordsCMS.Items(0).Text = s
                                End If
                            End If

                        Case "chIn"
                            If .Cells("bParticularDay").Value Then Exit Select


                            If .Cells("chIn").Value <> "" Then
                                ' The stored in-time is compared with the late-limit text. For
                                ' example, "08:20" against "08:15" counts as late. The entry then
                                ' offers to switch the row's bLateOk flag the other way.
                                If .Cells("chIn").Value > txtLate.Text And .Cells("chDate").Value <> "" Then
                                    If dgTime.Rows(e.RowIndex).Cells("bLateOk").Value = True Then
                                        s = lblLate.Text
                                        RecordsCMS.Items(0).BackColor = lblLate.BackColor
                                        RecordsCMS.Items(0).Visible = True
                                    Else
                                        s = lblLateOk.Text
                                        RecordsCMS.Items(0).BackColor = lblLateOk.BackColor
                                        RecordsCMS.Items(0).Visible = True
                                    End If
                                    RecordsCMS.Items(0).Text = s
                                    ' i counts the entries already used. The card entry below goes
                                    ' to Items(0) when there is no late entry, and to Items(1)
                                    ' after one.
                                    i += 1

                                End If
                                ' The card toggle is offered only when chInOld is empty. The
                                ' cell's fore colour decides whether the kart or the kart-ok
                                ' caption is offered.
                                If .Cells("chInOld").Value = "" Then
                                    If .Cells(e.ColumnIndex).Style.ForeColor = lblKartOk.ForeColor Then
                                        s1 = lblKart.Text
                                        RecordsCMS.Items(i).ForeColor = lblKart.ForeColor
                                    Else
                                        s1 = lblKartOk.Text
                                        RecordsCMS.Items(i).ForeColor = lblKartOk.ForeColor
                                    End If
                                    RecordsCMS.Items(i).Text = s1
                                    If i = 1 Then RecordsCMS.Items(1).Visible = True
                                End If
                            End If
                        Case "chOut"
                            If .Cells("bParticularDay").Value Then Exit Select

                            If .Cells("chOut").Value <> "" Then
                                ' An out-time equal to or after the end-limit text counts here.
                                ' This branch does not require chDate, and it does not set
                                ' Items(0).Visible.
                                If .Cells("chOut").Value >= txtEnd.Text Then
                                    If dgTime.Rows(e.RowIndex).Cells("bEndOk").Value = True Then
                                        s = lblEnd.Text
                                        RecordsCMS.Items(0).BackColor = lblEnd.BackColor
                                    Else
                                        s = lblEndOk.Text
                                        RecordsCMS.Items(0).BackColor = lblEndOk.BackColor
                                    End If
                                    RecordsCMS.Items(0).Text = s
                                    i += 1
                                End If
                                If .Cells("chOutOld").Value = "" Then
                                    If .Cells(e.ColumnIndex).Style.ForeColor = lblKartOk.ForeColor Then
                                        s1 = lblKart.Text
                                        RecordsCMS.Items(i).ForeColor = lblKart.ForeColor
                                    Else
                                        s1 = lblKartOk.Text
                                        RecordsCMS.Items(i).ForeColor = lblKartOk.ForeColor
                                    End If
                                    RecordsCMS.Items(i).Text = s1
                                    If i = 1 Then RecordsCMS.Items(1).Visible = True
                                End If
                            End If
                        Case "chDef"
                            If .Cells("chDate").Value <> "" Then
                                ' A cell coloured as a particular day offers "غیر ویژه" with
                                ' btnIn's background colour. Any other colour offers the
                                ' particular-day label.
                                If .Cells("chDef").Style.BackColor = lblParticularDay.BackColor Then
                                    s = "غیر ویژه"
                                    RecordsCMS.Items(0).BackColor = btnIn.BackColor
                                Else
                                    s = lblParticularDay.Text
                                    RecordsCMS.Items(0).BackColor = lblParticularDay.BackColor
                                End If
                                RecordsCMS.Items(0).Text = s
                            End If
                    End Select
                End With
                ' If no branch produced a caption, the menu is closed so it never shows stale text
                ' from an earlier click.
                If s = "" And s1 = "" Then
                    RecordsCMS.Close()
                End If
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgTime_CellMouseClick")
        End Try
    End Sub
#End Region

#End Region

#Region "CMS"

#Region "tool0_Click"
    Private Sub tool0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool0.Click
        Try
            ' The caption prepared by dgTime_CellMouseClick is the argument, so the caption alone
            ' tells Permission which action was chosen.
            Permission(tool0.Text)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\toolOk_Click")
        End Try

    End Sub
#End Region

#Region "tool1_Click"
    Private Sub tool1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool1.Click

        ' Same as tool0_Click but for the second item. There is no Try here, so an exception from
        ' Permission is not logged by this handler.
        Permission(tool1.Text)

    End Sub
#End Region

#End Region

End Class
