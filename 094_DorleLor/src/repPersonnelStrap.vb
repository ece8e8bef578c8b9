''' <summary>
''' Shows a payroll-strip report from tblIMS_PersonnelStrap for all personnel or one person, over a
''' whole period, one year or one month. Load checks the licence, fills the year list and the
''' parallel name and id combos, selects a default month, reads the standard work hours and limits
''' users without access to their own record. btnRefresh_Click builds the SQL into the shared field
''' sQ and starts a BackgroundWorker; DoWork fills a DataTable and the completed handler binds it,
''' totals it into labels and replays any refresh that was deferred. Ticking the bAccHidden checkbox
''' in the report or manual-gratuity grid stores the flag and adjusts the totals, and selecting a
''' report row loads both gratuity grids.
''' </summary>
Public Class repPersonnelStrap
    ''' <summary>
    ''' sRes is reused by several methods for the delimited reply of the data helpers. iWH is the
    ''' standard monthly work hours read at load. sQ carries the report SQL from btnRefresh_Click to
    ''' the worker thread. iFarsiDate is the server date with its slashes removed, read as digits:
    ''' the first four are the year and digits five and six are the month.
    ''' </summary>
    Dim sRes As String, iMonth As Integer, iWH As Integer, sQ As String, iUserId As Integer, iFarsiDate As Integer
    Dim sConnect As String, sUserAccess As String
    ''' <summary>
    ''' Set when a refresh is asked for while the worker is still running; the completed handler's
    ''' Finally clears it and runs the refresh again, so the newest filter is applied last.
    ''' </summary>
    Dim bRefreshPending As Boolean
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)

        ' This call is required by the designer.
        iUserId = UserId
        ' Connection string, user id and access string are stored before InitializeComponent, and
        ' every later query and access check reads them.
        sConnect = ConnectionString
        sUserAccess = UserAccess
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub repPersonnelStrap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When the licence check fails, nothing is loaded and the form closes itself instead.
        If TFLicenceGeneralTools.clsCheck.CheckIMS2(sConnect, True) = True Then
            Try

                Dim ObjVersion As New NorvivexShowVerion.Version
                Text = Text & " نسخه :" & ObjVersion.VersionCaption("DorleLor")

                Dim tSql As New DalteZa.clsSQL
                ' This local sRes hides the field of the same name, so the replies read during
                ' load do not overwrite the shared field.
                Dim sRes As String = tSql.SQLDateP(iUserId, sConnect)
                ' The date comes back as year/month/day with slashes; removing them and applying
                ' Val gives an integer whose digits are year, two-digit month and two-digit day.
                iFarsiDate = Val(Replace(sRes, "/", ""))

                Me.Top = 0
                Dim tLng As String = "00000429"
                ' Switches the input language to the keyboard layout with this identifier; the
                ' second argument is the activation flag passed to the API.
                LoadKeyboardLayout(tLng, 1)

                ' Fill_U must fill cmbU and cmbUCd before the access block below selects the
                ' user's own id in cmbUCd.
                Fill_U()
                txtDate.Text = chDay
                mskDate.Text = iFarsiDate

                FaMonthView1.DefaultCulture = FaMonthView1.PersianCulture
                FaMonthView1.DefaultCalendar = FaMonthView1.PersianCalendar

                Dim tGen As New DalteZa.clsGenaral
                ' The reply holds one year per "~"-terminated item, ordered by year, so the last
                ' entry of cmbYear is the latest year. "Z1" and "Error" are the helper's replies
                ' for no rows and for a failure.
                sRes = tGen.GeneralQuery_asM(iUserId, sConnect, "select distinct iYear M1 from tblIMS_PersonnelStrap order by iYear", -1)
                If sRes <> "Z1" And sRes <> "Error" Then
                    Dim ArrRes() As String = Split(sRes, "~")
                    ' The loop stops one short of UBound because the reply ends with "~", which
                    ' leaves an empty last element after Split.
                    For i As Integer = 0 To UBound(ArrRes) - 1
                        cmbYear.Items.Add(Val(ArrRes(i)))
                    Next
                End If

                ' Taking the left six digits and then the right two leaves the month; with month
                ' 05 the result is 5.
                iMonth = Strings.Left(iFarsiDate, 6)
                iMonth = Strings.Right(iMonth, 2)
                ' The default report is the month before the current one. cmbAz index 0 is month
                ' 1, because btnRefresh_Click uses SelectedIndex + 1 as the month, so month 5
                ' selects index 3, which is month 4. In month 1 the 12th month is selected with
                ' the last year in the list.
                If iMonth = 1 Then
                    cmbYear.SelectedIndex = cmbYear.Items.Count - 1
                    cmbAz.SelectedIndex = 11
                Else
                    cmbYear.SelectedItem = Val(Strings.Left(iFarsiDate, 4))
                    cmbAz.SelectedIndex = iMonth - 2
                End If

                ' Reads the work hours from the newest options row; dgRep_CellValueChanged treats
                ' hours above this value as overtime.
                sRes = tGen.GeneralQuery_asM(iUserId, sConnect, "select iWorkHour M from tblIMS_Options where iId =(SELECT MAX(iId) FROM tblIMS_Options)")
                If sRes <> "Z1" And sRes <> "Error" Then
                    iWH = sRes
                End If

                ' Users with neither full access nor an entry for this report see only their own
                ' record. Checking rbPersonnel raises its CheckedChanged handler, which enables
                ' cmbU, so the order matters: cmbU.Enabled = False has to come after it. Selecting
                ' the id in cmbUCd syncs cmbU through the SelectedIndexChanged handlers, and
                ' cmbU's handler then runs a refresh.
                If InStr(sUserAccess, "~bFullAccess|3") = 0 Then
                    If InStr(sUserAccess, "~repPersonnelStrap|") = 0 Then
                        rbAllPersonnel.Visible = False
                        rbPersonnel.Checked = True
                        cmbUCd.SelectedItem = iUserId.ToString
                        cmbU.Enabled = False
                    End If
                End If
                Dim objLog As New DalteZa.clsLogin
                ' Records that this user opened the report.
                objLog.Save(iUserId, sConnect, My.User.Name, "repPersonnelStrap", "Load", "گزارش فیش حقوقی پرسنل")
            Catch ex As Exception
                bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\repPersonnelStrap_Load", "", "", 7, 0, "", True, 0)
            End Try
        Else
            ' The close is queued with BeginInvoke so it runs after Load returns, instead of
            ' closing the form while it is still inside its own Load event.
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseMe))
            Exit Sub
        End If
    End Sub
    Private Sub CloseMe()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills cmbU with names and cmbUCd with the matching ids, keeping the same index in both,
    ''' because the two combos are synced by SelectedIndex only. Each reply item has the form
    ''' "id|name", and only people who already have strap rows are listed.
    ''' </summary>
    Public Sub Fill_U()
        Try
            Dim tGen As New DalteZa.clsGenaral
            sRes = tGen.GeneralQuery_asM(iUserId, sConnect, "SELECT DISTINCT tblIMS_PersonnelStrap.iUserId M1, C.chName + ' ' + C.chPFName AS M2 FROM tblIMS_PersonnelStrap INNER JOIN tblIMS_CompanyPerson C ON C.iId = tblIMS_PersonnelStrap.iUserId ORDER BY M2", 2)
            Select Case sRes
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case Is <> ""
                    Dim ArrRes() As String, tRow() As String
                    ArrRes = Split(sRes, "~")
                    ' Index 0 holds a blank name paired with id -1, so the real entries start at
                    ' index 1 in both lists.
                    cmbU.Items.Add("")
                    cmbUCd.Items.Add("-1")
                    For i As Integer = 0 To UBound(ArrRes) - 1
                        tRow = Split(ArrRes(i), "|")
                        cmbU.Items.Add(tRow(1))
                        cmbUCd.Items.Add(tRow(0))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_U", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' A one-person report needs a selected id, because the id is built into the WHERE clause
        ' below.
        If rbPersonnel.Checked = True And cmbUCd.SelectedIndex = -1 Then
            msg.ShowMessage(0, ".لطفاً نام پرسنلی را که می خواهید از آن گزارش بگیرید مشخص کنید", "گزارش پرسنلی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        ' RunWorkerAsync would throw while the worker is busy, so the request is only flagged and
        ' replayed when the current run completes.
        If bwOffLineCallInfo.IsBusy Then
            bRefreshPending = True
            Exit Sub
        End If
        dgGratuity.Rows.Clear()
        dgGratuityManual.Rows.Clear()
        ' First the person filter is made as an "and" fragment. Each period branch below then
        ' either puts a WHERE in front of it or, for the whole period, replaces it with a WHERE of
        ' its own. For example, month index 2 of year 1400 for id 7 gives " where P.iYear=1400 and
        ' P.iMonth=3 and P.iUserId=7".
        If rbAllPersonnel.Checked = True Then
            sQ = ""
            Me.Text = " تمام پرسنل "
        Else
            sQ = " and P.iUserId=" & CInt(cmbUCd.SelectedItem)
            Me.Text = " خانم/آقای " & cmbU.SelectedItem
        End If
        If rbAll.Checked = True Then
            sQ = IIf(rbAllPersonnel.Checked = True, "", " where P.iUserId=" & CInt(cmbUCd.SelectedItem))
            Me.Text = "گزارش جامع فیش حقوقی " & Me.Text

        ElseIf rbMonth.Checked = True Then
            ' When no year is selected, the month filter matches that month in every year. Me.Text
            ' is then replaced rather than extended, so the title holds only the month.
            If cmbYear.SelectedIndex = -1 Then
                sQ = " where P.iMonth=" & cmbAz.SelectedIndex + 1 & sQ
                Me.Text = "گزارش ماه " & cmbAz.SelectedItem
            Else
                sQ = " where P.iYear=" & CInt(cmbYear.SelectedItem) & " and P.iMonth=" & cmbAz.SelectedIndex + 1 & sQ
                Me.Text = "گزارش ماه " & cmbAz.SelectedItem & " سال " & cmbYear.SelectedItem & Me.Text
            End If

        ElseIf rbYear.Checked = True Then
            sQ = " where P.iYear=" & CInt(cmbYear.SelectedItem) & sQ
            Me.Text = "گزارش سال " & cmbYear.SelectedItem & Me.Text
        End If

        ' The completed handler and the other grid handlers look up columns by these aliases, so
        ' renaming an alias means changing those lookups as well. bAccHidden becomes the checkbox
        ' column that excludes a row from the totals.
        sQ = "SELECT P.iUserId,P.iId,P.bAccHidden 'م',C.chName + ' ' + C.chPFName 'نام',P.iYear 'سال',P.iMonth,F.chDes 'ماه',P.iWorkDateNo 'تعدادروز', P.iHourSum 'ساعت کار',P.iHourPrice 'ساعتی',P.iBaseSalary 'حقوق پایه',P.iSalary 'حقوق',iEidi 'عیدی' ,iLateOkNo 'تاخیر ورود موجه',iLateNo 'تاخیر ورود غیرموجه',iEndOkNo 'تاخیر خروج موجه',iEndNo 'تاخیر خروج غیرموجه',iDailyWorkOkNo 'نبود گزارش کار موجه',iDailyWorkNo 'نبود گزارش کار غیرموجه',iKartOkNo 'نزدن کارت موجه',iKartNo 'نزدن کارت غیرموجه',iParticularDayNo 'روز ویژه',iIncreaseHour 'اضافه کاری' " & _
             " FROM tblIMS_PersonnelStrap P " & _
             "INNER JOIN tblIMS_CompanyPerson C ON C.iId = P.iUserId " & _
             "inner join tblIMS_FixMonth F on P.iMonth=F.iCd " & sQ & " order by P.iUserId,P.iYear,P.iMonth"

        Try
            ' The DataSource is cleared first because Rows.Clear is not allowed on a data-bound
            ' DataGridView.
            dgRep.DataSource = Nothing
            dgRep.Rows.Clear()
            Me.Cursor = Cursors.WaitCursor
            grpWait2.Visible = True
            ' A request made while a previous load is still running is deferred by the check
            ' above and re-run when that load completes. Other exceptions are caught and
            ' logged here.
            bwOffLineCallInfo.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnRefresh_Click", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on the worker thread and reads the field sQ, which btnRefresh_Click must finish
    ''' building before it calls RunWorkerAsync. On an exception e.Result stays Nothing, so the
    ''' completed handler shows an error message and hides the wait panel.
    ''' </summary>
    Private Sub bwOffLineCallInfo_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwOffLineCallInfo.DoWork
        Try
            cn = Connect.ConnectDB(sConnect)
            Dim da As SqlClient.SqlDataAdapter
            cmd = New SqlClient.SqlCommand(sQ, cn)
            da = New SqlClient.SqlDataAdapter
            Dim DT As New DataTable
            da.SelectCommand = cmd
            da.Fill(DT)
            e.Result = DT
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwOffLineCallInfo_DoWork", "", "", 7, 0, "", True, 0)
        Finally
            ' The connection is closed whether or not the fill succeeded.
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Sub

    Private Sub bwOffLineCallInfo_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwOffLineCallInfo.RunWorkerCompleted
        Try
            Dim i As Integer, j As Integer, iC As Integer = 0, iSalarySum As Integer, iHoursum As Integer, iLateOK As Integer, iLate As Integer, iEndOk As Integer, iEnd As Integer
            Dim iDailyWorkOk As Integer, iDailyWork As Integer, iKartOk As Integer, iKart As Integer, iParticularDay As Integer, iEidiSum As Integer
            Dim iWorkDatesum As Integer, iIncreaseHour As Integer
            ' A Nothing result means DoWork caught an exception and logged it, so only the wait
            ' state is undone and an error is shown.
            If e.Result Is Nothing Then
                Me.Cursor = Cursors.Default
                grpWait2.Visible = False
                msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            With dgRep
                .DataSource = e.Result
                Me.Cursor = Cursors.Default
                If rbPersonnel.Checked = True Then
                    .Columns("نام").Visible = False
                Else
                    .Columns("نام").Width = 100
                End If
                .Columns("نام").Frozen = True
                .Columns("م").Width = 40
                .Columns("م").Frozen = True
                .Columns("iId").Visible = False
                .Columns("سال").Width = 40
                If rbYear.Checked = True Then
                    .Columns("سال").Visible = False
                End If
                .Columns("iMonth").Visible = False
                .Columns("ماه").Width = 55
                .Columns("ساعتی").Width = 55
                .Columns("تعدادروز").Width = 65
                .Columns("ساعت کار").Width = 65
                .Columns("حقوق").Width = 85
                If rbMonth.Checked = True Then
                    .Columns("ماه").Visible = False
                    .Columns("سال").Visible = False
                End If
                .Columns("iUserId").Visible = False

                ' Every column is made read-only except the bAccHidden checkbox, so that checkbox
                ' is the only edit that can raise dgRep_CellValueChanged.
                For j = 0 To .Columns.Count - 1
                    .Columns(j).ReadOnly = True
                Next
                .Columns("م").ReadOnly = False
                .Refresh()

                ' The late, missing-report, missing-card, special-day and eidi counts are summed
                ' over all rows. Hours, salary, work days, overtime and the row count are summed
                ' only over rows whose bAccHidden is false. Only positive salaries are added to
                ' the salary total.
                For i = 0 To .Rows.Count - 1
                    iLateOK = iLateOK + .Rows(i).Cells("تاخیر ورود موجه").Value
                    iLate = iLate + .Rows(i).Cells("تاخیر ورود غیرموجه").Value
                    iEndOk = iEndOk + .Rows(i).Cells("تاخیر خروج موجه").Value
                    iEnd = iEnd + .Rows(i).Cells("تاخیر خروج غیرموجه").Value
                    iDailyWorkOk = iDailyWorkOk + .Rows(i).Cells("نبود گزارش کار موجه").Value
                    iDailyWork = iDailyWork + .Rows(i).Cells("نبود گزارش کار غیرموجه").Value
                    iKartOk = iKartOk + .Rows(i).Cells("نزدن کارت موجه").Value
                    iKart = iKart + .Rows(i).Cells("نزدن کارت غیرموجه").Value
                    iParticularDay = iParticularDay + .Rows(i).Cells("روز ویژه").Value
                    iEidiSum = iEidiSum + .Rows(i).Cells("عیدی").Value
                    If .Rows(i).Cells("م").Value Then
                        .Rows(i).DefaultCellStyle.BackColor = Color.Pink
                    Else
                        iC = iC + 1
                        iHoursum = iHoursum + .Rows(i).Cells("ساعت کار").Value
                        If .Rows(i).Cells("حقوق").Value > 0 Then
                            iSalarySum = iSalarySum + .Rows(i).Cells("حقوق").Value
                        End If
                        iWorkDatesum = iWorkDatesum + .Rows(i).Cells("تعدادروز").Value
                        iIncreaseHour = iIncreaseHour + .Rows(i).Cells("اضافه کاری").Value
                    End If
                    ' Each row gets its back colour from whether its index is even or odd, set
                    ' after the pink colour for hidden rows.
                    Select Case i Mod 2
                        Case 0
                            dgRep.Rows(i).DefaultCellStyle.BackColor = Color.LightYellow
                        Case 1
                            dgRep.Rows(i).DefaultCellStyle.BackColor = Color.LightCyan
                    End Select
                Next
            End With
            lblLateOkNo.Text = iLateOK
            lblLateNo.Text = iLate
            lblEndOkNo.Text = iEndOk
            lblEndNo.Text = iEnd
            lblDailyWorkOkNo.Text = iDailyWorkOk
            lblDailyWorkNo.Text = iDailyWork
            lblKartOkNo.Text = iKartOk
            lblKartNo.Text = iKart
            lblParticularDayNo.Text = iParticularDay
            ' With the "###,###" format, zero is shown as an empty string and 1234567 as
            ' "1,234,567". For that reason dgRep_CellValueChanged treats an empty salary label as
            ' 0.
            lblEidi.Text = iEidiSum.ToString("###,###")
            lblWorkDateNo.Text = iWorkDatesum
            lblIncreaseHour.Text = iIncreaseHour
            lblHourSum.Text = iHoursum
            lblSalarySum.Text = iSalarySum.ToString("###,###")
            lblCount.Text = iC
            ' For a year report with no eidi recorded, the eidi label shows the salary total
            ' divided by 12, with the fraction dropped by Fix. For example, 1200005 gives 100,000.
            If rbYear.Checked = True And iEidiSum = 0 Then
                lblEidi.Text = Fix(iSalarySum / 12).ToString("###,###")
            End If

            grpWait2.Visible = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwOffLineCallInfo_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        Finally
            ' The deferred refresh runs here after the worker has finished, so calling
            ' RunWorkerAsync again is allowed.
            If bRefreshPending Then
                bRefreshPending = False
                btnRefresh_Click(Nothing, EventArgs.Empty)
            End If
        End Try
    End Sub

    Private Sub rbPersonnel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPersonnel.CheckedChanged
        ' The name combo can only be used while the single-person option is checked.
        cmbU.Enabled = rbPersonnel.Checked
    End Sub

    Private Sub rbYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbYear.CheckedChanged
        ' A year report has no month, so the month combo is turned off.
        cmbAz.Enabled = Not rbYear.Checked
    End Sub

    Private Sub cmbU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        ' Copies the index to the id combo. Its handler sets cmbU back to the same index, and that
        ' raises no further event because the index does not change.
        cmbUCd.SelectedIndex = cmbU.SelectedIndex
        dgSalary.Rows.Clear()
        ' Without full access, UserAcc decides whether this user may view the chosen person; when
        ' it refuses, the salary grid stays empty and no refresh runs.
        If InStr(sUserAccess, "~bFullAccess|3") = 0 Then
            Dim tIMS As New DalteZa.clsIMS_Module
            If tIMS.UserAcc(iUserId, sConnect, cmbUCd.SelectedItem, IIf(InStr(sUserAccess, "~bFullAccess|3") = 0, False, True)) = False Then
                Exit Sub
            End If
        End If
        If rbPersonnel.Checked = True And cmbUCd.SelectedIndex <> -1 Then
            Dim TIms As New DalteZa.clsIMS_Module
            TIms.Fill_Salary(cmbUCd.SelectedItem, sConnect, dgSalary)
        End If
        ' Choosing a person refreshes the report right away, using the period options currently
        ' set.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub dgRep_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgRep.CellValueChanged
        Try
            ' Only the bAccHidden checkbox column changes the totals and the stored flag.
            If dgRep.Columns(e.ColumnIndex).Name <> "م" Then
                Exit Sub
            End If
            Dim iI As Integer = e.RowIndex, iC As Integer = 1, sRes As String
            Dim tGen As New DalteZa.clsGenaral
            With dgRep.Rows(iI)

                ' Checking the box takes the row's hours, salary and work days off the totals. It
                ' also takes off the hours above iWH: with iWH 176 and 190 hours, 14 is taken off
                ' the overtime. The flag 1 is then stored and the report reloaded, and that reload
                ' recomputes all the totals.
                If .Cells("م").Value Then
                    .DefaultCellStyle.BackColor = Color.Pink
                    lblHourSum.Text = lblHourSum.Text - .Cells("ساعت کار").Value
                    lblSalarySum.Text = IIf(lblSalarySum.Text = "", "0", lblSalarySum.Text) - .Cells("حقوق").Value
                    lblWorkDateNo.Text = lblWorkDateNo.Text - .Cells("تعدادروز").Value
                    If .Cells("ساعت کار").Value > iWH Then
                        lblIncreaseHour.Text = lblIncreaseHour.Text - (.Cells("ساعت کار").Value - iWH)
                    End If
                    sRes = tGen.ExecuteQuery(iUserId, sConnect, "update tblIMS_PersonnelStrap set bAccHidden=" & iC & " where iId=" & CInt(.Cells("iId").Value))
                    btnRefresh_Click(sender, e)
                Else
                    .DefaultCellStyle.BackColor = Color.White
                    lblHourSum.Text = lblHourSum.Text + .Cells("ساعت کار").Value
                    lblSalarySum.Text = IIf(lblSalarySum.Text = "", "0", lblSalarySum.Text) + .Cells("حقوق").Value
                    lblWorkDateNo.Text = lblWorkDateNo.Text + .Cells("تعدادروز").Value
                    If .Cells("ساعت کار").Value > iWH Then
                        lblIncreaseHour.Text = lblIncreaseHour.Text + (.Cells("ساعت کار").Value - iWH)
                    End If
                    iC = 0
                    sRes = tGen.ExecuteQuery(iUserId, sConnect, "update tblIMS_PersonnelStrap set bAccHidden=" & iC & " where iId=" & CInt(.Cells("iId").Value))
                    lblCount.Text = Val(lblCount.Text) + 1
                End If
            End With
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgRep_CellValueChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub dgRep_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgRep.SelectionChanged
        Try
            ' SelectedRows is empty when only cells are selected, and the two fill methods read
            ' SelectedRows(0), so they are skipped in that case.
            If dgRep.SelectedRows.Count = 0 Then
                Exit Sub
            End If
            Fill_Gratuity()
            Fill_GratuityManual()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgRep_SelectionChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the gratuity items of the selected strap row, looked up by its iId. Each reply item is
    ''' split on "|", and its second field chooses between the addition and the deduction label.
    ''' </summary>
    Private Sub Fill_Gratuity()
        Try
            dgGratuity.Rows.Clear()
            Dim tPersonnelTime As New DalteZa.clsPersonnelTime
            sRes = tPersonnelTime.Load_Gratuity(iUserId, sConnect, dgRep.SelectedRows(0).Cells("iId").Value)
            Select Case sRes
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case Is <> ""
                    Dim tRes() As String = Split(sRes, "~"), tRow() As String
                    For i As Integer = 0 To UBound(tRes) - 1
                        tRow = Split(tRes(i), "|")
                        dgGratuity.Rows.Add(New String() {tRow(0), IIf(tRow(1) = True, "اضافه", "کسر"), tRow(2), tRow(3)})
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_Gratuality", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the manual gratuity items that match the year, month and person of the selected report
    ''' row. The fields are put into the grid in the order 0, 4, label, 2, 3, so the amount used by
    ''' dgGratuityManual_CellValueChanged as Cells(4) is reply field 3.
    ''' </summary>
    Private Sub Fill_GratuityManual()
        Try
            dgGratuityManual.Rows.Clear()
            Dim tPersonnelTime As New DalteZa.clsPersonnelTime
            ' i holds the selected row index only until the query below is built; after that the
            ' loop reuses it as its counter.
            Dim i As Integer = dgRep.SelectedRows(0).Index
            sRes = tPersonnelTime.Load_GratuityManual(iUserId, sConnect, dgRep.Rows(i).Cells("سال").Value, dgRep.Rows(i).Cells("iMonth").Value, dgRep.Rows(i).Cells("iUserId").Value)
            Select Case sRes
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case Is <> ""
                    Dim tRes() As String = Split(sRes, "~"), tRow() As String
                    For i = 0 To UBound(tRes) - 1
                        tRow = Split(tRes(i), "|")
                        dgGratuityManual.Rows.Add(New String() {tRow(0), tRow(4), IIf(tRow(1) = True, "اضافه", "کسر"), tRow(2), tRow(3)})
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_GratuityManual", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub rbAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        ' The whole-period report has no year or month filter, so both combos are turned off.
        cmbYear.Enabled = Not rbAll.Checked
        cmbAz.Enabled = Not rbAll.Checked
    End Sub

    Private Sub cmbUCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUCd.SelectedIndexChanged
        ' Keeps the name combo at the same index as the id combo; no event repeats, because
        ' setting an index that is already selected raises nothing.
        cmbU.SelectedIndex = cmbUCd.SelectedIndex
    End Sub

    Private Sub dgGratuityManual_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgGratuityManual.CellValueChanged
        Try
            If dgGratuityManual.SelectedRows.Count = 0 Then
                Exit Sub
            End If
            If dgGratuityManual.Columns(e.ColumnIndex).Name <> "م" Then
                Exit Sub
            End If

            Dim iI As Integer = e.RowIndex, sRes As String
            Dim tGen As New DalteZa.clsGenaral
            With dgGratuityManual.Rows(iI)

                ' Hiding an item stores bAccHidden=1 and reverses its effect on the salary total:
                ' an addition is subtracted and a deduction is added. Unhiding stores 0 and
                ' applies the item again. The amount is read from cell index 4.
                If .Cells("م").Value Then
                    .DefaultCellStyle.BackColor = Color.Pink
                    sRes = tGen.ExecuteQuery(iUserId, sConnect, "update tblIMS_PersonnelStrapGratuityManual set bAccHidden=1 where iId=" & CInt(.Cells("iId").Value))
                    If .Cells("اضافه/کسر").Value = "اضافه" Then
                        lblSalarySum.Text = Val(lblSalarySum.Text) - .Cells(4).Value
                    Else
                        lblSalarySum.Text = Val(lblSalarySum.Text) + .Cells(4).Value
                    End If

                Else
                    .DefaultCellStyle.BackColor = Color.White
                    sRes = tGen.ExecuteQuery(iUserId, sConnect, "update tblIMS_PersonnelStrapGratuityManual set bAccHidden=0 where iId=" & CInt(.Cells("iId").Value))
                    If .Cells("اضافه/کسر").Value = "اضافه" Then
                        lblSalarySum.Text = Val(lblSalarySum.Text) + .Cells(4).Value
                    Else
                        lblSalarySum.Text = Val(lblSalarySum.Text) - .Cells(4).Value
                    End If
                End If
            End With
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgGratuityManual_CellValueChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
End Class
