' Two data-access classes read and write SQL Server tables and return their results as delimited
' strings rather than objects. Each record ends with "~" and its fields are separated by "|". A
' method returns "Z1" when a query finds no rows and "Error" after logging an exception.
' clsDBManage.Use splits the codes of one lookup table into those referenced by other tables and
' those that are not. clsDebug keeps a header record in tblIMS_Debug with numbered detail rows in
' tblIMS_DebugInf and tblIMS_DebugProposal, keyed by iDebugId. Every method sets the connection cn
' through Connect.ConnectDB, logs through bug.SaveHistory in Finally, and closes cn there if it is
' still open.
Imports System.Data.SqlClient
Imports System.Math

Public Class clsDBManage
    ''' <summary>
    ''' Kept as fields so the Catch and Finally blocks can log the last SQL text built; sResult
    ''' holds first the record list and then each count reply.
    ''' </summary>
    Private sSQL, sResult As String
    ''' <summary>
    ''' Returns the used and unused codes of tblIMS_Name as two lists joined by a backtick, e.g.
    ''' "5|Alpha~" &amp; "`" &amp; "7|Beta~". A code counts as used when a count(*) on sFZ3 is not
    ''' "0" in the first table of tblIMS_sZ3, or else in any later table checked. Returns "Z1" when
    ''' tblIMS_Name has no rows and "Error" on any exception, including the ArgumentException thrown
    ''' by the column checks.
    ''' </summary>
    Public Function Use(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblIMS_Name As String, ByVal tblIMS_sZ3 As String, ByVal sFZ3 As String)
        Dim Dr As SqlDataReader
        Dim i, j As Integer
        Dim Row_Ary(), Attr() As String
        Dim sResult_Use As String = ""
        Dim sResult_Nont As String = ""

        Use = ""
        Try
            ' tblIMS_sZ3 holds table names separated by "|"; piece 0 is the table queried first
            ' for each code.
            Dim tblIMS_sZ3_Ary() As String = Split(tblIMS_sZ3, "|")
            sResult = ""

            ' HasColumn runs its query on cn, so the connection must be assigned before the checks
            ' below.
            cn = Connect.ConnectDB(sConnect)

            ' Each table name is checked before it is spliced into SQL. tblIMS_Name must have a
            ' chDes column, and each checked table must have the column named by sFZ3. Otherwise
            ' the ArgumentException goes to the Catch and the call returns "Error".
            If Not HasColumn(tblIMS_Name, "chDes") Then Throw New ArgumentException("tblIMS_Name")
            If Not HasColumn(tblIMS_sZ3_Ary(0), sFZ3) Then Throw New ArgumentException("tblIMS_sZ3")
            ' The loop covers pieces 1 through UBound-1. For "A|B|C|" it checks B and C and skips
            ' the empty piece after the last "|". The counting loop further down uses the same
            ' bounds.
            For j = 1 To UBound(tblIMS_sZ3_Ary) - 1
                If Not HasColumn(tblIMS_sZ3_Ary(j), sFZ3) Then Throw New ArgumentException("tblIMS_sZ3")
            Next

            sSQL = "select * from " & tblIMS_Name & " order by chDes"
            cmd = New SqlCommand(sSQL, cn)
            Dr = cmd.ExecuteReader
            If Dr.HasRows Then
                Do While (Dr.Read())
                    ' The trimmed iCd and chDes of each row become "code|description~". Rows come
                    ' sorted by chDes, so both output lists keep that order.
                    sResult = sResult & LTrim(RTrim(Dr.Item("iCd"))) & "|" & LTrim(RTrim(Dr.Item("chDes"))) & "~"
                Loop
            Else
                ' Exit Function still runs Finally, which logs the call and closes cn.
                Use = "Z1"
                Exit Function
            End If
            ' The reader and connection are closed before the counting loop because
            ' GeneralQuery_asM receives sConnect and runs each count on its own.
            Dr.Close()
            cn.Close()
            ' sResult ends with "~", so the split leaves an empty last element, which the loop
            ' bound UBound - 1 leaves out.
            Row_Ary = Strings.Split(sResult, "~")
            Dim clsGenaral As New clsGenaral
            ' The code from column iCd is appended to this prefix without quotes, so each count
            ' compares sFZ3 with a numeric literal.
            Dim sSQL2 As String = "select count(*) as M from " & tblIMS_sZ3_Ary(0) & " where " & sFZ3 & "="
            For i = 0 To UBound(Row_Ary) - 1
                Attr = Strings.Split(Row_Ary(i), "|")
                sResult = clsGenaral.GeneralQuery_asM(iUId, sConnect, sSQL2 & Attr(0))
                ' Worked case: a code with count "0" in table A but "2" in table B goes to the
                ' used list through the inner loop. A code with "0" in every checked table goes to
                ' the unused list.
                If sResult = "0" Then
                    For j = 1 To UBound(tblIMS_sZ3_Ary) - 1
                        sResult = clsGenaral.GeneralQuery_asM(iUId, sConnect, "select count(*) as M from " & tblIMS_sZ3_Ary(j) & " where " & sFZ3 & "=" & Attr(0))
                        If sResult <> "0" Then
                            sResult_Use = sResult_Use & Attr(0) & "|" & Attr(1) & "~"
                            ' Jumping to Next_Row_1 skips the append to the unused list and moves
                            ' on to the next code.
                            GoTo Next_Row_1
                        End If
                    Next
                    sResult_Nont = sResult_Nont & Attr(0) & "|" & Attr(1) & "~"
                Else
                    sResult_Use = sResult_Use & Attr(0) & "|" & Attr(1) & "~"
                End If
Next_Row_1:
            Next

            Use = sResult_Use & "`" & sResult_Nont
        Catch ex As Exception
            ' sSQL holds the last statement this instance built. If the failure comes from a
            ' column check, that text may be from an earlier call.
            bug.Save(iUId, sConnect, My.User.Name, "clsDBManage\Use", "tblIMS_Name:" & tblIMS_Name & ",tblIMS_sZ3:" & tblIMS_sZ3 & ",sFZ3:" & sFZ3, sSQL, 7, 1, "", True, 0)
            Use = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDBManage\Use", "tblIMS_Name:" & tblIMS_Name & ",tblIMS_sZ3:" & tblIMS_sZ3 & ",sFZ3:" & sFZ3, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Asks SQL Server through col_length whether sColumn exists on sTable. col_length yields NULL
    ''' when either is missing, which maps to False. Both names go in as parameters, and Nothing is
    ''' sent as an empty string.
    ''' </summary>
    Private Function HasColumn(ByVal sTable As String, ByVal sColumn As String) As Boolean
        Using chk As New SqlCommand("select case when col_length(@t, @c) is null then 0 else 1 end", cn)
            chk.Parameters.AddWithValue("@t", If(sTable, ""))
            chk.Parameters.AddWithValue("@c", If(sColumn, ""))
            Return Convert.ToInt32(chk.ExecuteScalar()) = 1
        End Using
    End Function
End Class
Public Class clsDebug
    ''' <summary>
    ''' These hold the last SQL text and reply during a call, so the logging in Catch and Finally
    ''' can report the statement that was built.
    ''' </summary>
    Private sSQL As String = ""
    Private sResult As String = ""
    ''' <summary>
    ''' Lists non-deleted tblIMS_Debug records, each as eleven "|"-separated fields ending in "~".
    ''' N1 and N2 are the names of the persons in iPId and iCPId.
    ''' </summary>
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Try
            Dim Dr As SqlDataReader
            Dim sW As String = ""
            ' For an Integer, Nothing compares as 0. So iId = 0 lists every record with bDelete=0,
            ' and any other value filters to that one record.
            If iId <> Nothing Then
                sW = " and D.iId=" & iId
            End If
            sResult = ""
            cn = Connect.ConnectDB(sConnect)

            ' Both inner joins must find a tblIMS_CompanyPerson row, so a record whose iPId or
            ' iCPId has no match is left out. Rows that Delete has marked with bDelete=1 never
            ' appear.
            sSQL = "select *,C.chName + ' ' + C.chPFName as N1,CP.chName +' '+ CP.chPFName as N2 from tblIMS_Debug as D inner join tblIMS_CompanyPerson as C on D.iPId=C.iId inner join tblIMS_CompanyPerson as CP on D.iCPId =CP.iId where  D.bDelete=0 " & sW
            cmd = New SqlCommand(sSQL, cn)
            Dr = cmd.ExecuteReader
            If Dr.HasRows Then
                Do While (Dr.Read())
                    sResult = sResult & LTrim(RTrim(Dr.Item("iId"))) & "|" & LTrim(RTrim(Dr.Item("chInstallDate"))) & "|" & LTrim(RTrim(Dr.Item("N1"))) & "|" & LTrim(RTrim(Dr.Item("N2"))) & "|" & LTrim(RTrim(Dr.Item("iUserNo"))) & "|" & LTrim(RTrim(Dr.Item("iAccess"))) & "|" & LTrim(RTrim(Dr.Item("iNet"))) & "|" & LTrim(RTrim(Dr.Item("chOS"))) & "|" & LTrim(RTrim(Dr.Item("chInstallSoft"))) & "|" & LTrim(RTrim(Dr.Item("chSysUsage"))) & "|" & LTrim(RTrim(Dr.Item("chDes"))) & "~"
                Loop
            Else
                ' A filter on an iId that matches nothing also gives "Z1".
                sResult = "Z1"
            End If
            Load = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Load", "", sSQL, 7, 1, "", True, 0)
            Load = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Load", "", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Returns the detail rows of one debug record as iRow|project|problem|solution~ entries. The
    ''' project text is chDes of tblIMS_Project matched on iCd, and the inner join drops a row whose
    ''' iProjectCd has no project.
    ''' </summary>
    Public Function Load_Inf(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDebugId As Integer)
        Try
            Dim Dr As SqlDataReader

            cn = Connect.ConnectDB(sConnect)

            sSQL = "select iRow,P.chDes as Proj,chProblem,chSoloution from tblIMS_DebugInf as D inner join tblIMS_Project as P on P.iCd=D.iProjectCd where iDebugId=" & iDebugId
            sResult = ""
            cmd = New SqlCommand(sSQL, cn)
            Dr = cmd.ExecuteReader
            If Dr.HasRows Then
                Do While (Dr.Read())
                    sResult = sResult & LTrim(RTrim(Dr.Item("iRow"))) & "|" & LTrim(RTrim(Dr.Item("Proj"))) & "|" & LTrim(RTrim(Dr.Item("chProblem"))) & "|" & LTrim(RTrim(Dr.Item("chSoloution"))) & "~"
                Loop
            Else
                sResult = "Z1"
            End If
            Load_Inf = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Load_Inf", "", sSQL, 7, 1, "", True, 0)
            Load_Inf = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Load_Inf", "", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Follows the same pattern as Load_Inf for tblIMS_DebugProposal, giving iRow|project|proposal~
    ''' entries, or "Z1" when the record has none.
    ''' </summary>
    Public Function Load_Proposal(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDebugId As Integer)
        Try
            Dim Dr As SqlDataReader

            cn = Connect.ConnectDB(sConnect)

            sSQL = "select iRow,P.chDes as Proj,chProposal from tblIMS_DebugProposal as D inner join tblIMS_Project as P on P.iCd=D.iProjectCd where iDebugId=" & iDebugId
            sResult = ""
            cmd = New SqlCommand(sSQL, cn)
            Dr = cmd.ExecuteReader
            If Dr.HasRows Then
                Do While (Dr.Read())
                    sResult = sResult & LTrim(RTrim(Dr.Item("iRow"))) & "|" & LTrim(RTrim(Dr.Item("Proj"))) & "|" & LTrim(RTrim(Dr.Item("chProposal"))) & "~"
                Loop
            Else
                sResult = "Z1"
            End If
            Load_Proposal = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Load_Proposal", "", sSQL, 7, 1, "", True, 0)
            Load_Proposal = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Load_Proposal", "", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Inserts a new tblIMS_Debug record with bDelete=0 and iUserId set to the caller, and returns
    ''' the new iId on success.
    ''' </summary>
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPId As Integer, ByVal iCPId As Integer, ByVal chInstallDate As String, ByVal iUserNo As Integer, ByVal iAccess As Integer, ByVal chOS As String, ByVal iNet As Integer, ByVal chInstallSoft As String, ByVal chSysUsage As String, ByVal chDes As String, ByVal iDate As Integer)
        Save = ""
        Try
            Dim clsGenaral As New clsGenaral
            ' The reply of MaxNo becomes the new iId. A reply of "0" is returned to the caller
            ' unchanged and nothing is inserted.
            sResult = clsGenaral.MaxNo(iUId, sConnect, "iId", "tblIMS_Debug")
            If sResult = "0" Then
                Save = sResult
                Exit Function
            End If
            ' Assigning the string to an Integer converts it. A non-numeric reply such as "Error"
            ' throws here, and the call returns "Error".
            Dim MaxNo As Integer = sResult

            cn = Connect.ConnectDB(sConnect)

            ' Numbers are written into the SQL text, while the free-text columns go through
            ' parameters, with Nothing sent as an empty string.
            sSQL = "insert into tblIMS_Debug (iId,iPId,iCPId,chInstallDate,iUserNo,iAccess,chOS,iNet,chInstallSoft,chSysUsage,chDes,iDate,iUserId,bDelete) values (" & MaxNo & "," & iPId & "," & iCPId & ",@chInstallDate," & iUserNo & "," & iAccess & ",@chOS," & iNet & ",@chInstallSoft,@chSysUsage,@chDes," & iDate & "," & iUId & ",0)"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chInstallDate", If(chInstallDate, ""))
            cmd.Parameters.AddWithValue("@chOS", If(chOS, ""))
            cmd.Parameters.AddWithValue("@chInstallSoft", If(chInstallSoft, ""))
            cmd.Parameters.AddWithValue("@chSysUsage", If(chSysUsage, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Save = MaxNo
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Save", sSQL, sSQL, 7, 1, "", True, 0)
            Save = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Save", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Overwrites every editable column of record iId, stamps iUserId with the caller, and returns
    ''' iId. The affected row count is not read, so an iId that matches no row still returns iId.
    ''' </summary>
    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iPId As Integer, ByVal iCPId As Integer, ByVal chInstallDate As String, ByVal iUserNo As Integer, ByVal iAccess As Integer, ByVal chOS As String, ByVal iNet As Integer, ByVal chInstallSoft As String, ByVal chSysUsage As String, ByVal chDes As String, ByVal iDate As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)

            sSQL = "Update tblIMS_Debug  set iUserId=" & iUId & ",iPId=" & iPId & ",iCPId=" & iCPId & ",chInstallDate=@chInstallDate,iUserNo=" & iUserNo & ",iAccess=" & iAccess & ",chOS=@chOS,iNet=" & iNet & ",chInstallSoft=@chInstallSoft,chSysUsage=@chSysUsage,chDes=@chDes,iDate=" & iDate & " where iId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chInstallDate", If(chInstallDate, ""))
            cmd.Parameters.AddWithValue("@chOS", If(chOS, ""))
            cmd.Parameters.AddWithValue("@chInstallSoft", If(chInstallSoft, ""))
            cmd.Parameters.AddWithValue("@chSysUsage", If(chSysUsage, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Update = iId
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Update", sSQL, sSQL, 7, 1, "", True, 0)
            Update = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Update", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Appends a detail row under iDebugId, numbered one past the highest iRow already stored for
    ''' that record, and returns the new iRow.
    ''' </summary>
    Public Function Save_Inf(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDebugId As Integer, ByVal iProjectCd As Integer, _
                             ByVal chProblem As String, ByVal chSoloution As String)
        Save_Inf = ""
        Try
            Dim clsGenaral As New clsGenaral
            Dim iRow As Integer
            sResult = clsGenaral.GeneralQuery_asM(iUId, sConnect, "select max(iRow) as M from tblIMS_DebugInf where iDebugId=" & iDebugId)
            ' Worked case: if rows 1 to 3 exist, the reply is "3", Val gives 3 and the new row is
            ' 4. A "Z1" reply starts numbering at 1, and an "Error" reply is returned without
            ' inserting.
            Select Case sResult
                Case "Error"
                    Save_Inf = sResult
                    Exit Function
                Case "Z1"
                    iRow = 1
                Case Else
                    iRow = Val(sResult) + 1
            End Select

            cn = Connect.ConnectDB(sConnect)

            sSQL = "insert into tblIMS_DebugInf (iDebugId,iRow,iProjectCd,chProblem,chSoloution) values (" & iDebugId & "," & iRow & "," & iProjectCd & ",@chProblem,@chSoloution)"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chProblem", If(chProblem, ""))
            cmd.Parameters.AddWithValue("@chSoloution", If(chSoloution, ""))
            cmd.ExecuteNonQuery()
            Save_Inf = iRow
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\SaveInf", sSQL, sSQL, 7, 1, "", True, 0)
            Save_Inf = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\SaveInf", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the project code and texts of the row matched by iDebugId and iRow, leaves its
    ''' number unchanged, and returns "Z".
    ''' </summary>
    Public Function Update_Inf(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDebugId As Integer, ByVal iRow As Integer, ByVal iProjectCd As Integer, _
                             ByVal chProblem As String, ByVal chSoloution As String)

        Try
            cn = Connect.ConnectDB(sConnect)

            sSQL = "update tblIMS_DebugInf set iProjectCd=" & iProjectCd & ",chProblem=@chProblem,chSoloution=@chSoloution where  iDebugId=" & iDebugId & " and iRow=" & iRow
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chProblem", If(chProblem, ""))
            cmd.Parameters.AddWithValue("@chSoloution", If(chSoloution, ""))
            cmd.ExecuteNonQuery()
            Update_Inf = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\UpdateInf", sSQL, sSQL, 7, 1, "", True, 0)
            Update_Inf = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\UpdateInf", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Numbers proposal rows per iDebugId the same way Save_Inf numbers detail rows, so each record
    ''' has its own sequence starting at 1.
    ''' </summary>
    Public Function Save_Proposal(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDebugId As Integer, ByVal iProjectCd As Integer, _
                             ByVal chProposal As String)
        Save_Proposal = ""
        Try
            Dim clsGenaral As New clsGenaral
            Dim iRow As Integer
            sResult = clsGenaral.GeneralQuery_asM(iUId, sConnect, "select max(iRow) as M from tblIMS_DebugProposal where iDebugId=" & iDebugId)
            Select Case sResult
                Case "Error"
                    Save_Proposal = sResult
                    Exit Function
                Case "Z1"
                    iRow = 1
                Case Else
                    iRow = Val(sResult) + 1
            End Select

            cn = Connect.ConnectDB(sConnect)

            sSQL = "insert into tblIMS_DebugProposal (iDebugId,iRow,iProjectCd,chProposal) values (" & iDebugId & "," & iRow & "," & iProjectCd & ",@chProposal)"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chProposal", If(chProposal, ""))
            cmd.ExecuteNonQuery()
            Save_Proposal = iRow
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\SaveProposal", sSQL, sSQL, 7, 1, "", True, 0)
            Save_Proposal = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\SaveProposal", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the project code and proposal text of the one row picked by iDebugId and iRow, and
    ''' returns "Z".
    ''' </summary>
    Public Function Update_Proposal(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDebugId As Integer, ByVal iRow As Integer, ByVal iProjectCd As Integer, _
                             ByVal chProposal As String)

        Try
            cn = Connect.ConnectDB(sConnect)

            sSQL = "update tblIMS_DebugProposal set iProjectCd=" & iProjectCd & ",chProposal=@chProposal where iDebugId=" & iDebugId & "and iRow=" & iRow
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chProposal", If(chProposal, ""))
            cmd.ExecuteNonQuery()
            Update_Proposal = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Update_Proposal", sSQL, sSQL, 7, 1, "", True, 0)
            Update_Proposal = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Update_Proposal", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
    ''' <summary>
    ''' Soft delete: the record stays in tblIMS_Debug with bDelete=1, which the filter in Load
    ''' hides. Its rows in tblIMS_DebugInf and tblIMS_DebugProposal are not touched.
    ''' </summary>
    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)

            sSQL = "Update tblIMS_Debug set bDelete=1 where iId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            cmd.ExecuteNonQuery()
            Delete = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsDebug\Delete", sSQL, sSQL, 7, 1, "", True, 0)
            Delete = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsDebug\Delete", sSQL, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()    'เชคสถานะการเชื่อมต่อ
        End Try
    End Function
End Class
