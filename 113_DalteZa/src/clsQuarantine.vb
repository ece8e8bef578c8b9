''' <summary>
''' Records and queries quarantine rows in tblIMS_Quarantine, each linking a quarantining identity
''' (iPId) to a quarantined company or person (iCPId), and reads names from tblIMS_CompanyPerson.
''' Every method opens a connection through Connect.ConnectDB and reports through short codes: "Z"
''' for success, "Z1" when nothing matched, "Z3" when Save hits its limit, and "Error" after
''' logging. Only rows with iQ&lt;&gt;0 count as active quarantines in these queries. The group
''' methods read day counts from clsOptions, compute end dates in the Persian calendar, and call
''' Save once per company, while IsQ decides which companies are already quarantined. Results are
''' strings that use "|" between fields, "~" after each record and "`" between two lists.
''' </summary>
Public Class clsQuarantine
    ''' <summary>
    ''' sSQL and sResult are shared by all methods of the instance. Nested calls such as IdName,
    ''' Save and IsQ overwrite them, so after a nested call the caller's sResult no longer holds its
    ''' own value, and the Finally blocks pass whatever SQL ran last.
    ''' </summary>
    Private sSQL As String = ""
    Private sResult As String = ""
    'بر اساس کد هویت تحریم شده
    Public Function Search_iCPId(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPId As Integer)
        Dim drd As SqlClient.SqlDataReader
        Dim sQ As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select iCPId,iStartDateP,iEndDateP,iQ,iId,iPIdReserve from tblIMS_Quarantine where iQ<>0 and iPId=" & iPId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader
            If drd.HasRows = True Then
                Dim sCPId As String = " where iId In("
                Do While drd.Read
                    ' Each id is prefixed with a comma, so ids 5 and 9 give " where iId In(,5,9".
                    ' The Replace below turns this into " where iId In(5,9)".
                    sCPId = sCPId & "," & drd.Item("iCPId")
                    ' Each row adds one record in the form start|end|iQ|iPIdReserve~.
                    sQ = sQ & drd.Item("iStartDateP") & "|" & drd.Item("iEndDateP") & "|" & drd.Item("iQ") & "|" & drd.Item("iPIdReserve") & "~"
                Loop
                sCPId = Replace(sCPId, "(,", "(") & ")"
                ' The reader and connection are closed before IdName runs, because IdName assigns
                ' a new connection to the same shared variable.
                drd.Close()
                cn.Close()
                sResult = IdName(iUId, sConnect, sCPId)
            Else
                sResult = "Z1"
            End If
            Return sResult & "`" & sQ
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\Search_iCPId", "iPId:" & iPId, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\Search_iCPId", "iPId:" & iPId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'بر اساس کد هویت تحریم کننده, کد هویت تحریم شده, تاریخ شروع و مدت زمان تحریم
    Public Function Search_Q(ByVal iUId As Integer, ByVal sConnect As String, ByVal iCPId As Integer)
        Dim drd As SqlClient.SqlDataReader
        Dim sQ As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select iPId,iStartDateP,iEndDateP,iQ,iId,iPIdReserve from tblIMS_Quarantine where iQ<>0 and iCPId=" & iCPId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader
            If drd.HasRows = True Then
                Do While drd.Read
                    ' Each row overwrites sResult, so when there are several active rows only the
                    ' last one read is returned.
                    sResult = drd.Item("iPId") & "|" & drd.Item("iStartDateP") & "|" & drd.Item("iEndDateP") & "|" & drd.Item("iQ") & "|" & drd.Item("iPIdReserve")
                Loop
            Else
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\Search_Q", "iPId:" & iCPId, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\Search_Q", "iPId:" & iCPId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'دريافت كد هويت و نام تحريم شده ها 
    Private Function IdName(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String)
        Dim drd As SqlClient.SqlDataReader
        Dim sName As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_CompanyPerson " & sQ & " and  bDelete=0 "
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader
            If drd.HasRows = True Then
                Do While drd.Read
                    ' Rows with bC set yield iId|chName~. Other rows add the chPFName column and
                    ' the job title code, as iId|chName chPFName-iPJobTitleCd~. LTrim/RTrim strip
                    ' leading and trailing spaces from each value.
                    If drd.Item("bC") Then
                        sName = sName & LTrim(RTrim(drd.Item("iId"))) & "|" & LTrim(RTrim(drd.Item("chName"))) & "~"
                    Else
                        sName = sName & LTrim(RTrim(drd.Item("iId"))) & "|" & LTrim(RTrim(drd.Item("chName"))) & " " & LTrim(RTrim(drd.Item("chPFName"))) & "-" & LTrim(RTrim(drd.Item("iPJobTitleCd"))) & "~"
                    End If
                Loop
            Else
                sName = "Z1"
            End If
            Return sName
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\IdName", "sQ:" & sQ, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\IdName", "sQ:" & sQ, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'حذف تحريم
    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal iCPId As Integer)
        Dim iResult As Integer = 0
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = " delete from tblIMS_Quarantine where iCPId=" & iCPId & " and iQ<>0"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            iResult = cmd.ExecuteNonQuery
            ' "Z" means at least one row was deleted, and "Z1" means no active row existed.
            If iResult <> 0 Then
                Return "Z"
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\Delete", "iCPId:" & iCPId, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\Delete", "iCPId:" & iCPId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'ذخيره اطلاعات در جدول اطلاعات پايه
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iMaxQNo As Integer, ByVal iCPId As Integer, ByVal iPId As Integer, ByVal dStartDateE As Date, ByVal dEndDateE As Date, ByVal iStartDateP As Integer, ByVal iEndDateP As Integer, ByVal iDate As Integer, ByVal iDateNoBase As Integer, ByVal iQ As Integer)
        Dim drd As SqlClient.SqlDataReader
        Dim iResult As Integer = 0
        Dim iMaxNo As Integer
        Dim iQNo As Integer = 0
        Try
            cn = Connect.ConnectDB(sConnect)
            ' count(...) returns a single row, so the loop reads it once; when there are no active
            ' rows iQNo becomes 0.
            sSQL = "select count(iPId) as iQNo from tblIMS_Quarantine where iQ<>0 and iPId= " & iPId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader
            If drd.HasRows = True Then
                Do While drd.Read
                    iQNo = drd.Item("iQNo")
                Loop
            End If
            drd.Close()
            cn.Close()
            ' Example: with iMaxQNo = 3 and three active rows, 3 >= 3, so "Z3" is returned and
            ' nothing is inserted. A limit of zero or less blocks every insert.
            If iQNo >= iMaxQNo Then Return "Z3"
            Dim cm As New clsGenaral
            ' A "0" result from clsGenaral.MaxNo is handed back unchanged, so the caller receives
            ' "0" rather than "Z". Any other value is converted to Integer by the assignment.
            sResult = cm.MaxNo(iUId, sConnect, "iId", "tblIMS_Quarantine")
            If sResult = "0" Then Return sResult
            iMaxNo = sResult
            cn = Connect.ConnectDB(sConnect)
            ' iPIdReserve is always written as 0, and the single iDateNoBase argument fills both
            ' the iDateNoBase and the iDateNo columns. The two Date values are inserted as quoted
            ' text from the default Date-to-String conversion.
            sSQL = "insert into tblIMS_Quarantine (iUserId,iCPId,iPId,dStartDateE,dEndDateE,iStartDateP,iEndDateP,iPIdReserve,iDate,iDateNoBase,iDateNo,iQ) values (" & iUId & "," & iCPId & "," & iPId & ",'" & dStartDateE & "','" & dEndDateE & "'," & iStartDateP & "," & iEndDateP & ",0," & iDate & "," & iDateNoBase & "," & iDateNoBase & "," & iQ & ")"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\Save", "iUId:" & iUId & ",iCPId:" & iCPId & ",iPId:" & iPId & ",dStartDateE:" & dStartDateE & ",dEndDateE:" & dEndDateE & ",iStartDateP:" & iStartDateP & ",iEndDateP:" & iEndDateP & ",iDate:" & iDate & ",iDateNoBase:" & iDateNoBase & ",iDateNoBase:" & iDateNoBase & ",iQ:" & iQ, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\Save", "iUId:" & iUId & ",iCPId:" & iCPId & ",iPId:" & iPId & ",dStartDateE:" & dStartDateE & ",dEndDateE:" & dEndDateE & ",iStartDateP:" & iStartDateP & ",iEndDateP:" & iEndDateP & ",iDate:" & iDate & ",iDateNoBase:" & iDateNoBase & ",iDateNoBase:" & iDateNoBase & ",iQ:" & iQ, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'تحريم گروهي
    Public Function GroupQuarantine(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPId As Integer, ByVal iStartDateP As Integer, ByVal sQ As String)
        Dim drd As SqlClient.SqlDataReader
        Dim iCPId, iCType, iDateNo As Integer
        Dim sCId As String = ""
        Dim sCName As String = ""
        Dim sCTypeName As String = ""
        Dim dWrite, dDay As Date
        Dim iDay, iBandDay, iMutualDay, iVisitorDay, iReceivedDay, iServiceDay, iDateNoBase, iDay2 As Integer
        Dim sResult2, sTempQ As String
        Dim iQ As Integer = 1
        Try


            Dim op As New clsOptions
            ' clsOptions.Load may return "Z4" or "Error", which are passed straight back. An empty
            ' string leaves every day count at 0 and iQ at 1. Otherwise it returns a "|" list, and
            ' fields 0–5 and 7 are read here.
            sResult = op.Load(iUId, sConnect)
            Select Case sResult
                Case "Z4", "Error"
                    Return sResult
                Case ""
                Case Else
                    Dim sValues() As String = Split(sResult, "|")
                    iBandDay = sValues(0)
                    iMutualDay = sValues(1)
                    iVisitorDay = sValues(2)
                    iReceivedDay = sValues(3)
                    iServiceDay = sValues(4)
                    iDateNoBase = sValues(5)
                    ' Field 7 is a comma list, and wrapping it in commas makes the test an exact
                    ' entry match. Example: the list "4,12" becomes ",4,12,", which contains
                    ' ",12,", so iPId 12 gets iQ = 2; iPId 1 does not match, because ",1," is not
                    ' present.
                    sTempQ = "," & sValues(7)
                    If InStr(sTempQ & ",", "," & iPId & ",") Then
                        iQ = 2
                    End If
            End Select

            iDay2 = 0
            Try
                cn = Connect.ConnectDB(sConnect)
                ' Reads the database server's current time with the ODBC NOW escape, so start and
                ' end dates follow the server clock. If this fails, the error is logged and dWrite
                ' keeps the default Date value.
                sSQL = "SELECT { fn NOW() } AS D"
                cmd = New SqlClient.SqlCommand(sSQL, cn)
                drd = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                Do While drd.Read
                    dWrite = drd.Item("D")
                Loop
                drd.Close()
            Catch ex As Exception
                Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantine-Select-D", "", sSQL, 7, 1)
            End Try


            cn = Connect.ConnectDB(sConnect)
            ' sQ is appended after "bC=1", so it must begin with a connector such as " and ".
            sSQL = "select * from tblIMS_CompanyPerson where bC=1 " & sQ
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            sResult2 = ""

            If drd.HasRows = True Then
                Dim cd As New clsConvertDate
                Do While drd.Read
                    iCPId = drd.Item("iId")
                    iCType = drd.Item("iCType")
                    ' IsQ returns "Z" only when the company has no active quarantine. Any other
                    ' value, including "Error", sends the company to the already-quarantined list.
                    sResult2 = IsQ(iUId, sConnect, iCPId)
                    If sResult2 = "Z" Then
                        ' iCType -1 skips the company without recording it anywhere. Types 0 to 4
                        ' pick their configured day count; any other type gets 0 days, which makes
                        ' the end date equal to the start.
                        If iCType <> -1 Then
                            Select Case iCType
                                Case 0
                                    iDay2 = iBandDay
                                Case 1
                                    iDay2 = iMutualDay
                                Case 2
                                    iDay2 = iVisitorDay
                                Case 3
                                    iDay2 = iReceivedDay
                                Case 4
                                    iDay2 = iServiceDay
                                Case Else
                                    iDay2 = 0
                            End Select
                            dDay = DateAdd(DateInterval.Day, iDay2, dWrite)
                            Dim sDate As String = cd.civil_persian(dDay.Year, dDay.Month, dDay.Day)
                            ' civil_persian may return a one-digit month or day. Padding them to
                            ' two digits gives the 10-character yyyy/mm/dd form, so removing the
                            ' slashes yields an 8-digit yyyymmdd number when the year has four
                            ' digits.
                            If Len(sDate) < 10 Then
                                Dim sTemp() As String = Split(sDate, "/")
                                If Len(sTemp(2)) < 2 Then sTemp(2) = "0" & sTemp(2)
                                If Len(sTemp(1)) < 2 Then sTemp(1) = "0" & sTemp(1)
                                sDate = sTemp(0) & "/" & sTemp(1) & "/" & sTemp(2)
                            End If
                           
                            Dim s As String = sDate
                            iDateNo = Replace(s, "/", "")
                            ' The arguments do not line up with Save's parameter names. The option
                            ' value iDateNoBase becomes the limit iMaxQNo, iDateNo becomes
                            ' iEndDateP, and iStartDateP also fills iDate. The day count iDay2
                            ' fills Save's iDateNoBase parameter, so it is stored in both the
                            ' iDateNoBase and iDateNo columns.
                            sResult = Save(iUId, sConnect, iDateNoBase, iCPId, iPId, dWrite.Date, dDay.Date, iStartDateP, iDateNo, iStartDateP, iDay2, iQ)
                            ' The limit is counted per iPId, which is the same on every iteration,
                            ' so once Save returns "Z3" every later company would be refused too
                            ' and the loop stops. Other results, such as "Error", leave the
                            ' company out of both lists.
                            If sResult = "Z3" Then
                                Exit Do
                            ElseIf sResult = "Z" Then
                                ' ToString("####/##/##") turns an 8-digit yyyymmdd integer back
                                ' into yyyy/mm/dd for display.
                                sCId = sCId & iCPId & "|" & drd.Item("chName") & "|" & iQ & "|" & iStartDateP.ToString("####/##/##") & "|" & iDateNo.ToString("####/##/##") & "|" & iUId & "~"
                            End If
                        End If
                    Else
                        ' The IsQ string already ends with "~", so no separator is added here.
                        sCName = sCName & iCPId & "|" & drd.Item("chName") & "|" & sResult2
                    End If

                Loop
            Else
                ' Only the shared sResult changes here; with no matching company the method still
                ' returns just "`".
                sResult = "Z1"
            End If
            Return sCId & "`" & sCName
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantine", "iUId:" & iUId & ",iPId:" & iPId & ",iStartDateP:" & iStartDateP & ",sQ:" & sQ, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantine", "iUId:" & iUId & ",iPId:" & iPId & ",iStartDateP:" & iStartDateP & ",sQ:" & sQ, sSQL, 7, 1)
            If drd IsNot Nothing Then drd.Close()
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'تحريم گروهي فقط تحريم شده هاي انتخابي
    Public Function GroupQuarantine2(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPId As Integer, ByVal iStartDateP As Integer, ByVal sQ As String, ByVal sCId As String)
        Dim drd As SqlClient.SqlDataReader
        Dim iCPId, iCType, iDateNo As Integer
        Dim sNewCId As String = ""
        Dim dWrite, dDay As Date
        Dim iDay, iBandDay, iMutualDay, iVisitorDay, iReceivedDay, iServiceDay, iDateNoBase, iDay2 As Integer
        Dim sResult2, sTempQ As String
        Dim iQ As Integer = 1
        Try

            Dim op As New clsOptions
            sResult = op.Load(iUId, sConnect)
            Select Case sResult
                Case "Z4", "Error"
                    Return sResult
                Case ""
                Case Else
                    Dim sValues() As String = Split(sResult, "|")
                    iBandDay = sValues(0)
                    iMutualDay = sValues(1)
                    iVisitorDay = sValues(2)
                    iReceivedDay = sValues(3)
                    iServiceDay = sValues(4)
                    iDateNoBase = sValues(5)
                    sTempQ = "," & sValues(7)
                    If InStr(sTempQ, "," & iPId) Then
                        iQ = 2
                    End If
            End Select

            iDay2 = 0
            Try
                cn = Connect.ConnectDB(sConnect)
                sSQL = "SELECT     { fn NOW() } AS D"
                cmd = New SqlClient.SqlCommand(sSQL, cn)
                drd = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                Do While drd.Read
                    dWrite = drd.Item("D")
                Loop
                drd.Close()
            Catch ex As Exception
                Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantine2-Select-D", "", sSQL, 7, 1)
            End Try

            sResult2 = ""
            ' sCId holds iCPId|iCType|name records, each ending in "~", so Split leaves an empty
            ' last element that the loop bound UBound - 1 skips. Example: "5|0|A~9|2|B~" splits
            ' into three parts, and the loop visits indexes 0 and 1.
            Dim sValues2() As String = Split(sCId, "~")
            Dim cd As New clsConvertDate
            For i = 0 To UBound(sValues2) - 1
                Dim sValues() As String = Split(sValues2(i), "|")
                iCPId = sValues(0)
                iCType = sValues(1)
                ' The day-count choice, Persian end date, argument mapping and "Z3" stop follow
                ' GroupQuarantine; entries with iCType -1 are skipped.
                If iCType <> -1 Then
                    Select Case iCType
                        Case 0
                            iDay2 = iBandDay
                        Case 1
                            iDay2 = iMutualDay
                        Case 2
                            iDay2 = iVisitorDay
                        Case 3
                            iDay2 = iReceivedDay
                        Case 4
                            iDay2 = iServiceDay
                        Case Else
                            iDay2 = 0
                    End Select
                    dDay = DateAdd(DateInterval.Day, iDay2, dWrite)
                    Dim sDate As String = cd.civil_persian(dDay.Year, dDay.Month, dDay.Day)
                    If Len(sDate) < 10 Then
                        Dim sTemp() As String = Split(sDate, "/")
                        If Len(sTemp(2)) < 2 Then sTemp(2) = "0" & sTemp(2)
                        If Len(sTemp(1)) < 2 Then sTemp(1) = "0" & sTemp(1)
                        sDate = sTemp(0) & "/" & sTemp(1) & "/" & sTemp(2)
                    End If
                    Dim s As String = sDate
                    iDateNo = Replace(s, "/", "")
                    sResult = Save(iUId, sConnect, iDateNoBase, iCPId, iPId, dWrite.Date, dDay.Date, iStartDateP, iDateNo, iStartDateP, iDay2, iQ)
                    If sResult = "Z3" Then
                        Exit For
                    ElseIf sResult = "Z" Then
                        ' sValues(2) is the name taken from the caller's record, not one read from
                        ' the database.
                        sNewCId = sNewCId & iCPId & "|" & sValues(2) & "|" & iQ & "|" & iStartDateP.ToString("####/##/##") & "|" & iDateNo.ToString("####/##/##") & "|" & iUId & "~"
                    End If
                End If

            Next

            Return sNewCId
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantine", "iUserId:" & iUId & ",iPId:" & iPId & ",iStartDateP:" & iStartDateP & ",sQ:" & sQ & ",sCId:" & sCId, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantine", "iUserId:" & iUId & ",iPId:" & iPId & ",iStartDateP:" & iStartDateP & ",sQ:" & sQ & ",sCId:" & sCId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    'بر اساس کد هویت تحریم کننده
    Private Function IsQ(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Dim drd As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_Quarantine where iQ<>0 and iCPId=" & iId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader
            If drd.HasRows = True Then
                Dim [iS], iE As Integer
                Do While drd.Read
                    [iS] = drd.Item("iStartDateP")
                    iE = drd.Item("iEndDateP")
                    ' Each row overwrites sResult, so only the last active row read is reported.
                    sResult = drd.Item("iQ") & "|" & [iS].ToString("####/##/##") & "|" & iE.ToString("####/##/##") & "|" & drd.Item("iPId") & "~"
                Loop
            Else
                sResult = "Z"
            End If
            Return sResult
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\IsQ", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\IsQ", "iId:" & iId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    'بارگذاري مجدد نام تحريم شده ها
    Public Function GroupQuarantineLoad2_iCId_CName(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String)
        Dim drd As SqlClient.SqlDataReader
        Dim sCId As String = ""
        Dim sCName As String = ""
        Dim iCPId As Integer
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_CompanyPerson where bC=1 and bDelete=0 " & sQ & " order by iCtype"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            drd = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If drd.HasRows = True Then
                Do While drd.Read
                    iCPId = drd.Item("iId")
                    sResult = IsQ(iUId, sConnect, iCPId)
                    ' Free companies are recorded as iUserId|iCPId|chName|iCType~.
                    ' Already-quarantined ones carry IsQ's record, which already ends in "~".
                    If sResult = "Z" Then
                        sCId = sCId & drd.Item("iUserId") & "|" & iCPId & "|" & drd.Item("chName") & "|" & drd.Item("iCType") & "~"
                    Else
                        sCName = sCName & iCPId & "|" & drd.Item("chName") & "|" & sResult
                    End If
                Loop
            Else
                Return "Z1"
            End If
            Return sCId & "`" & sCName
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantineLoad2_iCId_CName", "sQ:" & sQ, sSQL, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsQuarantine\GroupQuarantineLoad2_iCId_CName", "sQ:" & sQ, sSQL, 7, 1)
            If drd IsNot Nothing Then drd.Close()
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

End Class
