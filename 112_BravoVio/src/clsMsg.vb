''' <summary>
''' Reads and writes message and work-request rows in SQL Server and returns them to callers as flat
''' strings, with fields split by "|" and records ended by "~". Each method opens its own
''' SqlConnection and closes it in Finally, so an instance keeps no state between calls. Results use
''' string sentinels instead of exceptions: "Z1" means no rows, "Z" means a successful save, and
''' "Error" or "ErrorConnection" mean a failure that has been logged through bug.Save.
''' </summary>
Public Class clsMsg
    Public Function LoadRequest(ByVal iUId As Integer, ByVal sConnect As String)
        Dim MData As String = ""
        Dim mDr As SqlClient.SqlDataReader
        Dim cn As New SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim MSelect As String = ""
        Dim mStr As String = ""
        Dim mStr1 As String = ""
        Dim mR As Integer = 0
        Try
            Dim clsG As New DalteZa.clsGenaral
            cn = New SqlClient.SqlConnection(sConnect)
            ' A failed Open returns "ErrorConnection" at once, the same text the outer handler
            ' returns, so callers get one answer for a connection failure and a query failure; the
            ' outer Finally still runs.
            Try
                If cn.State = ConnectionState.Closed Then cn.Open()
            Catch ex As Exception
                Return "ErrorConnection" ' خطا در اتصال
            End Try
            ' Picks work rows addressed to this user through iPId by someone else that are neither
            ' seen nor deleted; iR on each row says how many rows with the same iId and a lower
            ' iRow are read below.
            MSelect = "select W.iId Id,W.iRow iR,C.chName + ' ' + C.chPFName SName ,W.chDes Des from tblIMS_Work W inner join tblIMS_CompanyPerson C on C.iId=W.iUserId  where W.iUserId<>" & iUId & " and W.iPId=" & iUId & " and W.bSee=0 and W.bDelete=0 "
            cmd = New SqlClient.SqlCommand(MSelect, cn)
            mDr = cmd.ExecuteReader
            If mDr.HasRows Then
                Do While mDr.Read
                    mStr = ""
                    mR = mDr.Item("iR")
l1:
                    ' Walks this iId's rows from iRow iR-1 down to 0. For iR=3 it queries rows 2,
                    ' 1 and 0 in that order, and iR=0 skips the loop, so the record gets no
                    ' history text.
                    Do While mR > 0
                        mR = mR - 1
                        mStr1 = clsG.GeneralQuery_asM(iUId, sConnect, "select C.chName + ' ' + C.chPFName + ' ' + W.chDay + ' ' + W.chWorkDate + ' :' M1,  W.chDes  M2 from tblIMS_Work W inner join tblIMS_CompanyPerson C on C.iId=W.iUserId   where W.iId=" & mDr.Item("Id") & " and W.iRow=" & mR & " and W.bDelete=0 ", 2)
                        ' An empty or "Z1" answer counts as a missing row and adds nothing; the
                        ' GoTo jumps back to the loop test, so it acts like continuing the loop.
                        If mStr1 = "" Or mStr1 = "Z1" Then
                            If mR > 0 Then
                                GoTo l1
                            End If
                        Else
                            ' Turning "|" and "~" into line breaks keeps the appended text from
                            ' being read as field or record separators in MData.
                            mStr1 = Replace(mStr1, "|", vbCrLf) ' ارجاع به ردیف بعدی
                            mStr1 = Replace(mStr1, "~", vbCrLf) ' ارجاع به ردیف بعدی
                            mStr = mStr & vbCrLf & mStr1
                        End If
                    Loop
                    ' One record per work row: Id|iR|SName|Des, then a line break and the
                    ' collected history, ended by "~".
                    MData = MData & mDr.Item("Id") & "|" & mDr.Item("iR") & "|" & mDr.Item("SName") & "|" & LTrim(RTrim(mDr.Item("Des"))) & vbCrLf & mStr & "~"
                Loop
            End If
            If MData = "" Then MData = "Z1"
            Return MData
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGeneralMsg\Load", "iUId:" & iUId, MSelect, 7, 1, "", True, 0)
            Return "ErrorConnection"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDateAz As String, ByVal chDateTa As String, ByVal chDes As String, ByVal iSendUserId As Integer, ByVal iRecieveUserId As Integer, ByVal bOnly1 As Integer)
        Dim cn As New SqlClient.SqlConnection
        Dim sSQL As String = ""
        Dim Max As Integer = 0
        Try
            Dim cmd As SqlClient.SqlCommand
            Dim clsG As New DalteZa.clsGenaral
            ' The new iId comes from clsG.MaxNo on tblIMS_Msg before the connection opens, and
            ' that value goes straight into the insert.
            Max = clsG.MaxNo(iUserId, sConnect, "iId", "tblIMS_Msg")
            cn = New SqlClient.SqlConnection(sConnect)
            If cn.State = ConnectionState.Closed Then cn.Open()
            ' Ids and flags are joined into the SQL text, while the three text values go in as
            ' parameters; every new message starts with bSee=0 and bDelete=0.
            sSQL = "insert into tblIMS_Msg (iId,chDateAz,chDateTa,chDes,iSendUserId,iRecieveUserId,bOnly1,bSee,bDelete) values(" & Max & ",@chDateAz,@chDateTa,@chDes," & iSendUserId & "," & iRecieveUserId & "," & bOnly1 & ",0,0)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            ' If(x, "") stores a Nothing argument as an empty string rather than leaving the
            ' parameter without a value.
            cmd.Parameters.AddWithValue("@chDateAz", If(chDateAz, ""))
            cmd.Parameters.AddWithValue("@chDateTa", If(chDateTa, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            cn.Close()
            Return "Z"
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsMsg\Save", "iId:" & Max & " chDateAz:" & chDateAz & " chDateTa:" & chDateTa & " chDes:" & chDes & " iSendUserId:" & iSendUserId & " iRecieveUserId:" & iRecieveUserId & " bOnly1:" & bOnly1 & " bSee:" & 0, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Load(ByVal chMsgDate As String, ByVal iRSUserId As Integer, ByVal iFlag As Integer)
        Dim sResult As String = ""
        Dim MData As String = ""
        Dim MDR As SqlClient.SqlDataReader
        Dim cn As New SqlClient.SqlConnection
        Try
            cn = New SqlClient.SqlConnection(sConnect)
            If cn.State = ConnectionState.Closed Then cn.Open()

            ' Only the WHERE condition is built here. Flags 0 and 2 pick the receiver's or
            ' sender's messages that are current on chMsgDate: one-time ones not yet seen, or
            ' ranged ones whose chDateAz..chDateTa covers the date. Flags 1 and 3 pick the rest.
            ' Dates are compared as strings, so they must share one fixed-width format for the
            ' ordering to hold.
            Select Case iFlag
                Case 0 ' پیام هایی که تاریخ امروز را شامل می شود
                    sResult = " M.bDelete=0 and iRecieveUserId=" & iRSUserId & " and ((bOnly1=1 and bSee=0) or (bOnly1=0 and chDateAz<=@chMsgDate and chDateTa>=@chMsgDate))"
                Case 1
                    sResult = " M.bDelete=0 and iRecieveUserId=" & iRSUserId & " and ((bOnly1=1 and bSee=1) or (bOnly1=0 and (chDateAz>@chMsgDate or chDateTa<@chMsgDate)))"
                Case 2 ' پیام هایی که تاریخ امروز را شامل می شود
                    sResult = " M.bDelete=0 and iSendUserId=" & iRSUserId & " and ((bOnly1=1 and bSee=0) or (bOnly1=0 and chDateAz<=@chMsgDate and chDateTa>=@chMsgDate))"
                Case 3
                    sResult = " M.bDelete=0 and iSendUserId=" & iRSUserId & " and ((bOnly1=1 and bSee=1) or (bOnly1=0 and (chDateAz>@chMsgDate or chDateTa<@chMsgDate)))"
                Case 4 ' کل رکورد ها لود شوند
                    sResult = " M.bDelete=0"
                Case 5 ' کل رکورد های حذف شده لود شوند
                    sResult = " M.bDelete=1"
            End Select
            ' sResult turns from the condition into the full query, which is also what the error
            ' log records. Any iFlag outside 0-5 leaves the condition empty, so the query fails
            ' and "Error" is returned.
            sResult = "SELECT M.iId, C.chName + '  ' + C.chPFName AS SName,P.chName + '  ' + P.chPFName AS RName,M.chDes,M.bOnly1,M.chDateAz, M.chDateTa" _
   & " FROM tblIMS_Msg M INNER JOIN tblIMS_CompanyPerson C ON M.iSendUserId = C.iId INNER JOIN tblIMS_CompanyPerson P ON M.iRecieveUserId = P.iId" _
   & " where " & sResult & " order by M.iId desc"
            Dim MCmd As New SqlClient.SqlCommand(sResult, cn)
            MCmd.Parameters.AddWithValue("@chMsgDate", If(chMsgDate, ""))
            MDR = MCmd.ExecuteReader
            If MDR.HasRows Then
                Do While MDR.Read
                    ' Each message becomes iId|SName|RName|chDes|bOnly1|chDateAz|chDateTa~,
                    ' highest iId first.
                    MData = MData & LTrim(RTrim(MDR.Item("iId"))) & "|" & MDR.Item("SName") & "|" & MDR.Item("RName") & "|" & LTrim(RTrim(MDR.Item("chDes"))) & "|" & LTrim(RTrim(MDR.Item("bOnly1"))) & "|" & LTrim(RTrim(MDR.Item("chDateAz"))) & "|" & LTrim(RTrim(MDR.Item("chDateTa"))) & "~"
                Loop
            Else
                MData = "Z1"
            End If
            cn.Close()
            Return MData
        Catch ex As Exception
            Call bug.Save(iRSUserId, sConnect, My.User.Name, "clsGeneralMsg\Load", "chMsgDate:" & chMsgDate & " iRSUserId:" & iRSUserId, sResult, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
