' Shows each recording channel's latest recording start and total recorded time in a grid, and
' flags channels that have stopped recording. On load the form sets the Persian column headers and
' starts a background worker. The worker runs GetAlarms, which reads one row per channel through
' shared connection and command fields. When the worker completes, the UI thread fills the grid,
' using checkAlarms for the status text and GetSum for the duration.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Globalization.PersianCalendar
Public Class frmReport
    ''' <summary>
    ''' Values are used as column indexes into dgv, so their order must match the grid's column
    ''' order.
    ''' </summary>
    Private Enum TAramDgv
        ChammelName = 0
        picStatus
        Report
        StartSaveDate
        StartSaveTime
        sum
    End Enum
#Region "Declaration"
    ''' <summary>
    ''' Created lazily by GetAlarms and shared across every call and form instance.
    ''' </summary>
    Public Shared m_sql As LordeNix.clsSQLConnection
    Public Shared m_con As SqlClient.SqlConnection
    Public Shared m_cmd As SqlClient.SqlCommand
#End Region

    Public Sub ChangeUI()
        Try
            dgv.Columns(TAramDgv.ChammelName).HeaderText = "نام کانال"
            dgv.Columns(TAramDgv.picStatus).HeaderText = "وضعیت"
            dgv.Columns(TAramDgv.Report).HeaderText = "گزارش وضعیت"
            dgv.Columns(TAramDgv.StartSaveDate).HeaderText = "تاریخ آخرین ضبط"
            dgv.Columns(TAramDgv.StartSaveTime).HeaderText = "زمان آخرین ضبط"
            dgv.Columns(TAramDgv.sum).HeaderText = "کل مدت ضبط"
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Splits a count of seconds into hh:mm:ss, for example 3725 gives 5 s and 62 min, then 2 min
    ''' and 1 h, so "01:02:05". Zero or negative input returns an empty string, which the caller
    ''' shows as "Not Save".
    ''' </summary>
    Private Function GetSum(ByVal isum As Integer) As String
        If isum > 0 Then
            Dim hour As Integer = 0
            Dim min As Integer = 0
            Dim sec As Integer = 0
            sec = isum Mod 60
            hour = isum \ 60
            min = hour Mod 60
            hour = hour \ 60
            Return hour.ToString("00") + ":" + min.ToString("00") + ":" + sec.ToString("00")
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Runs off the UI thread, and its result is read in bw_RunWorkerCompleted. It is Nothing when
    ''' the query fails.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork

        Dim dt As DataTable = GetAlarms()
        e.Result = dt

    End Sub
    ''' <summary>
    ''' Hours since the last recording start at or beyond which checkAlarms reports an alarm.
    ''' </summary>
    Public Const AlarmHour As Integer = 18
    Public Shared m_sOfflineCallinfo As String = "OfflineCallInfo"
    Public Shared Function GetAlarms() As DataTable
        Try
            If m_sql Is Nothing Then m_sql = New LordeNix.clsSQLConnection

            Dim da As New SqlClient.SqlDataAdapter
            Dim dt As New DataTable
            Dim dtSum As New DataTable
            m_con = m_sql.SimpleConnectToDB(m_con)
            Dim sel As String = ""
            Dim rd As SqlClient.SqlDataReader = Nothing
            ' The command is built once and reused on later calls.
            If m_cmd Is Nothing Then m_cmd = New SqlClient.SqlCommand("", m_con)
            ' Per channel, the query takes the latest 14-digit Persian start value,
            ' yyyymmddhhmmss, and inserts separators to give "yyyy/mm/dd   hh:mm:ss", with three
            ' spaces that the completion handler splits on. Durations are cast to bigint before
            ' summing so a large total does not overflow.
            m_cmd.CommandText = "SELECT i.channelid,ch.[name], stuff(stuff(stuff(stuff(stuff(str(MAX(Persianstartsavedatetime),14,0),5,0,'/'),8,0,'/'),11,0,'   '),16,0,':'),19,0,':') AS sd ,sum(CAST(Duration as bigint)) as sum   " & _
                                "FROM " & m_sOfflineCallinfo & "  i  inner join Offlinechannel ch  on i.channelid = ch.channelid  " & _
                                "GROUP BY ch.[name],i.channelid  " & _
                                "ORDER BY i.channelid"


            da.SelectCommand = m_cmd
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            Return dt
        Catch ex As Exception
            Return Nothing
        Finally
            ' The shared connection is closed on every path where it exists.
            If m_con IsNot Nothing Then m_con.Close()
        End Try

    End Function



    ''' <summary>
    ''' Converts the Persian date and time strings to a DateTime through PersianCalendar and
    ''' measures the time elapsed since then. Any parse or range error returns the exception
    ''' message, which the caller treats as a non-empty alarm text.
    ''' </summary>
    Private Function checkAlarms(ByVal idate As String, ByVal itime As String) As String
        Try

            Dim y As Long = 0
            Dim m As Long = 0
            Dim d As Long = 0
            Dim hh As Long = 0
            Dim mm As Long = 0
            Dim ss As Long = 0
            Dim ar() As String
            ar = idate.Split("/")
            y = Integer.Parse(ar(0))
            m = Integer.Parse(ar(1))
            d = Integer.Parse(ar(2))
            ar = itime.Split(":")

            hh = Integer.Parse(ar(0))
            mm = Integer.Parse(ar(1))
            ss = Integer.Parse(ar(2))
            Dim curCal As New System.Globalization.PersianCalendar
            Dim dt As Date = curCal.ToDateTime(y, m, d, hh, mm, ss, 0)
            Dim cns As TimeSpan = Date.Now - dt
            If cns.TotalHours >= AlarmHour Then
                ' After these steps mm holds whole hours and hh the leftover minutes, so 66000 s
                ' gives 1100 min, then hh = 20 and mm = 18, shown as "18:20".
                Dim secWas As Long = cns.TotalSeconds
                ss = secWas Mod 60
                mm = secWas \ 60
                hh = mm Mod 60
                mm = mm \ 60
                Return String.Format("از زمان قطع ضبط {0} دقیقه می گذرد!", mm.ToString() & ":" & hh.ToString())
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function

    Private Sub bw_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim dt As DataTable = e.Result
            ' Splitting "   " on two spaces leaves the time part with one leading space, which
            ' Integer.Parse in checkAlarms accepts.
            Dim arHour() As String = {"  "}
            Dim strSum As String = ""
            Dim strRep As String = ""
            Dim arTime() As String
            dgv.Rows.Clear()
            If Not dt Is Nothing Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    dgv.Rows.Add()
                    dgv.Rows(i).Cells(TAramDgv.ChammelName).Value = dt.Rows(i).Item("Name")
                    ' An empty sd yields no parts, so arTime(0) throws and the outer Catch stops
                    ' filling the remaining rows.
                    arTime = dt.Rows(i)("sd").ToString.Split(arHour, StringSplitOptions.RemoveEmptyEntries)
                    dgv.Rows(i).Cells(TAramDgv.StartSaveDate).Value = arTime(0)
                    dgv.Rows(i).Cells(TAramDgv.StartSaveTime).Value = arTime(1)
                    strRep = checkAlarms(arTime(0), arTime(1))
                    If strRep.Length > 0 Then
                        ' Image 0 marks an alarm and image 1 marks a channel that is still
                        ' recording.
                        dgv.Rows(i).Cells(TAramDgv.picStatus).Value = ImageList1.Images(0)
                        dgv.Rows(i).Cells(TAramDgv.Report).Value = strRep
                    Else
                        dgv.Rows(i).Cells(TAramDgv.Report).Value = "Recording..."
                        dgv.Rows(i).Cells(TAramDgv.picStatus).Value = ImageList1.Images(1)
                    End If
                    ' A DBNull sum becomes 0, and GetSum then returns an empty string, so the cell
                    ' is marked red with "Not Save".
                    strSum = GetSum(IIf(IsDBNull(dt.Rows(i).Item("Sum")), 0, dt.Rows(i).Item("Sum")))

                    If (strSum.Length = 0) Then
                        dgv.Rows(i).Cells(TAramDgv.sum).Style.BackColor = Color.Red
                        dgv.Rows(i).Cells(TAramDgv.sum).Value = "Not Save"
                    Else
                        dgv.Rows(i).Cells(TAramDgv.sum).Value = strSum
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        ' Placed outside the Try so the wait picture is hidden even when filling the grid fails.
        PicWait.Visible = False
        dgv.Cursor = Cursors.Default
    End Sub
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ChangeUI()
            ' The IsBusy check keeps the worker from being started a second time, and PicWait
            ' stays visible until the completion handler hides it.
            If Not bw.IsBusy Then
                bw.RunWorkerAsync()
                PicWait.Visible = True
            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub frmReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown, Me.KeyDown
        ' Handles KeyDown for both the grid and the form, so Enter or Escape closes the form from
        ' either one.
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Escape Then
            Me.Close()
        End If

    End Sub
End Class
