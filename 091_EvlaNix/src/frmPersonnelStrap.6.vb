' Handles every edit to a cell of the dgTime grid of daily clock-in/clock-out rows and writes each
' change to the tblIMS_PersonnelTime table. The handler first runs its guards: the Tag flag, the
' header row, the form-level bFullaccess flag, the btnDeleteStrap state and whether a person is
' chosen in cmbUCd. It then branches on the edited column's name. Rows whose iId is 0 are inserted
' through clsPersonnelTime.Save, and the returned id is written back into iId. Stored rows are
' changed by UPDATE statements built as text and run through clsGenaral.ExecuteQuery. Cell colors
' and the counter text boxes (txtLateNo, txtLateOkNo, txtKartNo, txtKartOkNo) are adjusted
' together, so a cell's color records which counter it is already counted in.
Imports DalteZa
Imports FarsiLibrary.Win
Imports TFLicenceGeneralTools
Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts a value to text for use inside a quoted SQL literal. Concatenating with "" turns
    ''' Nothing into an empty string, and each single quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal oValue As Object) As String
        Return Replace(oValue & "", "'", "''")
    End Function

    ''' <summary>
    ''' The grid raises this event for code-driven value changes as well as for typing. Several
    ''' cases below set other cells in the same row, which re-enters this handler for those columns
    ''' before the current case continues.
    ''' </summary>
    Private Sub dgTime_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTime.CellValueChanged
        Try
            ' A Tag of 1 skips all processing, so code that fills the grid can set it to stop
            ' loading from being treated as edits.
            If dgTime.Tag = 1 Then Exit Sub
            ' Row index -1 is the header row, which holds no record.
            If e.RowIndex = -1 Then Exit Sub
            ' Without full access nothing is written: a warning is shown, the refresh handler is
            ' called, and the handler leaves.
            If Not bFullaccess Then
                msg.ShowMessage(0, ". شما اجازه ویرایش اطلاعات را ندارید ", "اخطار", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                btnRefresh_Click(sender, e)
                Exit Sub
            End If

            ' Edits only go through while btnDeleteStrap is disabled. Otherwise the same
            ' warning-and-refresh path runs.
            If btnDeleteStrap.Enabled Then
                msg.ShowMessage(0, ".در صورتی که می خواهید فیش را تغییر دهید فیش صادر شده قبلی را حذف نمایید", "اخطار", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                btnRefresh_Click(sender, e)
                Exit Sub
            End If

            ' No person is chosen, so there is no card number to save a new row under. This path
            ' leaves without refreshing.
            If cmbUCd.SelectedIndex = -1 Then
                msg.ShowMessage(0, ".بروز خطا، لطفاًً نام پرسنل را انتخاب نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If

            Dim row As DataGridViewRow = dgTime.Rows(e.RowIndex)
            ' Val turns an empty or missing id into 0, and 0 marks a row that has no stored record
            ' yet.
            Dim iTimeId As Integer = Val(row.Cells("iId").Value)
            ' Placeholder rows are ignored: unsaved, with both times empty, and edited in a column
            ' other than chDate. The exception is when bParticularDay is checked. For example,
            ' typing in chDes on such a row exits here, while ticking bParticularDay on it goes on
            ' to insert the row.
            If iTimeId = 0 And row.Cells("chIn").Value = "" And row.Cells("chOut").Value = "" And dgTime.Columns(e.ColumnIndex).Name.ToString <> "chDate" Then
                If row.Cells("bParticularDay").Value = False Then
                    Exit Sub
                End If
            End If
            Dim sSql As String = ""
            Select Case dgTime.Columns(e.ColumnIndex).Name.ToString
                ' These columns are shown only. An edit to them, including the write-back of a new
                ' id into iId, stores nothing.
                Case "iId", "chInOld", "chOutOld", "chWDay", "chDailyWork"
                    Exit Sub

                Case "chDate"
                    Dim iDay As Integer = 0
                    Dim sNewDate As String
                    ' On an unsaved row, a date edit only refreshes the weekday label. Nothing is
                    ' written to the table until a time or flag is saved.
                    If iTimeId = 0 Then
                        If row.Cells("chDate").Value IsNot Nothing Then
                            ' The weekday is not recomputed when the cell equals iFarsiDate
                            ' formatted with the ####/##/## mask.
                            If row.Cells("chDate").Value <> iFarsiDate.ToString("####/##/##") Then
                                ' A day of 31 is parsed as the 30th, and the name at iDay + 1 is
                                ' taken instead. This is the weekday that follows the 30th, which
                                ' is the 31st's weekday.
                                If InStr(row.Cells("chDate").Value, "/31") Then
                                    sNewDate = Replace(row.Cells("chDate").Value, "/31", "/30")
                                    iDay = CalendarUtils.iWeekDay(CDate(sNewDate), True)
                                    row.Cells("chWDay").Value = CalendarUtils.sWeekDay(iDay + 1)
                                Else
                                    iDay = CalendarUtils.iWeekDay(CDate(row.Cells("chDate").Value), True)
                                    row.Cells("chWDay").Value = CalendarUtils.sWeekDay(iDay)
                                End If
                            End If
                        End If
                    Else
                        ' For a stored row, the new date and its weekday index are saved with
                        ' bChange=1, and the refresh handler is called.
                        iDay = CalendarUtils.iWeekDay(CDate(row.Cells("chDate").Value), True)
                        Dim rClass As New clsGenaral
                        sRes = rClass.ExecuteQuery(iUserId, sConnect, "update tblIMS_PersonnelTime set chDate='" & SqlText(row.Cells("chDate").Value) & "',iDay=" & iDay & ",bChange=1 where iId=" & iTimeId)
                        btnRefresh_Click(sender, e)
                    End If

                Case "chIn"
                    Dim sIn As String = ""
                    Dim sOut As String = ""
                    Dim sDef As String = ""
                    sIn = row.Cells("chIn").Value
                    sOut = row.Cells("chOut").Value
                    ' An orange weekday cell flags a row that still lacks its in or out time.
                    If sIn = "" Or sOut = "" Then
                        row.Cells("chWDay").Style.BackColor = Color.Orange
                    Else
                        row.Cells("chWDay").Style.BackColor = Color.White
                    End If
                    ' Times must be at least five characters, such as 08:30. A value like 8:30
                    ' (four characters) is rejected here, and so is an empty value.
                    If sIn.ToString.Length < 5 Then
                        msg.ShowMessage(0, ".فرمت ساعت ورود نوشته شده اشتباه می باشد.لطفاً آنرا با فرمت صحیح وارد نمایید" & vbCrLf & " فرمت 5 کرکتری مثل 08:30", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        row.Cells("chIn").Selected = True
                        Exit Sub
                    End If
                    If sIn <> "" And sOut <> "" Then
                        ' Times are compared as text. This matches clock order only because both
                        ' times are zero-padded HH:mm, for example "08:30" < "17:00".
                        If sIn > row.Cells("chOut").Value Then
                            msg.ShowMessage(0, ".زمان ورود نمی تواند بزرگتر از زمان خروج باشد لطفاً آنرا اصلاح نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        Else
                            ' The duration from CalculateDuration, which also gets the
                            ' particular-day flag, becomes the row's chDef. It stays empty while
                            ' either time is missing.
                            sDef = CalculateDuration(sIn, sOut, row.Cells("bParticularDay").Value)
                        End If
                    End If
                    ' The chIn back color holds one of three states: lblLate (late, not excused),
                    ' lblLateOk (late and excused), or btnIn (on time). A counter moves only when
                    ' the color actually changes. For example, a late cell with bLateOk ticked
                    ' turns from lblLate to lblLateOk, which gives txtLateNo -1 and txtLateOkNo
                    ' +1.
                    If sIn > txtLate.Text Then
                        If row.Cells("bLateOk").Value Then
                            If row.Cells("chIn").Style.BackColor <> lblLateOk.BackColor Then
                                If row.Cells("chIn").Style.BackColor = lblLate.BackColor Then txtLateNo.Text = Val(txtLateNo.Text) - 1
                                row.Cells("chIn").Style.BackColor = lblLateOk.BackColor
                                txtLateOkNo.Text = Val(txtLateOkNo.Text) + 1
                            End If
                        Else
                            If row.Cells("chIn").Style.BackColor <> lblLate.BackColor Then
                                If row.Cells("chIn").Style.BackColor = lblLateOk.BackColor Then txtLateOkNo.Text = Val(txtLateOkNo.Text) - 1
                                row.Cells("chIn").Style.BackColor = lblLate.BackColor
                                txtLateNo.Text = Val(txtLateNo.Text) + 1
                            End If
                        End If
                    Else
                        ' If clearing bLateOk changes its value, the handler runs first for the
                        ' bLateOk column and writes bLateOk=0 before the color checks below.
                        row.Cells("bLateOk").Value = False
                        If row.Cells("chIn").Style.BackColor = lblLateOk.BackColor Then
                            txtLateOkNo.Text = Val(txtLateOkNo.Text) - 1
                        Else
                            If row.Cells("chIn").Style.BackColor = lblLate.BackColor Then
                                txtLateNo.Text = Val(txtLateNo.Text) - 1
                            End If
                        End If
                        row.Cells("chIn").Style.BackColor = btnIn.BackColor
                    End If
                    ' A new row is inserted with the card number from txtKartNumber and the day
                    ' index derived from the weekday name, followed by six zero flags. The result
                    ' is either "Error" or the new id. Storing the id in iId makes later edits on
                    ' this row take the UPDATE path.
                    If iTimeId = 0 Then
                        Dim rClass As New clsPersonnelTime
                        Dim iDay As Integer = CalendarUtils.isDay(row.Cells("chWDay").Value)
                        sRes = rClass.Save(iUserId, sConnect, Val(txtKartNumber.Text), iDay, row.Cells("chDate").Value, sIn, sOut, sDef, "نزدن ورود و خروج", 0, 0, 0, 0, 0, 0)
                        If sRes = "Error" Then
                            msg.ShowMessage(0, "Error in Save time", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        Else
                            row.Cells("iId").Value = sRes
                        End If
                    Else
                        Dim rClass As New clsGenaral
                        ' This covers a stored row that has only a recorded clock-in (chInOld) and
                        ' no out, where the user enters an earlier in time. The recorded punch
                        ' becomes the out time. For example, with chInOld 09:10 and an entered
                        ' 08:00, the row gets chIn 08:00, chOut and chOutOld 09:10, chInOld is
                        ' cleared, and chDef is the 08:00–09:10 duration.
                        If sIn <> "" And row.Cells("chInOld").Value <> "" And sOut = "" And row.Cells("chOutOld").Value = "" And sIn < row.Cells("chInOld").Value Then
                            sDef = CalculateDuration(sIn, row.Cells("chInOld").Value, False)
                            sSql = "update tblIMS_PersonnelTime set chInOld='' " & ",chIn='" & SqlText(sIn) & "',chOutOld='" & SqlText(row.Cells("chInOld").Value) & "',chOut='" & SqlText(row.Cells("chInOld").Value) & "',chDef='" & SqlText(sDef) & "' where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            btnRefresh_Click(sender, e)
                            Exit Sub
                        Else
                            ' Otherwise only chIn and chDef are saved. Writing the chDef cell
                            ' afterwards re-enters this handler for chDef, which calls Sum.
                            sSql = "update tblIMS_PersonnelTime set chIn='" & SqlText(sIn) & "',chDef='" & SqlText(sDef) & "' where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            row.Cells("chDef").Value = sDef
                        End If
                    End If

                Case "bEndOk"
                    Dim rClass As New clsGenaral
                    ' bEndOk can be ticked only when the recorded out time is later than txtEnd,
                    ' or when there is no recorded out time. With any other recorded out time, the
                    ' tick is undone.
                    If row.Cells("bEndOk").Value = True Then
                        If row.Cells("chOutOld").Value > txtEnd.Text Then
                            sSql = "update tblIMS_PersonnelTime set bEndOk=1 where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            row.Cells("chOut").Style.BackColor = lblEndOk.BackColor
                            ' Ticking restores the recorded out time into chOut. That write
                            ' re-enters the chOut case, which saves it and recomputes chDef.
                            row.Cells("chOut").Value = row.Cells("chOutOld").Value
                        Else
                            If row.Cells("chOutOld").Value <> "" Then
                                row.Cells("bEndOk").Value = False
                            Else
                                sSql = "update tblIMS_PersonnelTime set bEndOk=1 where iId=" & iTimeId
                                sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                row.Cells("chOut").Style.BackColor = lblEndOk.BackColor
                            End If
                        End If
                    ElseIf row.Cells("bEndOk").Value = False Then
                        sSql = "update tblIMS_PersonnelTime set bEndOk=0 where iId=" & iTimeId
                        sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                        row.Cells("chOut").Style.BackColor = lblEnd.BackColor
                        ' Unticking resets chOut to txtEnd.Text. Through the chOut case, this
                        ' saves that time as the out time.
                        row.Cells("chOut").Value = txtEnd.Text
                    End If

                Case "chOut"
                    Dim sIn As String = ""
                    Dim sOut As String = ""
                    Dim sDef As String = ""
                    sIn = row.Cells("chIn").Value
                    sOut = row.Cells("chOut").Value
                    ' The length check comes before the orange flag here, and this case flags the
                    ' chDate cell, while the chIn case flags chWDay.
                    If sOut.ToString.Length < 5 Then
                        msg.ShowMessage(0, ".فرمت ساعت خروج نوشته شده اشتباه می باشد.لطفاً آنرا با فرمت صحیح وارد نمایید" & vbCrLf & " فرمت 5 کرکتری مثل 18:30", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        row.Cells("chOut").Selected = True
                        Exit Sub
                    End If
                    If sIn = "" Or sOut = "" Then
                        row.Cells("chDate").Style.BackColor = Color.Orange
                    Else
                        row.Cells("chDate").Style.BackColor = Color.White
                    End If
                    If sIn <> "" And sOut <> "" Then
                        If sIn > row.Cells("chOut").Value Then
                            msg.ShowMessage(0, ".زمان ورود نمی تواند بزرگتر از زمان خروج باشد لطفاً آنرا اصلاح نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        Else
                            sDef = CalculateDuration(sIn, sOut, row.Cells("bParticularDay").Value)
                        End If
                    End If
                    ' An out time later than txtEnd ticks bEndOk, and that write runs the bEndOk
                    ' case, which stores the flag.
                    If row.Cells("chOut").Value > txtEnd.Text Then
                        row.Cells("bEndOk").Value = True
                    End If
                    If iTimeId = 0 Then
                        Dim rClass As New clsPersonnelTime
                        Dim iDay As Integer = CalendarUtils.isDay(row.Cells("chWDay").Value)
                        ' The insert is the same as in the chIn case, so whichever time is typed
                        ' first on an unsaved row creates the record.
                        sRes = rClass.Save(iUserId, sConnect, Val(txtKartNumber.Text), iDay, row.Cells("chDate").Value, sIn, sOut, sDef, "نزدن ورود و خروج", 0, 0, 0, 0, 0, 0)
                        If sRes = "Error" Then
                            msg.ShowMessage(0, "Error in Save time", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        Else
                            row.Cells("iId").Value = sRes
                        End If
                    Else
                        Dim rClass As New clsGenaral
                        sSql = "update tblIMS_PersonnelTime set chOut='" & SqlText(sOut) & "',chDef='" & SqlText(sDef) & "' where iId=" & iTimeId
                        sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                    End If
                    ' With no recorded out punch and no card approval, the out time was entered by
                    ' hand and is shown in lblKart's fore color.
                    If row.Cells("chOutOld").Value = "" And row.Cells("bOutKartOk").Value = False Then
                        row.Cells("chOut").Style.ForeColor = lblKart.ForeColor
                    End If
                    row.Cells("chDef").Value = sDef

                Case "bLateOk"
                    Dim rClass As New clsGenaral
                    ' Ticking is accepted only for a late in time, and is otherwise reverted to
                    ' False. That revert re-enters this case and writes bLateOk=0. Unlike the chIn
                    ' case, this case does not change the late counters.
                    Select Case row.Cells("bLateOk").Value
                        Case True
                            If row.Cells("chIn").Value > txtLate.Text Then
                                sSql = "update tblIMS_PersonnelTime set bLateOk=1 where iId=" & iTimeId
                                sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                row.Cells("chIn").Style.BackColor = lblLateOk.BackColor
                            Else
                                row.Cells("bLateOk").Value = False
                            End If
                        Case False
                            sSql = "update tblIMS_PersonnelTime set bLateOk=0 where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            row.Cells("chIn").Style.BackColor = lblLate.BackColor
                    End Select

                Case "bInKartOk"
                    Dim rClass As New clsGenaral
                    ' An in-card approval only applies when there was no recorded in punch. Each
                    ' tick or untick moves one count between txtKartNo and txtKartOkNo.
                    Select Case row.Cells("bInKartOk").Value
                        Case True
                            If row.Cells("chInOld").Value = "" Then
                                sSql = "update tblIMS_PersonnelTime set bInKartOk=1 where iId=" & iTimeId
                                sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                row.Cells("chIn").Style.ForeColor = lblKartOk.ForeColor
                                txtKartNo.Text = Val(txtKartNo.Text) - 1
                                txtKartOkNo.Text = Val(txtKartOkNo.Text) + 1
                            Else
                                row.Cells("bInKartOk").Value = False
                            End If
                        Case False
                            sSql = "update tblIMS_PersonnelTime set bInKartOk=0 where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            row.Cells("chIn").Style.ForeColor = lblKart.ForeColor
                            txtKartNo.Text = Val(txtKartNo.Text) + 1
                            txtKartOkNo.Text = Val(txtKartOkNo.Text) - 1
                    End Select

                Case "bOutKartOk"
                    Dim rClass As New clsGenaral
                    ' Works like bInKartOk for the out time, but no counters are kept.
                    Select Case row.Cells("bOutKartOk").Value
                        Case True
                            If row.Cells("chOutOld").Value = "" Then
                                sSql = "update tblIMS_PersonnelTime set bOutKartOk=1 where iId=" & iTimeId
                                sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                row.Cells("chOut").Style.ForeColor = lblKartOk.ForeColor
                            Else
                                row.Cells("bOutKartOk").Value = False
                            End If
                        Case False
                            sSql = "update tblIMS_PersonnelTime set bOutKartOk=0 where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            row.Cells("chOut").Style.ForeColor = lblKart.ForeColor
                    End Select

                Case "bDailyWorkOk"
                    Dim rClass As New clsGenaral
                    ' A daily-work approval is accepted only when chDailyWork is empty.
                    Select Case row.Cells("bDailyWorkOk").Value
                        Case True
                            If row.Cells("chDailyWork").Value = "" Then
                                sSql = "update tblIMS_PersonnelTime set bDailyWorkOk=1 where iId=" & iTimeId
                                sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                row.Cells("chDailyWork").Style.BackColor = lblDailyWorkOk.BackColor
                            Else
                                row.Cells("bDailyWorkOk").Value = False
                            End If
                        Case False
                            sSql = "update tblIMS_PersonnelTime set bDailyWorkOk=0 where iId=" & iTimeId
                            sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                            row.Cells("chDailyWork").Style.BackColor = lblDailyWork.BackColor
                    End Select

                Case "bParticularDay"
                    Dim rClass As New clsGenaral
                    ' sSql1 collects the SET part for the single update after this Select.
                    Dim sSql1 As String = ""
                    Select Case row.Cells("bParticularDay").Value
                        Case False
                            ' Unticking restores the normal duration, computed with the
                            ' particular-day flag off, or an empty value if a time is missing.
                            If row.Cells("chIn").Value <> "" And row.Cells("chOut").Value <> "" Then
                                row.Cells("chDef").Value = CalculateDuration(row.Cells("chIn").Value, row.Cells("chOut").Value, False)
                            Else
                                row.Cells("chDef").Value = ""
                            End If
                            sSql1 = "bParticularDay=0,chDef='" & SqlText(row.Cells("chDef").Value) & "'"
                            row.Cells("chDef").Style.BackColor = btnIn.BackColor
                            ' The rows right below that have no date but do have an id are further
                            ' records of the same day. Each gets its own duration recomputed and
                            ' saved. The walk stops at the first dated row, the first row without
                            ' an id, or the end of the grid.
                            Dim Ai As Integer = e.RowIndex + 1
                            If Ai < dgTime.Rows.Count AndAlso dgTime.Rows(Ai).Cells("chDate").Value = "" Then
                                Do While Ai < dgTime.Rows.Count AndAlso (dgTime.Rows(Ai).Cells("chDate").Value = "" And dgTime.Rows(Ai).Cells("iId").Value <> "")
                                    If dgTime.Rows(Ai).Cells("chIn").Value <> "" And dgTime.Rows(Ai).Cells("chOut").Value <> "" Then
                                        dgTime.Rows(Ai).Cells("chDef").Value = CalculateDuration(dgTime.Rows(Ai).Cells("chIn").Value, dgTime.Rows(Ai).Cells("chOut").Value, False)
                                    Else
                                        dgTime.Rows(Ai).Cells("chDef").Value = ""
                                    End If
                                    sSql = "update tblIMS_PersonnelTime set chDef='" & SqlText(dgTime.Rows(Ai).Cells("chDef").Value) & "' where iId=" & CInt(Val(dgTime.Rows(Ai).Cells("iId").Value))
                                    sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                    Ai = Ai + 1
                                Loop
                            End If
                        Case True
                            ' An unsaved row is inserted with both times set to 08:00,
                            ' txtParticular.Text as its chDef, and flag values 0,1,0,1,1,1. The
                            ' handler then refreshes and exits, so the update below is skipped.
                            If iTimeId = 0 Then
                                Dim rClass1 As New clsPersonnelTime
                                Dim iDay1 As Integer = CalendarUtils.isDay(row.Cells("chWDay").Value)
                                sRes = rClass1.Save(iUserId, sConnect, Val(txtKartNumber.Text), iDay1, row.Cells("chDate").Value, "08:00", "08:00", txtParticular.Text, "", 0, 1, 0, 1, 1, 1)
                                btnRefresh_Click(sender, e)
                                Exit Sub
                            Else
                                ' For a stored row, the duration becomes txtParticular.Text. Each
                                ' approval box whose condition holds is ticked, and every tick
                                ' re-enters its own case, which saves that flag.
                                sSql1 = "bParticularDay=1,chDef='" & SqlText(txtParticular.Text) & "'"
                                row.Cells("chDef").Value = txtParticular.Text
                                row.Cells("chDef").Style.BackColor = lblParticularDay.BackColor
                                If row.Cells("chIn").Value > txtLate.Text Then
                                    row.Cells("bLateOk").Value = True
                                End If
                                If row.Cells("chInOld").Value = "" Then
                                    row.Cells("bInKartOk").Value = True
                                End If
                                If row.Cells("chOutOld").Value > txtEnd.Text Then
                                    row.Cells("bEndOk").Value = True
                                End If
                                If row.Cells("chOutOld").Value = "" Then
                                    row.Cells("bOutKartOk").Value = True
                                End If
                                If row.Cells("chDailyWork").Value = "" Then
                                    row.Cells("bDailyWorkOk").Value = True
                                End If
                                ' Further records of the same day count for nothing on a
                                ' particular day, so each is saved with chDef 00:00.
                                Dim Ai As Integer = e.RowIndex + 1
                                If Ai < dgTime.Rows.Count AndAlso dgTime.Rows(Ai).Cells("chDate").Value = "" Then
                                    Do While Ai < dgTime.Rows.Count AndAlso (dgTime.Rows(Ai).Cells("chDate").Value = "" And dgTime.Rows(Ai).Cells("iId").Value <> "")
                                        dgTime.Rows(Ai).Cells("chDef").Value = "00:00"
                                        sSql = "update tblIMS_PersonnelTime set chDef='" & SqlText(dgTime.Rows(Ai).Cells("chDef").Value) & "' where iId=" & CInt(Val(dgTime.Rows(Ai).Cells("iId").Value))
                                        sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)
                                        Ai = Ai + 1
                                    Loop
                                End If
                            End If
                    End Select
                    ' A single update writes the flag and duration gathered in sSql1.
                    sSql = "update tblIMS_PersonnelTime set " & sSql1 & " where iId=" & iTimeId
                    sRes = rClass.ExecuteQuery(iUserId, sConnect, sSql)

                Case "chDef"
                    ' Every change to chDef calls Sum, including the ones written by the cases
                    ' above.
                    Sum()

                Case "chDes"
                    ' Descriptions are saved only for rows that already have a stored id.
                    If iTimeId = 0 Then Exit Sub
                    Dim uClass As New clsGenaral
                    sSql = "update tblIMS_PersonnelTime set " & "chDes='" & SqlText(row.Cells("chDes").Value) & "' where iId=" & iTimeId
                    sRes = uClass.ExecuteQuery(iUserId, sConnect, sSql)

            End Select
            row = Nothing
        Catch ex As Exception
            ' Any exception is logged through bug.Save with the form title and handler name. The
            ' user sees no message, and updates already run before the failure stay in place.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "dgTime_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try

    End Sub
End Class
