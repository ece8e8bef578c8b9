''' <summary>
''' Reads and writes work entries in tblIMS_Work, where a row is keyed by iId plus iRow, and joins
''' tblIMS_CompanyPerson three times to turn the user, P and CP ids into display names. Results go
''' back as strings: records end with "~" and fields are separated by "|", success results start
''' with "Z", and failures return "Error" after the method name, inputs and SQL are passed to
''' bug.Save. The field sSQl and the shared cn and cmd carry state between calls, so calls must not
''' overlap. Save allocates keys through clsGenaral.MaxNo: a new iId starts at iRow 0, and an
''' existing iId gets the next row number.
''' </summary>
Public Class clsWork
    ''' <summary>
    ''' Shared SQL text that each method's Catch and Finally pass to bug.Save and bug.SaveHistory.
    ''' If a call fails before assigning it, the SQL from the previous call is reported instead.
    ''' </summary>
    Dim sSQl As String = ""
    ''' <summary>
    ''' Used only by Load, which resets it at the start of each call. Search_iId declares its own
    ''' local with the same name.
    ''' </summary>
    Dim sResult As String = ""
    ''' <summary>
    ''' Maps Nothing, blank or "NULL" in any case and with any padding to DBNull so the column
    ''' stores a database NULL; anything else is trimmed. For example " null " becomes DBNull and "
    ''' 42 " becomes "42".
    ''' </summary>
    Private Function CartablIdValue(ByVal iCartablId As String) As Object
        If iCartablId Is Nothing OrElse iCartablId.Trim.Length = 0 OrElse iCartablId.Trim.ToUpper = "NULL" Then
            Return DBNull.Value
        End If
        Return iCartablId.Trim
    End Function
    ''' <summary>
    ''' Returns every row of one work id except iRow 0, ordered by iRow, as 17 fields per record.
    ''' With no As clause the result is Object, and it is an empty string when nothing matches.
    ''' </summary>
    Private Function Search_iId(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Dim cmdLoad As SqlClient.SqlDataReader
        ' This local shadows the class field, so Load's result text is left untouched.
        Dim sResult As String = ""

        Try
            cn = Connect.ConnectDB(sConnect)
            ' W.iRow<>0 leaves out the row Save creates when it allocates a new iId, and
            ' W.bDelete=0 hides deleted rows.
            sSQl = "select W.iId,W.iRow,W.chWorkDate,W.chWorkTime,W.chDes,W.chAlarmDate,W.chAlarmTime,W.chDay,W.iPId,W.iUserId ,C.chName + ' ' + C.chPFName UserName,C2.chName + ' ' + C2.chPFName PName ,C3.chName + ' ' + C3.chPFName CPName,W.bSee See,W.chFilePath,W.CallID,W.iCartablId  from tblIMS_Work W inner join tblIMS_CompanyPerson C on C.iId=W.iUserId inner join tblIMS_CompanyPerson C2 on C2.iId=W.iPId inner join tblIMS_CompanyPerson C3 on C3.iId=W.iCPId  where W.iRow<>0 and W.iId=" & iId & " and W.bDelete=0 order by W.iRow"
            cmd = New SqlClient.SqlCommand(sSQl, cn)
            cmdLoad = cmd.ExecuteReader
            If cmdLoad.HasRows = True Then
                Do While cmdLoad.Read
                    ' Field order: id, iRow, chDay, work date, work time, user name, P name,
                    ' description, CP name, alarm date, alarm time, iUserId, iPId, See, file path,
                    ' CallID, iCartablId. Every record ends with "~", so splitting on "~" leaves
                    ' an empty last element.
                    sResult &= iId & "|" & LTrim(RTrim(cmdLoad.Item("iRow"))) & "|" & LTrim(RTrim(cmdLoad.Item("chDay"))) & "|" & LTrim(RTrim(cmdLoad.Item("chWorkDate"))) & "|" & LTrim(RTrim(cmdLoad.Item("chWorkTime"))) & "|" & LTrim(RTrim(cmdLoad.Item("UserName"))) & "|" & LTrim(RTrim(cmdLoad.Item("PName"))) & "|" & LTrim(RTrim(cmdLoad.Item("chDes"))) & "|" & LTrim(RTrim(cmdLoad.Item("CPName"))) & "|" & LTrim(RTrim(cmdLoad.Item("chAlarmDate"))) & "|" & LTrim(RTrim(cmdLoad.Item("chAlarmTime"))) & "|" & cmdLoad.Item("iUserId") & "|" & cmdLoad.Item("iPId") & "|" & LTrim(RTrim(cmdLoad.Item("See"))) & "|" & LTrim(RTrim(cmdLoad.Item("chFilePath"))) & "|" & LTrim(RTrim(cmdLoad.Item("CallID"))) & "|" & cmdLoad.Item("iCartablId") & "~"
                Loop
            End If
            Return (sResult)
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsWork\Search_iId2", "iId:" & iId, sSQl, 7, 1, "", True, 0)
            Return ("Error")
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Lists work rows built from four inputs: an exact serial-number match, a TOP limit, an
    ''' ownership and deletion mode iQ, and a raw SQL tail sQ that is appended to the WHERE text.
    ''' Returns 19-field records, "Z1" when no row matches, or "Error".
    ''' </summary>
    Public Function Load(ByVal iUId As Integer, ByVal strSerialNumber As String, ByVal sConnect As String, ByVal iCount As Integer, ByVal iQ As Integer, ByVal sQ As String)

        sResult = ""
        ' The ORDER BY is appended before any branching, so sQ is never empty afterwards. A
        ' caller's empty sQ becomes text that starts with "order", which the clause joining below
        ' relies on.
        sQ &= " ORDER BY W.iId DESC "
        Dim cmdLoad As SqlClient.SqlDataReader
        Dim sC As String = ""
        ' A zero or negative iCount adds no TOP clause and returns every matching row.
        If iCount > 0 Then
            sC = " top " & iCount
        End If

        Dim iId As Integer = 0
        Try
            cn = Connect.ConnectDB(sConnect)
            ' The product table is left-joined so that rows with no ProductId are still returned,
            ' with a NULL ProductName.
            sSQl = "SELECT  " & sC & " W.iId,W.iRow,W.chWorkDate,W.chWorkTime,W.chDes,W.chAlarmDate,W.chAlarmTime,W.chDay,W.iUserId,W.iPId,C.chName + ' ' + C.chPFName UserName,C2.chName + ' ' + C2.chPFName PName,C3.chName + ' ' + C3.chPFName CPName,W.bSee See,chFilePath,W.chFilePath,W.CallID,W.iCartablId, W.SerialNumber, p.chName ProductName  " & _
" FROM tblIMS_Work W INNER JOIN tblIMS_CompanyPerson C ON C.iId = W.iUserId" & _
" INNER JOIN  tblIMS_CompanyPerson C2 on C2.iId=W.iPId" & _
" inner join  tblIMS_CompanyPerson C3 on C3.iId=W.iCPId " & _
 "left join  tblIMS_GroupComponentProduct p on p.iId=W.ProductId "
            Dim swhere As String = ""
            If strSerialNumber.Length > 0 Then
                If swhere.Length > 0 Then
                    swhere &= " and "
                End If
                ' The serial number is bound as a parameter further down, and only when this
                ' placeholder has been added.
                swhere &= " W.SerialNumber = @SerialNumber "
            End If
            ' Deletion filter: iQ 6 applies none, iQ 5 returns only deleted rows, and every other
            ' value returns only rows that are not deleted.
            If iQ <> 6 Then
                If iQ = 5 Then
                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= " W.bDelete=1 "

                Else
                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= " W.bDelete=0  "
                End If
            End If

            ' Ownership filter. iQ 5, 0 and 4 return rows where the user is the author or P. 1
            ' returns authored rows with iPId -1, 2 returns authored rows with any other iPId, and
            ' 3 returns rows where the user is P but not the author. -1, 6 and other values add
            ' nothing. For example iQ=1 and iUId=7 give "W.bDelete=0 and W.iUserId=7 and
            ' W.iPId=-1".
            Select Case iQ
                Case 5
                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= "  (W.iUserId=" & iUId & " or W.iPId=" & iUId & ")"
                Case -1


                Case 0
                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= "  (W.iUserId=" & iUId & " or W.iPId=" & iUId & ")"
                Case 1

                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= " W.iUserId=" & iUId & " and W.iPId=-1"
                Case 2

                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= "  W.iUserId=" & iUId & " and W.iPId<>-1"

                Case 3

                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= "  W.iUserId<>" & iUId & " and W.iPId=" & iUId

                Case 4

                    If swhere.Length > 0 Then
                        swhere &= " and "
                    End If
                    swhere &= "  (W.iUserId=" & iUId & " or W.iPId=" & iUId & ")"

            End Select

            ' Worked cases. With filters present and caller sQ "X=1", the result is "where
            ' <filters> and X=1 ORDER BY…". With caller sQ empty, the result is "where <filters>
            ' ORDER BY…". With iQ 6, no serial number and empty sQ, only the ORDER BY is appended.
            ' With iQ 6 and sQ "X=1", the result is "where X=1 ORDER BY…". A caller sQ that begins
            ' with "and" is appended directly after the filters.
            If swhere.Length > 0 Or sQ.Length > 0 Then
                If swhere.Length > 0 And Not sQ.Trim.ToLower.StartsWith("and") And sQ.Length > 0 And Not sQ.Trim.ToLower.StartsWith("order") Then
                    sSQl &= " where " & swhere & " and " & sQ
                ElseIf swhere.Length = 0 And sQ.Trim.ToLower.StartsWith("order") Then
                    sSQl &= " " & sQ
                Else
                    sSQl &= " where " & swhere & sQ
                End If
            End If

            cmd = New SqlClient.SqlCommand(sSQl, cn)
            If strSerialNumber.Length > 0 Then
                cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
            End If
            ' The connection is opened here only if it is not already open.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            cmdLoad = cmd.ExecuteReader
            If cmdLoad.HasRows = True Then


                Dim CartablId As String = ""
                Do While cmdLoad.Read
                    ' A row that fails while being formatted is skipped silently, and the
                    ' remaining rows are still returned.
                    Try


                        iId = LTrim(RTrim(cmdLoad.Item("iId")))
                        Dim ProductName As String = ""
                        ' If reading or converting ProductName fails, for example when the left
                        ' join found no product, the field stays empty instead of dropping the
                        ' row. SerialNumber below is handled the same way.
                        Try
                            ProductName = cmdLoad.Item("ProductName")
                        Catch ex As Exception

                        End Try
                        Dim SerialNumber As String = ""
                        Try
                            SerialNumber = cmdLoad.Item("SerialNumber")
                        Catch ex As Exception

                        End Try
                        ' ToString turns DBNull into an empty string, so NULL text columns become
                        ' empty fields. The record is Search_iId's 17 fields followed by serial
                        ' number and product name.
                        Dim sRes As String = ""
                        sRes &= iId & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("iRow").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chDay").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chWorkDate").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chWorkTime").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("UserName").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("PName").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chDes").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("CPName").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chAlarmDate").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chAlarmTime").ToString)) & "|"
                        sRes &= cmdLoad.Item("iUserId") & "|"
                        sRes &= cmdLoad.Item("iPId") & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("See").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("chFilePath").ToString)) & "|"
                        sRes &= LTrim(RTrim(cmdLoad.Item("CallID").ToString)) & "|"
                        sRes &= cmdLoad.Item("iCartablId") & "|"
                        sRes &= Trim(SerialNumber) & "|"
                        sRes &= Trim(ProductName)

                        sResult &= sRes & "~"
                    Catch ex As Exception

                    End Try
                Loop
            Else
                ' "Z1" lets callers tell "no rows" apart from an empty success.
                sResult = "Z1"
            End If
            Return (sResult)
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsWork\Load2", "iUId:" & iUId & ",iQ:" & iQ & ",sQ:" & sQ, sSQl, 7, 1, "", True, 0)
            Return ("Error")
        Finally
            ' History is written on every call, whether it succeeded or failed.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsWork\Load2", "iUId:" & iUId & ",iQ:" & iQ & ",sQ:" & sQ, sSQl, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try


    End Function
    Public Function FinishWork(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iRow As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Targets the single row (iId, iRow). The affected-row count is not checked, so "Z" is
            ' returned even when no row matched.
            sSQl = "update tblIMS_Work set bFinish=1 where iId=" & iId & " and iRow=" & iRow
            cmd = New SqlClient.SqlCommand(sSQl, cn)
            cmd.ExecuteNonQuery()
            Return ("Z")
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsWork\FinishWork", "iId:" & iId & ",iRow:" & iRow, sSQl, 7, 1, "", True, 0)
            Return ("Error")
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsWork\FinishWork", "iId:" & iId & ",iRow:" & iRow, sSQl, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Inserts a work row stamped with the server's current time. The order of steps matters: read
    ''' the time, allocate iId or iRow, get the day text, format the time, then insert. Everything
    ''' before the inner Try runs unguarded, so a failure there throws to the caller instead of
    ''' returning "Error".
    ''' </summary>
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iPId As Integer, ByVal chDes As String, ByVal iCPId As Integer, ByVal chWorkDate As String, ByVal chAlarmDate As String, ByVal chAlarmTime As String, ByVal chFilePath As String, ByVal CallID As String, ByVal iCartablId As String, ByVal strSerialNumber As String, ByVal strProductId As String)

        Dim dDateTime As Date
        Dim cmdSavedDateTime As SqlClient.SqlDataReader
        Dim iRow As Integer = 0
        Dim bg As New clsGenaral

        cn = Connect.ConnectDB(sConnect)
        sSQl = "SELECT { fn NOW() } AS D"
        cmd = New SqlClient.SqlCommand(sSQl, cn)
        ' CloseConnection closes the connection when the reader closes, which is why a fresh
        ' connection is requested before the insert.
        cmdSavedDateTime = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        While cmdSavedDateTime.Read
            dDateTime = cmdSavedDateTime.Item("D")
        End While
        cmdSavedDateTime.Close()
        ' An iId of 0 means a new entry: a new iId is allocated and iRow stays 0. Otherwise the
        ' next iRow under that iId is allocated. A zero from MaxNo returns "Error" before anything
        ' is written.
        If iId = 0 Then
            iId = bg.MaxNo(iUId, sConnect, "iId", "tblIMS_Work")
            If iId = 0 Then
                Return ("Error")
            End If
        Else
            iRow = bg.MaxNo(iUId, sConnect, "iRow", "tblIMS_Work where iId=" & iId)
            If iRow = 0 Then
                Return ("Error")
            End If
        End If
        Dim sql As New clsSQL
        Dim sDay As String = sql.SQLDateDay(iUId, sConnect)
        Dim Time As String
        ' Hour is on a 24-hour clock. The string checks cover date text that carries either
        ' afternoon marker.
        If dDateTime.Hour >= 12 Or InStr(dDateTime, "PM") <> 0 Or InStr(dDateTime, "ب.ظ") <> 0 Then
            Time = " PM"
        Else
            Time = " AM"
        End If
        ' Hour and minute are not padded and the hour is not converted to 12-hour form. For
        ' example 14:05 gives "14:5 PM" and 9:30 gives "9:30 AM".
        Dim chWorkTime As String = dDateTime.Hour & ":" & dDateTime.Minute & Time

        cn = Connect.ConnectDB(sConnect)
        ' The sentinel date 1900/01/01 is stored as an empty string.
        If chAlarmDate = "1900/01/01" Then
            chAlarmDate = ""
        End If
        ' New rows start with bDelete, bSee and bFinish set to 0. iUserId is the caller, and dWork
        ' gets only the date part of the server time.
        sSQl = "insert into tblIMS_Work (iId,iRow,dWork,chWorkTime,iUserId,iPId,chDes,iCPId,chWorkDate,chAlarmDate,chAlarmTime,chDay,bDelete,bSee,bFinish,chFilePath,CallID,iCartablId,SerialNumber, ProductId) values(" & iId & "," & iRow & ",@dWork,'" & chWorkTime & "'," & iUId & "," & iPId & ",@chDes," & iCPId & ",@chWorkDate,@chAlarmDate,@chAlarmTime,'" & sDay & "',0,0,0,@chFilePath,@CallID,@iCartablId,@SerialNumber, @ProductId)"
        cmd = New SqlClient.SqlCommand(sSQl, cn)
        cmd.Parameters.AddWithValue("@dWork", dDateTime.Date)
        cmd.Parameters.AddWithValue("@chDes", chDes)
        cmd.Parameters.AddWithValue("@chWorkDate", chWorkDate)
        cmd.Parameters.AddWithValue("@chAlarmDate", chAlarmDate)
        cmd.Parameters.AddWithValue("@chAlarmTime", chAlarmTime)
        cmd.Parameters.AddWithValue("@chFilePath", chFilePath)
        cmd.Parameters.AddWithValue("@CallID", CallID)
        cmd.Parameters.AddWithValue("@iCartablId", CartablIdValue(iCartablId))
        cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
        ' An empty product id is stored as NULL instead of empty text.
        cmd.Parameters.AddWithValue("@ProductId", IIf(strProductId.Length = 0, DBNull.Value, strProductId))
        Try
            cmd.ExecuteNonQuery()
            ' Returns the allocated iId and iRow together with the day and time text, so the
            ' caller learns the new keys.
            Return ("Z|" & iId & "|" & iRow & "|" & sDay & "|" & chWorkTime)
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsWork\Save", "dDateTime:" & dDateTime & ",iUId:" & iUId & ",iPId:" & iPId & ",iCPId:" & iCPId & " chDes:" & chDes & ",chAlarmDate:" & chAlarmDate & ",sDay:" & sDay, sSQl, 7, 1, "", True, 0)
            Return ("Error")
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsWork\Save", "dDateTime:" & dDateTime & ",iUId:" & iUId & ",iPId:" & iPId & ",iCPId:" & iCPId & " chDes:" & chDes & ",chAlarmDate:" & chAlarmDate & ",sDay:" & sDay, sSQl, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try


    End Function
    ''' <summary>
    ''' Overwrites the editable columns of one row (iId, iRow) and makes the caller its iUserId. It
    ''' resets bSee and bAlarmSee to 0 so the row shows as unseen again. The work date, day and time
    ''' are not changed: sDay and chWorkTime are only echoed in the result. Unlike Save, chAlarmDate
    ''' is stored as given.
    ''' </summary>
    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iRow As Integer, ByVal iPId As Integer, ByVal chDes As String, ByVal iCPId As Integer, ByVal chWorkTime As String, ByVal sDay As String, ByVal chAlarmDate As String, ByVal chAlarmTime As String, ByVal chFilePath As String, ByVal CallID As String, ByVal iCartablId As String, ByVal strSerialNumber As String, ByVal strProductId As String)

        cn = Connect.ConnectDB(sConnect)
        ' A local command is used here instead of the shared cmd.
        Dim cmdLoadSave As New SqlClient.SqlCommand("", cn)
        sSQl = "update tblIMS_Work set iUserId=" & iUId & ",iPId=" & iPId & ",chDes=@chDes,iCPId=" & iCPId & ",chAlarmDate=@chAlarmDate,chAlarmTime=@chAlarmTime,chFilePath=@chFilePath,CallID=@CallID,iCartablId=@iCartablId ,SerialNumber=@SerialNumber, ProductId=@ProductId,bSee=0,bAlarmSee=0 where iId=" & iId & " And iRow=" & iRow
        cmdLoadSave.CommandText = sSQl
        cmdLoadSave.Parameters.AddWithValue("@chDes", chDes)
        cmdLoadSave.Parameters.AddWithValue("@chAlarmDate", chAlarmDate)
        cmdLoadSave.Parameters.AddWithValue("@chAlarmTime", chAlarmTime)
        cmdLoadSave.Parameters.AddWithValue("@chFilePath", chFilePath)
        cmdLoadSave.Parameters.AddWithValue("@CallID", CallID)
        cmdLoadSave.Parameters.AddWithValue("@iCartablId", CartablIdValue(iCartablId))
        cmdLoadSave.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
        cmdLoadSave.Parameters.AddWithValue("@ProductId", IIf(strProductId.Length = 0, DBNull.Value, strProductId))
        Try
            cmdLoadSave.ExecuteNonQuery()
            Return ("Z|" & iId & "|" & iRow & "|" & sDay & "|" & chWorkTime)
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsWork\Update", "iId:" & iId & ",iRow:" & iRow & ",iUId:" & iUId & ",iPId:" & iPId & ",iCPId:" & iCPId & ",chDes:" & chDes & ",chAlarmDate:" & chAlarmDate, sSQl, 7, 1, "", True, 0)
            Return ("Error")
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsWork\Update", "iId:" & iId & ",iRow:" & iRow & ",iUId:" & iUId & ",iPId:" & iPId & ",iCPId:" & iCPId & ",chDes:" & chDes & ",chAlarmDate:" & chAlarmDate, sSQl, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try


    End Function
    ''' <summary>
    ''' Returns the user's non-deleted iRow 0 entries for one work date as numbered descriptions,
    ''' each prefixed by two spaces. Returns an empty string when nothing matches. With no ORDER BY,
    ''' the numbering follows the server's row order.
    ''' </summary>
    Public Function DailyWork(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDate As String)

        Dim cmdDailyWork As SqlClient.SqlDataReader
        Dim sDailyWork As String = ""
        Dim itDailyWork As Integer = 0

        Try
            cn = Connect.ConnectDB(sConnect)
            sSQl = "select * from tblIMS_Work where bDelete=0 and chWorkDate=@chWorkDate and iUserId=" & iUId & " and iRow=0 "
            cmd = New SqlClient.SqlCommand(sSQl, cn)
            cmd.Parameters.AddWithValue("@chWorkDate", chDate)
            cmdDailyWork = cmd.ExecuteReader
            If cmdDailyWork.HasRows = True Then
                Do While cmdDailyWork.Read
                    ' Rows with a real iPId and an iCPId of -1 are skipped, and all other rows are
                    ' numbered. For example rows A (iPId -1), B (iPId 5, iCPId -1) and C (iPId 5,
                    ' iCPId 3) give "  1-A  2-C".
                    If cmdDailyWork.Item("iPId") <> -1 And cmdDailyWork.Item("iCPId") = -1 Then
                    Else
                        itDailyWork += 1
                        sDailyWork &= "  " & itDailyWork & "-" & LTrim(RTrim(cmdDailyWork.Item("chDes")))
                    End If
                Loop
            End If
            Return (sDailyWork)
        Catch ex As Exception
            ' The computer name, not the user name, is passed as the third argument here.
            bug.Save(iUId, sConnect, My.Computer.Name, "clsWork\DailyWork", "chWorkDate:" & chDate & ",iUId:" & iUId, sSQl, 7, 1, "", True, 0)
            Return ("Error")
        Finally
            bug.SaveHistory(iUId, sConnect, My.Computer.Name, "clsWork\DailyWork", "chWorkDate:" & chDate & ",iUId:" & iUId, sSQl, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try


    End Function
End Class
