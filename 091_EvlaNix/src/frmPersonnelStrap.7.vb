' Handles the time sheet and pay slip for the personnel form. It edits and deletes attendance rows
' in dgTime and recounts late days, working days and daily-work entries. It caps check-out times
' at the end time and builds the slip lines in dgStrap from the salary, hours and gratuity grids.
' Times are "HH:MM" text, turned into minutes for arithmetic but compared as text when cells are
' coloured. Deleting a row and the recount pass both finish by calling Sum. Deletion needs
' clsPersonnelAccess level 3 and new rows need level 2.
Imports System.Windows.Forms
Imports DalteZa.clsPersonnelTime
Imports DalteZa.clsPersonnelTimeShift
Imports System.Math
Imports DorleLor.Rep3PersonnelStrap

Partial Public Class frmPersonnelStrap
   Inherits Form

   ''' <summary>
   ''' Returns the worked time between check-in chI and check-out chO as zero-padded "HH:MM" text.
   ''' On a special day it returns whatever txtParticular holds instead.
   ''' </summary>
   Private Function CalculateDuration(ByVal chI As String, ByVal chO As String, ByVal bParticularDay As Boolean) As Object
      Try
         ' A row with no check-out yet gets an empty duration rather than a time.
         If chO = "" Then Return ""

         ' Both times must contain a colon; without one, s(1) or ss(1) throws, the catch logs it
         ' and "" is returned.
         Dim s() = Split(chI, ":")
         Dim ss() = Split(chO, ":")

         Dim chIn As Integer = Val(s(0))
         Dim chOut As Integer = Val(ss(0))

         Dim chIn2 As Integer = Val(s(1))
         Dim chOut2 As Integer = Val(ss(1))

         Dim ch_Def As String

         If bParticularDay Then
            ch_Def = txtParticular.Text
         Else
            ' Both times are turned into minutes from midnight. For example, "08:15" to "17:40"
            ' gives 1060 - 495 = 565, which splits into q = 9 and r = 25, giving "09:25".
            Dim m As Integer = (chOut * 60 + chOut2) - (chIn * 60 + chIn2)
            Dim q As Integer = m \ 60
            m = m Mod 60
            Dim r As Integer = m

            ch_Def = IIf(q < 10, "0" & q, q) & ":" & IIf(r < 10, "0" & r, r)
         End If

         Return ch_Def

      Catch ex As Exception
         bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Def", "", "", 7, 0, "", True, 0)
         Return ""
      End Try
   End Function

   Private Sub dgTime_DataError(ByVal sender As Object, _
                                ByVal e As DataGridViewDataErrorEventArgs) _
       Handles dgTime.DataError

      ' Only errors raised while committing a cell value are caught here; the exception text is
      ' shown on the row and the event is cancelled.
      If (e.Context = DataGridViewDataErrorContexts.Commit) Then
         dgTime.Rows(e.RowIndex).ErrorText = e.Exception.ToString()
         e.Cancel = True
      End If
   End Sub

   Private Sub dgTime_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgTime.KeyDown
      Try
         If dgTime.SelectedCells.Count = 0 Then Exit Sub
         ' The row is taken from the first selected cell, so with several rows selected only that
         ' one row is deleted.
         Dim i As Integer = dgTime.SelectedCells.Item(0).RowIndex
         Select Case e.KeyCode
            Case Keys.Delete
               Dim t As New DalteZa.clsPersonnelAccess
               ' Without level-3 access, the key is marked handled so the grid does not carry out
               ' its own delete.
               If t.AccessType(sUserAccess, Name, 3) = False Then
                  e.Handled = True
                  Exit Sub
               End If

               ' A Yes result from this dialog aborts; the delete goes ahead on any other result.
               If msg.ShowMessage(0, " آیا برای حذف اطلاعات تاریخ   ' " & dgTime.Rows(i).Cells("chDate").Value & " ' " & "   اطمينان داريد ؟  ", "حذف", "خير", "بلي" _
                                  , "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = System.Windows.Forms.DialogResult.Yes Then Exit Sub

               Dim objGen As New DalteZa.clsGenaral
               ' The database row is deleted by its iId. Val turns a missing or non-numeric id
               ' into 0.
               sRes = objGen.ExecuteQuery(iUserId, sConnect, "Delete tblIMS_PersonnelTime where iId=" & Val(dgTime.Rows(i).Cells("iId").Value))

               dgTime.Rows.Remove(dgTime.Rows(i))
               ' Sum runs again after the removal so the totals no longer include the deleted row.
               Sum()

            Case Else

         End Select
      Catch ex As Exception
         bug.Save(iUserId, sConnect, My.User.Name, "\dgTime_KeyDown", "Sender:" & sender.ToString & " e:" & e.ToString, "", 7, 0, "", True, 0)
      End Try
   End Sub

   Private Sub dgGratuity_DataError(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
      Handles dgGratuity.DataError

      If (e.Context = DataGridViewDataErrorContexts.Commit) Then
         dgGratuity.Rows(e.RowIndex).ErrorText = e.Exception.ToString()
         e.Cancel = True
      End If
   End Sub

   Private Sub Strap()
      Try
         ' A slip already issued for this period blocks a new one until it is removed.
         If lblPersonnelStrapId.Text <> "" Then
            msg.ShowMessage(0, ".لطفاً ابتدا فیش صادر شده قبل را پاک نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
         End If

         If cmbUCd.SelectedIndex = -1 Then Exit Sub
         ' Builds "YYYYMM" from the year and the zero-padded month and compares it as text with
         ' the first six digits of iFarsiDate. For example, "140203" against a current "140202"
         ' exits, so future months are refused.
         If cmbYear.SelectedItem & IIf(cmbMonth.SelectedIndex + 1 > 9, cmbMonth.SelectedIndex + 1, "0" & cmbMonth.SelectedIndex + 1) > Strings.Left(iFarsiDate, 6) Then Exit Sub

         Dim rw As DataGridViewRow = dgSalary.Rows(0)

         ' A coliFix of 0 marks an hourly employee. Otherwise it holds the fixed salary, and
         ' iSalary becomes the overtime rate.
         Dim bIsFix As Integer = Val(rw.Cells("coliFix").Value)
         Dim iSalary As Integer = IIf(bIsFix = 0, rw.Cells("coliHour").Value, rw.Cells("coliIncreaseHour").Value)

         Dim mK As Single

         'در صورتی که حقوق بصورت ساعتی باشد همانند زیر زمینه در نظر گرفته شود
         If bIsFix = 0 Then
            ' Hours plus minutes over 60, rounded to one decimal; for example, 160 h 30 min gives
            ' 160.5.
            mK = Round(Val(HoursBox.Text) + (Val(MinutesBox.Text) / 60), 1)
         Else
            'ھر گاه حقوق ثابت باشد
            mK = Val(CodeBox.Text)
         End If
         rw = Nothing

         Dim i As Integer
         Dim iTotalKosoratInitial As Integer
         ' Rows marked "کسر" are subtracted and all others added. Unlike the listing loops below,
         ' this count includes rows with an empty type or description.
         For i = 0 To dgGratuity.Rows.Count - 1
            If dgGratuity.Rows(i).Cells("colAdd").Value = "کسر" Then
               iTotalKosoratInitial -= Val(dgGratuity.Rows(i).Cells("colPrice").Value)
            Else
               iTotalKosoratInitial += Val(dgGratuity.Rows(i).Cells("colPrice").Value)
            End If
         Next
         For i = 0 To dgGratuityManual.Rows.Count - 1
            If dgGratuityManual.Rows(i).Cells("colAdd2").Value = "کسر" Then
               iTotalKosoratInitial -= Val(dgGratuityManual.Rows(i).Cells("colPrice2").Value)
            Else
               iTotalKosoratInitial += Val(dgGratuityManual.Rows(i).Cells("colPrice2").Value)
            End If
         Next

         ' The total is the hours times the rate plus the net adjustments, and fixed-salary staff
         ' also get their fixed amount. For example, 160.5 × 50000 + 200000 − 100000 = 8125000.
         iTotalKosoratInitial = IIf(bIsFix = 0, mK * iSalary + iTotalKosoratInitial, mK * iSalary + iTotalKosoratInitial + bIsFix)

         ' Each slip row has an empty first cell, then a label, then a value.
         dgStrap.Rows.Clear()
         dgStrap.Rows.Add("", "شماره کارت", txtKartNumber.Text)
         dgStrap.Rows.Add("", "شماره حساب بانکی", txtAccountNo.Text)

         dgStrap.Rows.Add("", "تعداد روزهای کاری", txtWorkNo.Text)
         dgStrap.Rows.Add("", "مبلغ ساعتی", iSalary)

         If bIsFix = 0 Then
            dgStrap.Rows.Add("", "ساعت کاری", mK)
            dgStrap.Rows.Add("", "حقوق", mK * iSalary)
         Else
            dgStrap.Rows.Add("", "اضافه کاری", mK)
            dgStrap.Rows.Add("", "اضافه حقوق", mK * iSalary)
         End If

         For i = 0 To dgGratuity.Rows.Count - 1
            ' Only adjustment rows that have both a type and a non-blank description are listed on
            ' the slip.
            If dgGratuity.Rows(i).Cells("colAdd").Value <> "" And Trim(dgGratuity.Rows(i).Cells("colDes").Value) <> "" Then
               If dgGratuity.Rows(i).Cells("colAdd").Value = "کسر" Then
                  dgStrap.Rows.Add("", "کسر: " & dgGratuity.Rows(i).Cells("colDes").Value, dgGratuity.Rows(i).Cells("colPrice").Value)
               Else
                  dgStrap.Rows.Add("", "اضافه: " & dgGratuity.Rows(i).Cells("colDes").Value, dgGratuity.Rows(i).Cells("colPrice").Value)
               End If
            End If
         Next

         For i = 0 To dgGratuityManual.Rows.Count - 1
            If dgGratuityManual.Rows(i).Cells("colAdd2").Value <> "" And Trim(dgGratuityManual.Rows(i).Cells("colDes2").Value) <> "" Then
               If dgGratuityManual.Rows(i).Cells("colAdd2").Value = "کسر" Then
                  dgStrap.Rows.Add("", "کسر: " & dgGratuityManual.Rows(i).Cells("colDes2").Value, dgGratuityManual.Rows(i).Cells("colPrice2").Value)
               Else
                  dgStrap.Rows.Add("", "اضافه: " & dgGratuityManual.Rows(i).Cells("colDes2").Value, dgGratuityManual.Rows(i).Cells("colPrice2").Value)
               End If
            End If
         Next

         If bIsFix = 0 Then
            dgStrap.Rows.Add("", "دریافتی تومان", iTotalKosoratInitial)
         Else
            dgStrap.Rows.Add("", "حقوق ثابت", Val(dgSalary.Rows(0).Cells("coliFix").Value))
            dgStrap.Rows.Add("", "دریافتی تومان", iTotalKosoratInitial)
         End If


         ' The computed net total is kept on lblEidi.Tag in addition to being shown in the grid.
         lblEidi.Tag = iTotalKosoratInitial

         ' The notes line combines txtMSG with the number of special days, and appears if either
         ' one is present.
         If Trim(txtMSG.Text) <> "" Then
            dgStrap.Rows.Add("", "توضیحات", txtMSG.Text & IIf(Val(txtParticularDayNo.Text) <> 0, "- " & Val(Val(txtParticularDayNo.Text)) & " روز ویژه", ""))
         ElseIf Val(txtParticularDayNo.Text) <> 0 Then
            dgStrap.Rows.Add("", "توضیحات", Val(Val(txtParticularDayNo.Text)) & " روز ویژه")
         End If

      Catch ex As Exception
         bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\AutoStrap", "", "", 7, 0, "", True, 0)
      End Try
   End Sub

   ''' <summary>
   ''' Wired to btnStrap. It walks dgTime in order to recount late arrivals, distinct dates and
   ''' daily-work entries, and it caps or restores check-out times against txtEnd.
   ''' </summary>
   Private Sub btnMLate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStrap.Click
      Try
         Dim i As Integer
         ' The late threshold and the end time are converted to minutes from midnight for numeric
         ' comparison.
         Dim r() = Split(txtLate.Text, ":")
         Dim iDirerlast As Integer = Val(r(0)) * 60 + Val(r(1))

         r = Split(txtEnd.Text, ":")
         Dim iDirerTotal As Integer = Val(r(0)) * 60 + Val(r(1))
         Dim iIn, iOut As Integer
         Dim ch As String = ""
         Dim iNumLate As Integer
         Dim iNumDay As Integer

         Dim iNumDailyWork As Integer = 0
         For i = 0 To dgTime.Rows.Count - 1
            Dim rw As DataGridViewRow = dgTime.Rows(i)

            If rw.Cells("chDailyWork").Value <> "" Then iNumDailyWork += 1

            r = Split(rw.Cells("chIn").Value, ":")
            iIn = Val(r(0)) * 60 + Val(r(1))

            ' ch holds the previous row's date, so a new day is counted each time the date changes
            ' from one row to the next.
            If rw.Cells("chDate").Value <> ch Then iNumDay += 1
            ' Only the first row of each date can count as late; later entries on the same date
            ' are ignored even if they start late.
            If iIn > iDirerlast Then
               If i = 0 Then
                  iNumLate += 1
                  rw.DefaultCellStyle.BackColor = lblLate.BackColor
               Else
                  If ch <> rw.Cells("chDate").Value Then
                     iNumLate += 1
                     rw.DefaultCellStyle.BackColor = lblLate.BackColor
                  End If
               End If

            End If
            ch = rw.Cells("chDate").Value

            r = Split(rw.Cells("chOut").Value, ":")
            iOut = Val(r(0)) * 60 + Val(r(1))

            ' A capped row ends up exactly at the end time, so the next run restores it. For
            ' example, with an end of 17:00, an 18:30 out becomes 17:00 with bEndOk True, and a
            ' second click brings back 18:30 from chOutOld.
            If iOut > iDirerTotal Then
               If rw.Cells("bEndOk").Value = False Then
                  rw.Cells("bEndOk").Value = True
                  rw.Cells("chOut").Value = txtEnd.Text
               End If
            Else
               If rw.Cells("bEndOk").Value = True Then
                  rw.Cells("bEndOk").Value = False
                  rw.Cells("chOut").Value = rw.Cells("chOutOld").Value
               End If
            End If

            rw = Nothing

         Next

         txtLateNo.Text = iNumLate

         ' Working days is one less than the number of date changes counted above.
         txtWorkNo.Text = iNumDay - 1
         txtDailyWorkNo.Text = iNumDailyWork

         Sum()
      Catch ex As Exception
         bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnMLate_Click", "Sender:" & sender.ToString & " e:" & e.ToString, "", 7, 0, "", True, 0)
      End Try
   End Sub

   Private Sub dgTime_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgTime.DefaultValuesNeeded
      Try
         ' New rows get defaults only while saving is enabled.
         If btnPrintSave.Enabled = False Then Exit Sub
         Dim t As New DalteZa.clsPersonnelAccess
         ' Without level-2 access, the grid is reloaded through the refresh handler instead of
         ' preparing the new row.
         If t.AccessType(sUserAccess, Name, 2) = False Then
            btnRefresh_Click(sender, e)
            Exit Sub
         End If

         If cmbUCd.SelectedIndex = -1 Then Exit Sub
         e.Row.Cells("chWDay").Value = chDay

         ' The numeric date is formatted with literal slashes; for example, 14020315 becomes
         ' "1402/03/15".
         e.Row.Cells("chDate").Value = iFarsiDate.ToString("####/##/##")
      Catch ex As Exception
         bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgTime_DefaultValuesNeeded", "", "", 7, 0, "", True, 0)
      End Try
   End Sub

   ''' <summary>
   ''' This handler has no Handles clause, and whichever grid raised the error, it writes the
   ''' message onto dgTime's row.
   ''' </summary>
   Private Sub dg1_DataError(ByVal sender As Object, _
                             ByVal e As DataGridViewDataErrorEventArgs)

      If (e.Context = DataGridViewDataErrorContexts.Commit) Then
         dgTime.Rows(e.RowIndex).ErrorText = e.Exception.ToString()
         e.Cancel = True
      End If
   End Sub

   ''' <summary>
   ''' When the month changes and an employee is selected, the employee-selection handler runs again
   ''' for the new period.
   ''' </summary>
   Private Sub cmbAz_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
      If cmbUCd.SelectedItem Is Nothing Then Exit Sub
      cmbU_SelectedIndexChanged(sender, e)
   End Sub

   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      If grpHelp.Visible = True Then
         grpHelp.Visible = False
      Else
         ' The help panel is stretched to the form's current width each time it is shown.
         grpHelp.Width = Width
         grpHelp.Visible = True
      End If
   End Sub

   Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
      grpHelp.Visible = False
   End Sub

   Private Sub dgTime_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgTime.CellFormatting
      Try
         If e.RowIndex = -1 Then Exit Sub
         ' The header row and rows with an empty iId are left with their default formatting.
         If dgTime.Rows(e.RowIndex).Cells("iId").Value = "" Then Exit Sub
         With dgTime.Rows(e.RowIndex)
            Select Case dgTime.Columns(e.ColumnIndex).Name
               Case "chIn"
                  ' The comparison is textual, so it is only correct for zero-padded "HH:MM"
                  ' values; "9:05" sorts after "10:00". Weekday rows arriving after the threshold
                  ' are coloured as approved or late depending on bLateOk.
                  If .Cells("chIn").Value > txtLate.Text And .Cells("chWDay").Value <> "" Then
                     .Cells("chIn").Style.BackColor = IIf(.Cells("bLateOk").Value, lblLateOk.BackColor, lblLate.BackColor)
                  End If
                  If .Cells("chInOld").Value = "" Then
                     .Cells("chIn").Style.ForeColor = IIf(.Cells("bInKartOk").Value, lblKartOk.ForeColor, lblKart.ForeColor)
                  End If

               Case "chOut"
                  ' The first branch marks a check-out that was capped at the end time. The second
                  ' marks an approved check-out after the end time, and every other case gets the
                  ' default colour.
                  If .Cells("chOut").Value = txtEnd.Text And .Cells("chOutOld").Value > txtEnd.Text Then
                     .Cells("chOut").Style.BackColor = lblEnd.BackColor
                  ElseIf .Cells("chOut").Value > txtEnd.Text And .Cells("bEndOk").Value Then
                     .Cells("chOut").Style.BackColor = lblEndOk.BackColor

                  Else
                     .Cells("chOut").Style.BackColor = btnIn.BackColor
                  End If

                  If .Cells("chOutOld").Value = "" Then
                     .Cells("chOut").Style.ForeColor = IIf(.Cells("bOutKartOk").Value, lblKartOk.ForeColor, lblKart.ForeColor)
                  End If

               Case "chDailyWork"
                  ' An empty daily-work cell on a weekday row is coloured according to
                  ' bDailyWorkOk.
                  If .Cells("chDailyWork").Value = "" And .Cells("chWDay").Value <> "" Then
                     .Cells("chDailyWork").Style.BackColor = IIf(.Cells("bDailyWorkOk").Value, lblDailyWorkOk.BackColor, lblDailyWork.BackColor)
                  End If

               Case "chDef"
                  ' Special-day rows get their own colour in the duration cell, and all others get
                  ' the default.
                  .Cells("chDef").Style.BackColor = IIf(.Cells("bParticularDay").Value, lblParticularDay.BackColor, btnIn.BackColor)

            End Select
         End With
      Catch ex As Exception
         bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgTime_CellFormatting", "", "", 7, 0, "", True, 0)
      End Try
   End Sub

End Class
