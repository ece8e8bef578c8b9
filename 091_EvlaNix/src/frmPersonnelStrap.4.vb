' Fills the month's attendance grid once the background refresh ends. It turns a "~"/"|" delimited
' string of time records into grid rows, one or more per day, adds blank rows for days with no
' records, and colors rows by weekday name and by holiday entries from tblIMS_Calendar. While
' walking the records it cuts exits back to txtEnd, approves late entries on colored days and
' writes the tallies into the summary boxes. While btnPrintSave is enabled, those corrections are
' also written to tblIMS_PersonnelTime. IncreaseHour reads the row colors and the chOut/chDef
' cells set here, so it needs the grid filled first, and every query call overwrites the shared
' sRes field.
Imports EvlaNix.clsXls
Imports DalteZa.clsGenaral
Imports FarsiLibrary.Win
Imports System.Data.SqlClient
Imports System.Math
Imports System.ComponentModel
Imports DalteZa

Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the RunWorkerCompleted event, so controls can be touched directly. e.Result is
    ''' handled as "Error", as "Z1" (no records) or as "~"-terminated records with "|"-separated
    ''' fields. Any exception, including a failed field conversion, is logged through bug.Save, and
    ''' Finally still hides the wait panel.
    ''' </summary>
    Private Sub bwRefresh_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwRefresh.RunWorkerCompleted
        Try
            lblMsg.Text = ""
            Dim sStartDate, sCurrentDate As String
            Dim iFirstDay As Integer = 1
            Dim sCurrentWeekDay As String

            ' Builds the zero-padded "year/month/" prefix, e.g. year 1390 with the fifth month
            ' selected gives "1390/05/". The padding lets dates be compared later as plain text.
            sStartDate = cmbYear.SelectedItem & "/" & Iif(cmbMonth.SelectedIndex + 1 < 10, "0" & cmbMonth.SelectedIndex + 1, cmbMonth.SelectedIndex + 1) & "/"
            sCurrentDate = sStartDate & "01"
            ' The weekday name of day 01 seeds sCurrentWeekDay, which each loop advances with
            ' CalendarUtils.NextDay once per day it emits. It stays in step only while days are
            ' handled in order.
            sCurrentWeekDay = CalendarUtils.iSWeekDay(CDate(sCurrentDate), True)

            Dim iMaxDay As Integer = 31
            ' Month indexes 0 to 5 keep 31 days and 6 to 10 get 30. Index 11 gets 30 when the year
            ' mod 4 is 3 and 29 otherwise, e.g. 1391 mod 4 = 3 gives 30.
            Select Case cmbMonth.SelectedIndex
                Case 6, 7, 8, 9, 10
                    iMaxDay = 30
                Case 11
                    If Convert.ToInt32(cmbYear.SelectedItem) Mod 4 = 3 Then
                        iMaxDay = 30
                    Else
                        iMaxDay = 29
                    End If
            End Select

            ' sRes is a form-level field that the update queries below reuse. The record list is
            ' split into sAll before any update runs, so the loop is unaffected.
            sRes = e.Result
            Select Case sRes
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                ' With no records, one blank row per day is still written so the grid shows the
                ' whole month.
                Case "Z1"
                    Dim s1 As Integer = cmbMonth.SelectedIndex + 1
                    Dim s As String = Iif(s1 < 10, "0" & s1, s1)
                    Dim sCalendar As String
                    Dim clser As New clsGenaral

                    ' Holidays come back as "date|description~" pairs. The fixed "/31" upper bound
                    ' covers every month length because dates compare as text.
                    sCalendar = clser.GeneralQuery_asM(iUserId, sConnect, "select chDate M1,chDes M2 from tblIMS_Calendar where chDate<='" & cmbYear.SelectedItem & "/" & s & "/31' and chDate>='" & cmbYear.SelectedItem & "/" & s & "/01' and bHoliday=1", 2)
                    While iFirstDay <= iMaxDay
                        sCurrentDate = sStartDate & Iif(iFirstDay < 10, "0" & iFirstDay, iFirstDay)

                        Dim bAddWeekDay As Boolean = False
                        Dim sDef As String = ""
                        ' A day may have several holiday entries, and their descriptions are
                        ' joined. Each matched entry is cut out of sCalendar so later searches
                        ' scan a shorter string.
                        If InStr(sCalendar, sCurrentDate & "|") Then
                            Dim sCList() As String = Split(sCalendar, "~")
                            Dim sItem() As String
                            For j As Integer = 0 To UBound(sCList) - 1
                                sItem = Split(sCList(j), "|")
                                If sItem(0) = sCurrentDate Then
                                    sDef = sDef & sItem(1)
                                    sCalendar = Replace(sCalendar, sItem(0) & "|" & sItem(1) & "~", "")
                                    bAddWeekDay = True
                                End If
                            Next
                        End If

                        dgTime.Rows.Add(New Object() {"", sCurrentWeekDay, sCurrentDate, "", "", "", "", "", "", sDef, False, False, False, False, False, False})
                        ' A row is colored when its weekday equals the first fixed name, or the
                        ' second one in years above 1387, or when it has a holiday entry.
                        ' IncreaseHour later depends on this yellow color.
                        If sCurrentWeekDay = "جمعه" Or (sCurrentWeekDay = "5شنبه" And cmbYear.SelectedItem > 1387) Or bAddWeekDay Then
                            Dim row As DataGridViewRow
                            Dim iWeekDayRow As Integer
                            ' The row to style is the second-to-last when cmbU is enabled and the
                            ' last one otherwise.
                            iWeekDayRow = IIf(cmbU.Enabled, dgTime.Rows.Count - 2, dgTime.Rows.Count - 1)
                            row = dgTime.Rows(iWeekDayRow)

                            row.Cells("chWDay").Style.BackColor = Color.Yellow
                            row.Cells("chDailyWork").Style.ForeColor = Color.Red
                        End If

                        sCurrentWeekDay = CalendarUtils.NextDay(sCurrentWeekDay)
                        iFirstDay += 1
                    End While

                Case Else
                    If sRes <> "" Then
                        Dim iUserCode As Integer = cmbUCd.SelectedItem
                        Dim clse As New clsGenaral
                        Dim sCalendar As String
                        Dim si As Integer = cmbMonth.SelectedIndex + 1
                        Dim s As String = Iif(si < 10, "0" & si, si)
                        Dim bAddWeekDay As Boolean = False

                        sCalendar = clse.GeneralQuery_asM(iUserId, sConnect, "select chDate M1,chDes M2 from tblIMS_Calendar where chDate<='" & cmbYear.SelectedItem & "/" & s & "/31' and chDate>='" & cmbYear.SelectedItem & "/" & s & "/01' and bHoliday=1", 2)

                        Dim cls As New clsWork
                        Dim iRow As Integer = 0
                        Dim iAbsent As Integer = 0
                        Dim iLateOk As Integer = 0
                        Dim iLate As Integer = 0
                        Dim iEndOk As Integer = 0
                        Dim iEnd As Integer = 0
                        Dim iParticularDayNo As Integer = 0
                        Dim iDailyWorkOk As Integer = 0
                        Dim iDailyWork As Integer = 0
                        Dim sLastDate As String = ""
                        Dim sUserDef As String = ""

                        ' Fields are read by position: 0 is the row id, 1 a weekday number, 2 the
                        ' date, 3 to 6 the entry and exit cells, 7 the duration, and 9 to 14 flags
                        ' held as True/False text. The loop stops at UBound minus one because the
                        ' string ends with "~", which leaves an empty last element.
                        Dim sAll() As String = Split(sRes, "~")
                        Dim sItem() As String
                        Dim sUpdate As String
                        Dim iNoOfWorks As Integer = 0

                        For i As Integer = 0 To UBound(sAll) - 1
                            bAddWeekDay = False

                            sItem = Split(sAll(i), "|")
                            sCurrentDate = sStartDate & Iif(iFirstDay < 10, "0" & iFirstDay, iFirstDay)

                            ' While the record's date is ahead of the day counter, blank rows are
                            ' added for the skipped days. For example, a first record on day 03
                            ' first produces rows for 01 and 02. Unlike the other two day loops,
                            ' matched holiday entries are not removed from sCalendar here.
                            While sItem(2) > sCurrentDate
                                bAddWeekDay = False
                                sUserDef = ""
                                If InStr(sCalendar, sCurrentDate & "|") Then
                                    Dim sCList() As String = Split(sCalendar, "~")
                                    Dim sIndexItem() As String
                                    For i2 As Integer = 0 To UBound(sCList) - 1
                                        sIndexItem = Split(sCList(i2), "|")
                                        If sIndexItem(0) = sCurrentDate Then
                                            sUserDef = sUserDef & sIndexItem(1)
                                            bAddWeekDay = True
                                        End If
                                    Next
                                End If

                                dgTime.Rows.Add(New Object() {"", sCurrentWeekDay, sCurrentDate, "", "", "", "", "", "", sUserDef, False, False, False, False, False, False})
                                If sCurrentWeekDay = "جمعه" Or (sCurrentWeekDay = "5شنبه" And cmbYear.SelectedItem > 1387) Or bAddWeekDay Then
                                    Dim row As DataGridViewRow
                                    Dim iWeekDayRow As Integer
                                    iWeekDayRow = IIf(cmbU.Enabled, dgTime.Rows.Count - 2, dgTime.Rows.Count - 1)
                                    row = dgTime.Rows(iWeekDayRow)
                                    row.Cells("chWDay").Style.BackColor = Color.Yellow
                                    row.Cells("chDailyWork").Style.ForeColor = Color.Red
                                End If

                                iFirstDay += 1
                                sCurrentDate = sStartDate & Iif(iFirstDay < 10, "0" & iFirstDay, iFirstDay)
                                sCurrentWeekDay = CalendarUtils.NextDay(sCurrentWeekDay)
                            End While
                            ' The description starts from DailyWork for the record's date. Holiday
                            ' text is appended only when the weekday field is non-empty.
                            sUserDef = cls.DailyWork(iUserCode, sConnect, sItem(2))
                            bAddWeekDay = False
                            If InStr(sCalendar, sCurrentDate & "|") <> 0 And sItem(1) <> "" Then
                                Dim sCList() As String = Split(sCalendar, "~")
                                Dim sIndexItem() As String
                                For i2 As Integer = 0 To UBound(sCList) - 1
                                    sIndexItem = Split(sCList(i2), "|")
                                    If sIndexItem(0) = sCurrentDate Then
                                        sUserDef = sUserDef & sIndexItem(1)
                                        bAddWeekDay = True
                                    End If
                                Next
                            End If

                            ' Exit times compare as "HH:mm" text. A later exit with flag 11 set
                            ' counts as approved. Otherwise it is cut back to txtEnd and the
                            ' duration is recomputed, e.g. txtEnd "16:00" turns exit "17:30" into
                            ' "16:00". The change is saved only while btnPrintSave is enabled.
                            If sItem(6) > txtEnd.Text Then
                                If sItem(11) Then
                                    iEndOk += 1
                                Else
                                    sItem(6) = txtEnd.Text
                                    sItem(7) = CalculateDuration(sItem(4), sItem(6), sItem(14))
                                    If btnPrintSave.Enabled Then
                                        sUpdate = "update tblIMS_PersonnelTime set chOut='" & Replace(sItem(6), "'", "''") & "',chDef='" & Replace(sItem(7), "'", "''") & "' where iId=" & Val(sItem(0))
                                        sRes = clse.ExecuteQuery(iUserId, sConnect, sUpdate)
                                    End If
                                    iEnd += 1
                                End If
                            ElseIf sItem(6) = txtEnd.Text And sItem(5) > txtEnd.Text Then
                                iEnd += 1
                            End If

                            ' Only the first record of a date shows its weekday, date and
                            ' description. Later records for the same date get blanks there, which
                            ' also stops them from being colored.
                            sItem(1) = IIf(sLastDate = sItem(2), "", CalendarUtils.sWeekDay(Val(sItem(1))))
                            Dim dataRowView As Object() = New Object() {sItem(0), sItem(1), IIf(sItem(1) = "", "", sItem(2)), sItem(3), sItem(4), sItem(5), sItem(6), sItem(7), sItem(8), IIf(sItem(1) = "", "", sUserDef), sItem(9), sItem(10), sItem(11), sItem(12), sItem(13), sItem(14)}
                            dgTime.Rows.Add(dataRowView)
                            If sItem(1) = "" Then bAddWeekDay = False
                            If sItem(1) = "جمعه" Or (sItem(1) = "5شنبه" And cmbYear.SelectedItem > 1387) Or bAddWeekDay Then
                                Dim row As DataGridViewRow
                                Dim iWeekDayRow As Integer
                                iWeekDayRow = IIf(cmbU.Enabled, dgTime.Rows.Count - 2, dgTime.Rows.Count - 1)
                                row = dgTime.Rows(iWeekDayRow)
                                row.Cells("chWDay").Style.BackColor = Color.Yellow
                                row.Cells("chDailyWork").Style.ForeColor = Color.Red
                            End If


                            ' A missing entry or exit on a date other than iFarsiDate (formatted
                            ' as ####/##/##) turns the date cell orange and adds the weekday and
                            ' date to lblMsg. With a single row, row 0 is used.
                            If sItem(4) = "" Or sItem(6) = "" Then
                                If sItem(2) <> iFarsiDate.ToString("####/##/##") Then
                                    If dgTime.Rows.Count > 1 Then
                                        Dim iWeekDayRow As Integer
                                        iWeekDayRow = IIf(cmbU.Enabled, dgTime.Rows.Count - 2, dgTime.Rows.Count - 1)
                                        dgTime.Rows(iWeekDayRow).Cells("chDate").Style.BackColor = Color.Orange
                                    Else
                                        dgTime.Rows(0).Cells("chDate").Style.BackColor = Color.Orange
                                    End If
                                    lblMsg.Text = lblMsg.Text & "   روز: " & CalendarUtils.iSWeekDay(CDate(sItem(2)), True) & " " & sItem(2)
                                End If
                            End If


                            ' Each half-filled pair is counted once. If its flag is set (10 for
                            ' the entry, 12 for the exit), it goes to iAbsent, shown in
                            ' txtKartOkNo; otherwise it goes to iRow, shown in txtKartNo.
                            If sItem(3) = "" And sItem(4) <> "" Then
                                If sItem(10) Then
                                    iAbsent += 1
                                Else
                                    iRow += 1
                                End If
                            End If


                            If sItem(5) = "" And sItem(6) <> "" Then
                                If sItem(12) Then
                                    iAbsent += 1
                                Else
                                    iRow += 1
                                End If
                            End If

                            ' Day-level tallies run only for the first record of a date, and only
                            ' then do the day counter and weekday advance. A second record for the
                            ' same date therefore does not move the calendar forward.
                            If sLastDate <> sItem(2) Then

                                ' A late entry without flag 9 on a colored day is marked approved
                                ' in the database and counted as approved, but only while
                                ' btnPrintSave is enabled. Otherwise it counts as late.
                                If sItem(4) > txtLate.Text Then
                                    If sItem(9) Then
                                        iLateOk += 1
                                    Else
                                        If (sCurrentWeekDay = "جمعه" Or (sCurrentWeekDay = "5شنبه" And cmbYear.SelectedItem > 1387) Or bAddWeekDay) And btnPrintSave.Enabled Then
                                            sItem(9) = True
                                            sUpdate = "update tblIMS_PersonnelTime set bLateOk=1 where iId=" & Val(sItem(0))
                                            sRes = clse.ExecuteQuery(iUserId, sConnect, sUpdate)
                                            iLateOk += 1
                                        Else
                                            iLate += 1
                                        End If
                                    End If
                                End If


                                ' Days whose description is empty are counted by flag 13 as
                                ' approved or not.
                                If sUserDef = "" Then
                                    If sItem(13) Then
                                        iDailyWorkOk += 1
                                    Else
                                        iDailyWork += 1
                                    End If
                                End If

                                If sItem(14) Then
                                    iParticularDayNo += 1
                                End If

                                iNoOfWorks += 1
                                sLastDate = sItem(2)
                                iFirstDay += 1
                                sCurrentWeekDay = CalendarUtils.NextDay(sCurrentWeekDay)
                            End If
                        Next

                        ' Days after the last record, up to the month length, get blank rows as in
                        ' the no-record case.
                        While iFirstDay <= iMaxDay
                            sCurrentDate = sStartDate & Iif(iFirstDay < 10, "0" & iFirstDay, iFirstDay)
                            bAddWeekDay = False
                            sUserDef = ""
                            If InStr(sCalendar, sCurrentDate & "|") Then
                                Dim sCList() As String = Split(sCalendar, "~")
                                Dim sIndexItem() As String
                                For i2 As Integer = 0 To UBound(sCList) - 1
                                    sIndexItem = Split(sCList(i2), "|")
                                    If sIndexItem(0) = sCurrentDate Then
                                        sUserDef = sUserDef & sIndexItem(1)
                                        sCalendar = Replace(sCalendar, sIndexItem(0) & "|" & sIndexItem(1) & "~", "")
                                        bAddWeekDay = True
                                    End If
                                Next
                            End If
                            dgTime.Rows.Add(New Object() {"", sCurrentWeekDay, sCurrentDate, "", "", "", "", "", "", sUserDef, False, False, False, False, False, False})

                            If sCurrentWeekDay = "جمعه" Or (sCurrentWeekDay = "5شنبه" And cmbYear.SelectedItem > 1387) Or bAddWeekDay Then
                                Dim row As DataGridViewRow
                                Dim iWeekDayRow As Integer
                                iWeekDayRow = IIf(cmbU.Enabled, dgTime.Rows.Count - 2, dgTime.Rows.Count - 1)
                                row = dgTime.Rows(iWeekDayRow)
                                row.Cells("chWDay").Style.BackColor = Color.Yellow
                                row.Cells("chDailyWork").Style.ForeColor = Color.Red
                            End If

                            iFirstDay += 1
                            sCurrentWeekDay = CalendarUtils.NextDay(sCurrentWeekDay)
                        End While

                        ' The counters are shown and Sum is called only once the grid is complete.
                        txtParticularDayNo.Text = iParticularDayNo
                        txtLateNo.Text = iLate
                        txtLateOkNo.Text = iLateOk
                        txtEndOkNo.Text = iEndOk
                        txtEndNo.Text = iEnd
                        txtDailyWorkOkNo.Text = iDailyWorkOk
                        txtDailyWorkNo.Text = iDailyWork
                        txtKartOkNo.Text = iAbsent
                        txtKartNo.Text = iRow
                        txtWorkNo.Text = iNoOfWorks
                        Sum()
                    End If
            End Select
            Me.Cursor = Cursors.Default
            grpWait.Visible = False
            ' The save and delete buttons are set after the loop, so the database updates above
            ' were gated by the btnPrintSave state from before this call. With full access, a
            ' strap with an empty lblPersonnelStrapId can be saved but not deleted, and one with
            ' an id can only be deleted.
            Call Fill_Salary()
            If bFullaccess Then
                dgGratuityManual.Enabled = True
                If lblPersonnelStrapId.Text = "" Then
                    btnPrintSave.Enabled = True
                    btnDeleteStrap.Enabled = False
                Else
                    btnPrintSave.Enabled = False
                    btnDeleteStrap.Enabled = True
                End If
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        Finally
            ' Repeated here so the cursor and wait panel are restored even when an exception skips
            ' the lines above.
            Me.Cursor = Cursors.Default
            grpWait.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Computes CodeBox from the filled grid, so it gives a meaningful value only after
    ''' bwRefresh_RunWorkerCompleted has added and colored the rows.
    ''' </summary>
    Private Sub IncreaseHour()
        Try
            Dim d, h As Integer
            Dim s() As String
            s = Split(txtFix.Text, ":")
            ' txtFix is read as "HH:mm" and turned into minutes, e.g. "14:00" gives 840.
            Dim iFix As Integer = Val(s(0)) * 60 + Val(s(1))
            For i As Integer = 0 To dgTime.Rows.Count - 1
                ' Rows whose chOut is empty, such as the blank padding rows, add nothing.
                If dgTime.Rows(i).Cells("chOut").Value <> "" Then
                    ' On yellow rows the whole chDef duration counts. On other rows only the
                    ' minutes of chOut beyond txtFix count, e.g. exit "16:30" against 840 adds
                    ' 150.
                    If dgTime.Rows(i).Cells("chWDay").Style.BackColor = Color.Yellow Then
                        s = Split(dgTime.Rows(i).Cells("chDef").Value, ":")
                        d = Val(s(0)) * 60 + Val(s(1))
                        h += d
                    Else
                        s = Split(dgTime.Rows(i).Cells("chOut").Value, ":")
                        d = Val(s(0)) * 60 + Val(s(1))
                        If d - iFix > 0 Then
                            h += (d - iFix)
                        End If
                    End If
                End If
            Next
            ' Total minutes become whole hours plus one, e.g. 150 minutes gives Fix(2.5) + 1 = 3.
            ' A total of 0 minutes still gives 1.
            CodeBox.Text = Fix(h / 60) + 1
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\IncreaseHour", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the card and account numbers of the user selected in cmbUCd, overwriting the shared
    ''' sRes field.
    ''' </summary>
    Private Sub Fill_KartNo()
        Try
            Dim clse As New clsGenaral
            sRes = clse.GeneralQuery_asM(iUserId, sConnect, "select iKartNo M1,chAccountNo M2 from tblIMS_Personnel where iUserId=" & cmbUCd.SelectedItem, 2)
            Select Case sRes
                Case "Z1"
                    txtKartNumber.Text = ""
                    txtAccountNo.Text = ""
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                ' Only the first returned row is used, with its two columns going to txtKartNumber
                ' and txtAccountNo in order.
                Case Else
                    Dim sRow() As String
                    Dim sCols() As String
                    sRow = Split(sRes, "~")
                    sCols = Split(sRow(0), "|")
                    txtKartNumber.Text = sCols(0)
                    txtAccountNo.Text = sCols(1)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_KartNo", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
End Class
