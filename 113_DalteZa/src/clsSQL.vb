' Reads the current date and time from the database server and formats it for display, so the
' values come from the server's clock. Each method opens cn, runs the ODBC NOW escape with
' CommandBehavior.CloseConnection, keeps the value from the last row read, and closes cn in
' Finally. SQLDateP and SQLCommonDate turn the Gregorian date into a solar date string through
' clsConvertDate.civil_persian and pad month and day to two digits. SQLDateDay and SQLCommonDate
' map the weekday to a fixed label. On any error the methods log and return "Error".
Imports System.Data.SqlClient

Public Class clsSQL
    ''' <summary>
    ''' Serves as the return value of SQLTime and SQLDateDay and keeps the last result between calls
    ''' on the same instance.
    ''' </summary>
    Dim sResult As String = ""
    Public Function SQLDateP(iUId As Integer, sConnect As String) As String

        Dim sSQL As String = ""
        Try
            Dim gSt As DateTime
            Dim sGregorian As String = ""
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT     { fn NOW() } AS D"
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader
            ' CloseConnection ties the connection's lifetime to the reader; the Finally block
            ' still closes cn when the reader is left open.
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            ' If the query returns no row, gSt keeps DateTime's default value, and that date is
            ' what gets converted.
            While dr.Read
                gSt = CDate(dr.Item("D"))
            End While
            Dim cCD As New clsConvertDate
            sGregorian = cCD.civil_persian(gSt.Year, gSt.Month, gSt.Day)
            ' Padding runs only when the text is shorter than yyyy/mm/dd. For example, "1403/3/5"
            ' splits into three parts and is rebuilt as "1403/03/05", with the year part left as
            ' is.
            If Len(sGregorian) < 10 Then
                Dim sDa() As String = Split(sGregorian, "/")
                If Len(sDa(2)) < 2 Then
                    sDa(2) = "0" & sDa(2)
                End If
                If Len(sDa(1)) < 2 Then
                    sDa(1) = "0" & sDa(1)
                End If

                sGregorian = sDa(0) & "/" & sDa(1) & "/" & sDa(2)
            End If
            Return sGregorian
        Catch exr As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsSQL\SQLDate", "", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally

            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function SQLTime(iUId As Integer, sConnect As String) As String

        Dim sSQL As String = ""


        Try
            Dim gSt As DateTime
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT     { fn NOW() } AS D"
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader

            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            While dr.Read
                gSt = CDate(dr.Item("D"))
            End While
            ' Hours and minutes are not padded, so 09:05 on the server gives "9:5".
            sResult = gSt.TimeOfDay.Hours & ":" & gSt.TimeOfDay.Minutes
            Return sResult
        Catch exr As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsSQL\SQLTime", "", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function SQLDateDay(iUId As Integer, sConnect As String) As String

        Dim sSQL As String = ""

        Try
            Dim gSt As DateTime
            Dim sDay As String = ""
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT     { fn NOW() } AS D"
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            While dr.Read
                gSt = CDate(dr.Item("D"))
            End While
            ' All seven weekdays have a case, so sResult is always set here. The labels are
            ' returned exactly as written, and one of them carries a leading space.
            Select Case gSt.DayOfWeek
                Case Is = DayOfWeek.Saturday
                    sResult = "شنبه"
                Case Is = DayOfWeek.Sunday
                    sResult = "یکشنبه"
                Case Is = DayOfWeek.Monday
                    sResult = " دوشنبه"
                Case Is = DayOfWeek.Tuesday
                    sResult = "سه شنبه"
                Case Is = DayOfWeek.Wednesday
                    sResult = "چهارشنبه"
                Case Is = DayOfWeek.Thursday
                    sResult = "پنج شنبه"
                Case Is = DayOfWeek.Friday
                    sResult = "جمعه"
            End Select


            Return sResult
        Catch exr As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsSQL\SQLDateDay", "", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function SQLCommonDate(iUId As Integer, sConnect As String) As String


        Try
            Dim gSt As DateTime

            cn = Connect.ConnectDB(sConnect)
            Dim sSQL As String = "SELECT { fn NOW() } AS D"
            cmd = New SqlCommand(sSQL, cn)
            Dim sWeek As String
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            While dr.Read
                gSt = CDate(dr.Item("D"))
            End While
            ' Time parts are unpadded here too, so 14:03:07 gives "14:3:7".
            Dim sTime As String = gSt.TimeOfDay.Hours & ":" & gSt.TimeOfDay.Minutes & ":" & gSt.TimeOfDay.Seconds
            Dim sDate As String
            Dim cG As New clsConvertDate
            ' sDate holds the solar date text, padded to yyyy/mm/dd, and is returned as is.
            sDate = cG.civil_persian(gSt.Year, gSt.Month, gSt.Day)
            If Len(sDate) < 10 Then
                Dim sDa() As String = Split(sDate, "/")
                If Len(sDa(2)) < 2 Then
                    sDa(2) = "0" & sDa(2)
                End If
                If Len(sDa(1)) < 2 Then
                    sDa(1) = "0" & sDa(1)
                End If
                sDate = sDa(0) & "/" & sDa(1) & "/" & sDa(2)
            End If
            Select Case gSt.DayOfWeek
                Case Is = DayOfWeek.Saturday
                    sWeek = "شنبه"
                Case Is = DayOfWeek.Sunday
                    sWeek = "یکشنبه"
                Case Is = DayOfWeek.Monday
                    sWeek = " دوشنبه"
                Case Is = DayOfWeek.Tuesday
                    sWeek = "سه شنبه"
                Case Is = DayOfWeek.Wednesday
                    sWeek = "چهارشنبه"
                Case Is = DayOfWeek.Thursday
                    sWeek = "پنج شنبه"
                Case Is = DayOfWeek.Friday
                    sWeek = "جمعه"
                Case Else
                    sWeek = ""
            End Select
            ' Returns four fields separated by "|": the weekday label, the Gregorian date, the
            ' padded solar date and the time. VB's string conversion renders gSt.Date in the
            ' current culture and drops its midnight time.
            Return sWeek & "|" & gSt.Date & "|" & sDate & "|" & sTime
        Catch exr As Exception
            ' Failures here are logged under the SQLDateDay label with no query text.
            bug.Save(iUId, sConnect, My.User.Name, "clsSQL\SQLDateDay", "", "", 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
