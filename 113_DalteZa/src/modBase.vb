' Data-access code for a table of internal phone numbers, for login checks and for an activity
' log, plus a helper that opens a local log file. Each database method opens a connection through
' Connect.ConnectDB into the shared cn, builds SQL into sSQL and runs it through the shared cmd.
' Results come back as strings: "Error" on any exception, "Z" or a code on success. In the Finally
' block each method records the call through bug.SaveHistory and then closes cn if it is still
' open, so sSQL holds the last statement tried when it is logged.
Imports System.Data.SqlClient

Public Class clsPersonnelInternalTel
    Private sSQL As String
    Private sResult As String

    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String)
        Dim Sx As SqlDataReader

        Try
            cn = Connect.ConnectDB(sConnect)
            ' sQ is appended as raw SQL right after the last join's trailing space, so callers
            ' pass any WHERE or ORDER BY text themselves; N1 joins the person's two name columns
            ' with one space.
            sSQL = "select I.iId,C.chName + ' ' + C.chPFName  N1,I.chTel,B.chName N2 from tblIMS_PersonnelInternalTel I inner join tblIMS_CompanyBuilding B on I.iCompanyBuildingCd=B.iCd inner join tblIMS_CompanyPerson as C on I.iUserId=C.iId " & sQ
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            Sx = cmd.ExecuteReader
            ' Each row becomes trimmed fields split by "|" and ended by "~", e.g. iId 5, names "A"
            ' and "B", tel 210, building "Main" gives "5|A B|210|Main~"; no rows gives "", which
            ' callers must tell apart from "Error".
            sResult = ""
            If Sx.HasRows = True Then
                While Sx.Read
                    sResult = sResult & LTrim(RTrim(Sx.Item("iId"))) & "|" & LTrim(RTrim(Sx.Item("N1"))) & "|" & LTrim(RTrim(Sx.Item("chTel"))) & "|" & LTrim(RTrim(Sx.Item("N2"))) & "~"
                End While
            End If
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsInternalTel\Load", "", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsInternalTel\Load", "", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chTel As String, ByVal iCompanyBuildingCd As Integer)
        Try
            Dim F As New clsGenaral()
            Dim iId As Integer
            ' MaxNo returns a string; "0" is taken as failure, and any other value is used
            ' unchanged as the new row's iId.
            sResult = F.MaxNo(iUId, sConnect, "iId", "tblIMS_PersonnelInternalTel")
            If sResult = "0" Then
                Return "Error"
            Else
                iId = CInt(sResult)
            End If

            cn = Connect.ConnectDB(sConnect)
            ' The caller's iUId is stored as iUserId, so a row belongs to whoever saved it; only
            ' chTel goes through a parameter, and a null chTel is stored as "".
            sSQL = "insert into tblIMS_PersonnelInternalTel (iId,iUserId,chTel,iCompanyBuildingCd) values (" & iId & "," & iUId & ",@chTel," & iCompanyBuildingCd & ")"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chTel", If(chTel, ""))
            cmd.ExecuteNonQuery()
            ' Success returns the new integer iId, while failure returns the string "Error", so
            ' the result's type differs by outcome.
            Return iId
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsInternalTel\Save", "iUserId:" & iUId & ",chTel:" & chTel & ",iCompanyBuildingCd=" & iCompanyBuildingCd, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsInternalTel\Save", "iUserId:" & iUId & ",chTel:" & chTel & ",iCompanyBuildingCd=" & iCompanyBuildingCd, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal chTel As String, ByVal iCompanyBuildingCd As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' The row's iUserID is overwritten with the caller's iUId as well as the phone and
            ' building; an iId that matches no row still returns "Z".
            sSQL = "update tblIMS_PersonnelInternalTel set iUserID=" & iUId & ",chTel=@chTel,iCompanyBuildingCd=" & iCompanyBuildingCd & " where iId=" & iId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chTel", If(chTel, ""))
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelInternalTel\Update", "iId:" & iId & ",iUserId:" & iUId & ",chTel:" & chTel, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelInternalTel\Update", "iId:" & iId & ",iUserId:" & iUId & ",chTel:" & chTel, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Deleting an iId that does not exist raises no error and still returns "Z".
            sSQL = "delete tblIMS_PersonnelInternalTel where iId=" & iId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelInternalTel\Delete", "iId:" & iId, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelInternalTel\Delete", "iId:" & iId, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

End Class
Public Class clsLogFile

    Private fst As System.IO.StreamWriter
    Private fs As System.IO.FileStream
    Public fxs As System.IO.FileStream

    Function Addlog(ByVal log As String, ByVal Rank As Object) As Object
        Addlog = (True)
    End Function
    ''' <summary>
    ''' Opens BravoVio.log relative to the current directory and keeps the stream in fs, wrapped by
    ''' the writer fst; returns False if either step throws.
    ''' </summary>
    Function CreatLogFile() As Boolean
        Dim FilePath As String
        Try
            FilePath = "BravoVio.log"
            ' Append mode only allows write-only access, so the existing-file branch uses Write
            ' while a new file is created with ReadWrite.
            If IO.File.Exists(FilePath) = False Then
                fs = New System.IO.FileStream(FilePath, IO.FileMode.Create, IO.FileAccess.ReadWrite)
            Else
                fs = New System.IO.FileStream(FilePath, IO.FileMode.Append, IO.FileAccess.Write)
            End If
            CreatLogFile = True
            fst = New IO.StreamWriter(fs)
        Catch ex As Exception
            CreatLogFile = False
        End Try
    End Function

End Class
Public Class clsLogin
    Private sSQL As String = ""
    Private sResult As String

    Public Function Search(ByVal iUId As Integer, sConnect As String, ByVal sUName As String, ByVal sPassword As String)
        Dim s As SqlDataReader
        Dim sRes As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Matches on nickname and password together and joins the personnel row to read its
            ' bActive flag.
            sSQL = "select U.* ,P.bActive from [User] U inner join tblIMS_Personnel P on U.Id=P.iUserId where U.NickName=@NickName and U.Password=@Password"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@NickName", If(sUName, ""))
            cmd.Parameters.AddWithValue("@Password", If(sPassword, ""))
            ' CloseConnection makes closing the reader close cn too; on the early "Z3" return the
            ' Finally block still closes cn.
            s = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            ' Returns the matching user's Id, "Z1" when nothing matches, or "Z3" as soon as a
            ' matching row has bActive = 0; with several active matches the last Id read wins.
            If s.HasRows = True Then
                While s.Read
                    If s.Item("bActive") = 0 Then
                        Return "Z3"
                    End If
                    sRes = s.Item("Id")
                End While
            Else
                sRes = "Z1"
            End If
            cn.Close()
            Return sRes
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsLogin\Search", "NickName:" & sUName & ",sPassword:***", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsLogin\Search", "sUName:" & sUName & ",sPassword:***", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function


    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chSystemUserName As String, ByVal chFormName As String, ByVal chMode As String, ByVal chQuery As String)
        Try
            Dim d As Date
            cn = Connect.ConnectDB(sConnect)

            ' The timestamp comes from the database server's clock through the ODBC NOW() escape,
            ' so every client logs the same time base.
            sSQL = "SELECT     { fn NOW() } AS D"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            Dim s As SqlDataReader
            ' Because of CloseConnection, s.Close also closes cn, which is why the connection is
            ' opened again before the insert.
            s = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            While s.Read
                d = s.Item("D")
            End While
            s.Close()

            ' Hours and minutes are not zero-padded: 9 h 5 min becomes "9:5".
            Dim sTime As String = d.TimeOfDay.Hours & ":" & d.TimeOfDay.Minutes
            Dim sDay As String
            ' Each DayOfWeek value maps to the fixed day-name text stored in chDay.
            Select Case d.DayOfWeek
                Case DayOfWeek.Saturday : sDay = "شنبه"
                Case DayOfWeek.Sunday : sDay = "یکشنبه"
                Case DayOfWeek.Monday : sDay = " دوشنبه"
                Case DayOfWeek.Tuesday : sDay = "سه شنبه"
                Case DayOfWeek.Wednesday : sDay = "چهارشنبه"
                Case DayOfWeek.Thursday : sDay = "پنج شنبه"
                Case DayOfWeek.Friday : sDay = "جمعه"
                Case Else : sDay = "ش"
            End Select
            Dim s1 As String
            Dim F1 As New clsConvertDate
            s1 = F1.civil_persian(d.Year(), d.Month(), d.Day())
            ' A full converted date is 10 characters; anything shorter has its month and day
            ' padded to two digits, e.g. month 3 and day 7 become "03" and "07". The Split assumes
            ' exactly three "/"-separated parts.
            If Len(s1) < 10 Then
                Dim sx() As String = Split(s1, "/")
                If Len(sx(2)) < 2 Then
                    sx(2) = "0" & sx(2)
                End If
                If Len(sx(1)) < 2 Then
                    sx(1) = "0" & sx(1)
                End If
                s1 = sx(0) & "/" & sx(1) & "/" & sx(2)
            End If

            sResult = d.TimeOfDay.Hours & ":" & d.TimeOfDay.Minutes

            Dim iFlag As Boolean = False
            ' If the date's default string form contains either of these two markers, iFlag makes
            ' dDateTimeE store only the date part, dropping the time.
            If InStr(CStr(d), "ب.ظ") <> 0 Or InStr(CStr(d), "ق.ظ") <> 0 Then
                iFlag = True
            End If
            cn = Connect.ConnectDB(sConnect)
            ' Day, converted date and time text are concatenated into the SQL; the remaining
            ' free-text values go in as parameters, with null stored as "".
            sSQL = "insert into tblIMS_Log (chDay,chDate,chTime,dDateTimeE,chSystemUserName,iUserId,chFormName,chMode,chQuery) values ('" & sDay & "','" & s1 & "','" & sTime & "',@dDateTimeE,@chSystemUserName," & iUId & ",@chFormName,@chMode,@chQuery)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@dDateTimeE", IIf(iFlag, d.Date, d))
            cmd.Parameters.AddWithValue("@chSystemUserName", If(chSystemUserName, ""))
            cmd.Parameters.AddWithValue("@chFormName", If(chFormName, ""))
            cmd.Parameters.AddWithValue("@chMode", If(chMode, ""))
            cmd.Parameters.AddWithValue("@chQuery", If(chQuery, ""))
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsLogin\Save", "chSystemUserName:" & chSystemUserName & ",iUId:" & iUId & ",chFormName:" & chFormName & "iMode:" & chMode, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsLogin\Save", "chSystemUserName:" & chSystemUserName & ",iUId:" & iUId & ",chFormName:" & chFormName & "iMode:" & chMode, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

End Class
