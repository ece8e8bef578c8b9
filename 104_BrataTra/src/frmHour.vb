Imports System.Data.SqlClient
Imports System.Globalization
Imports DalteZa
Imports BrataTra

Namespace Global.Norvivex5WeekHour

    ''' <summary>
    ''' Weekly work-hour picker opened by frmDailyWork.btnWorkHour: one week of a Persian month, a
    ''' row per day and a column per two-hour slot. Double-clicking a slot marks it; closing the
    ''' form writes the marked slots to PersianDateHelper.sWorkHour as "day|date|hour~" records
    ''' (read by frmDailyWork.SaveWorkHour) and sets the first one into the caller's alarm date and
    ''' hour. Slots already booked for the user in tblIMS_WorkHour are shown as "#".
    ''' </summary>
    Public Class frmHour
        Inherits Form
        Private ReadOnly sConnect As String
        Private ReadOnly iUserId As Integer
        Private ReadOnly mskDate As FarsiLibrary.Win.Controls.FADatePicker
        Private ReadOnly nH As NumericUpDown
        Private ReadOnly pc As New PersianCalendar
        Private ReadOnly sSlots() As String = {"-08", "08-10", "10-12", "12-14", "14-16", "16-18", "18-20", "20-"}
        Friend WithEvents dgHour As New DataGridView
        Friend lblYear As New Label, lblMonth As New Label, lblWeek As New Label
        Friend WithEvents btnYearL As New Button, btnYearR As New Button, btnMonthL As New Button, btnMonthR As New Button, btnWeekL As New Button, btnWeekR As New Button

        Public Sub New(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal UserAccess As String, Optional ByVal mskAlarmDate As FarsiLibrary.Win.Controls.FADatePicker = Nothing, Optional ByVal nHour As NumericUpDown = Nothing)
            sConnect = ConnectionString
            iUserId = iUId
            mskDate = mskAlarmDate
            nH = nHour
            Text = "ساعات کاری هفته"
            RightToLeft = RightToLeft.Yes
            Size = New Size(760, 330)
            Dim x As Integer = 10
            For Each c As Control In New Control() {btnYearL, lblYear, btnYearR, btnMonthL, lblMonth, btnMonthR, btnWeekL, lblWeek, btnWeekR}
                c.SetBounds(x, 8, If(TypeOf c Is Label, 80, 26), 24)
                x += c.Width + 4
                Controls.Add(c)
            Next
            btnYearL.Text = "<" : btnMonthL.Text = "<" : btnWeekL.Text = "<"
            btnYearR.Text = ">" : btnMonthR.Text = ">" : btnWeekR.Text = ">"
            dgHour.SetBounds(10, 40, 725, 240)
            dgHour.AllowUserToAddRows = False
            dgHour.ReadOnly = True
            dgHour.Columns.Add("chDay1", "روز")
            dgHour.Columns.Add("chDate", "تاریخ")
            For Each s As String In sSlots
                dgHour.Columns.Add("slot" & s, s)
            Next
            Controls.Add(dgHour)
            Dim d As Date = Date.Now
            lblYear.Text = pc.GetYear(d)
            lblMonth.Text = sMonth(pc.GetMonth(d))
            lblWeek.Text = GetWeekName((pc.GetDayOfMonth(d) - 1) \ 7 + 1)
            Fill_dgHour()
        End Sub

        Private Function iWeek() As Integer
            For i As Integer = 1 To 5
                If GetWeekName(i) = lblWeek.Text Then Return i
            Next
            Return 1
        End Function

        ''' <summary>Shows the days of the chosen week and the slots already booked for the user.</summary>
        Friend Sub Fill_dgHour()
            dgHour.Rows.Clear()
            Dim iY As Integer = lblYear.Text, iM As Integer = iMonth(lblMonth.Text)
            Dim iLast As Integer = Math.Min(iWeek() * 7, pc.GetDaysInMonth(iY, iM))
            Dim sBooked As String = ""
            Dim sFrom As String = iY & "/" & Format(iM, "00") & "/" & Format((iWeek() - 1) * 7 + 1, "00")
            Dim sTo As String = iY & "/" & Format(iM, "00") & "/" & Format(iLast, "00")
            Try
                Using cn As SqlConnection = New clsConnectDB().ConnectDB(sConnect)
                    Dim cmd As New SqlCommand("select H.chDate,H.chHour from tblIMS_WorkHour H inner join tblIMS_Work W on W.iId=H.iWorkId where W.iPId=@u and H.chDate>=@f and H.chDate<=@t", cn)
                    cmd.Parameters.AddWithValue("@u", iUserId)
                    cmd.Parameters.AddWithValue("@f", sFrom)
                    cmd.Parameters.AddWithValue("@t", sTo)
                    Using dr As SqlDataReader = cmd.ExecuteReader()
                        While dr.Read()
                            sBooked &= dr(0) & "|" & dr(1) & "~"
                        End While
                    End Using
                End Using
            Catch ex As Exception
                Call New clsBug().Save(iUserId, sConnect, BrataTra.My.User.Name, Text & "\Fill_dgHour", "", "", 7, 0, "", True, 0)
            End Try
            For iD As Integer = (iWeek() - 1) * 7 + 1 To iLast
                Dim d As Date = pc.ToDateTime(iY, iM, iD, 0, 0, 0, 0)
                Dim sDate As String = iY & "/" & Format(iM, "00") & "/" & Format(iD, "00")
                Dim r As Integer = dgHour.Rows.Add(d.ToString("dddd", New CultureInfo("fa-IR")), sDate)
                dgHour.Rows(r).Tag = (d.DayOfWeek + 1) Mod 7
                For Each s As String In sSlots
                    If InStr(sBooked, sDate & "|" & s & "~") > 0 Then dgHour.Rows(r).Cells("slot" & s).Value = "#"
                Next
            Next
        End Sub

        Private Sub dgHour_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgHour.CellDoubleClick
            If e.RowIndex < 0 Or e.ColumnIndex < 2 Then Exit Sub
            With dgHour.Rows(e.RowIndex).Cells(e.ColumnIndex)
                Select Case .Value
                    Case "#"
                    Case "*"
                        .Value = ""
                    Case Else
                        .Value = "*"
                End Select
            End With
        End Sub

        Private Sub frmHour_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            For Each r As DataGridViewRow In dgHour.Rows
                For c As Integer = 2 To dgHour.Columns.Count - 1
                    If r.Cells(c).Value = "*" Then
                        If sWorkHour = "" Then
                            If mskDate IsNot Nothing Then mskDate.Text = r.Cells("chDate").Value
                            If nH IsNot Nothing Then nH.Value = Val(Strings.Left(Replace(dgHour.Columns(c).HeaderText, "-", ""), 2))
                        End If
                        sWorkHour &= r.Tag & "|" & r.Cells("chDate").Value & "|" & dgHour.Columns(c).HeaderText & "~"
                    End If
                Next
            Next
        End Sub

        Private Sub btnMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnYearL.Click, btnYearR.Click, btnMonthL.Click, btnMonthR.Click, btnWeekL.Click, btnWeekR.Click
            Dim iStep As Integer = If(sender Is btnYearL Or sender Is btnMonthL Or sender Is btnWeekL, -1, 1)
            If sender Is btnYearL Or sender Is btnYearR Then lblYear.Text = CInt(lblYear.Text) + iStep
            If sender Is btnMonthL Or sender Is btnMonthR Then lblMonth.Text = sMonth(iMonth(lblMonth.Text) + iStep)
            If sender Is btnWeekL Or sender Is btnWeekR Then lblWeek.Text = GetWeekName(iWeek() + iStep)
            Fill_dgHour()
        End Sub
    End Class

End Namespace
