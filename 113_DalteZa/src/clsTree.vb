''' <summary>
''' Reads and edits code/description rows in a SQL Server table chosen by the caller, and returns
''' plain strings instead of objects. Each public method opens a connection through
''' Connect.ConnectDB, builds SQL with the table name bracket-quoted by QuoteTableName and the text
''' values passed as parameters, then runs it. Rows come back with their fields joined by "|" and
''' each row ended by "~". Status values are "Z" and "Z1", and any exception gives "Error". The
''' Finally block of every call writes a history entry through bug.SaveHistory, and failures also go
''' to bug.Save.
''' </summary>
Public Class clsTree

    ''' <summary>
    ''' Holds the last SQL text built on this instance. The Catch and Finally blocks log it, so a
    ''' failure before a method assigns it logs the previous call's text.
    ''' </summary>
    Dim sSQL As String = ""
    Dim sResult As String = ""

    ''' <summary>
    ''' Quotes each dot-separated part with SqlCommandBuilder.QuoteIdentifier, so "dbo.tblX" becomes
    ''' "[dbo].[tblX]" and a "]" inside a part is doubled. A null name is treated as empty and
    ''' yields "[]".
    ''' </summary>
    Private Function QuoteTableName(ByVal tblName As String) As String
        Dim parts() As String = If(tblName, "").Split("."c)
        Using builder As New SqlClient.SqlCommandBuilder()
            For i As Integer = 0 To parts.Length - 1
                parts(i) = builder.QuoteIdentifier(parts(i))
            Next
        End Using
        Return String.Join(".", parts)
    End Function

    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblName As String)
        ' This reset is needed because sResult is a field. Without it, rows from an earlier Load
        ' would stay at the front of the new result.
        sResult = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            Dim dr As SqlClient.SqlDataReader
            ' Only these two tables are filtered by iUserId. Every other table returns all of its
            ' rows, sorted by chCd.
            Select Case tblName
                Case "tblIMS_NoteBook", "tblIMS_PersonnelManagerDes"
                    sSQL = "select chCd,chDes,chColor from  " & QuoteTableName(tblName) & " where iUserId=" & iUId & "order by chCd "
                Case Else
                    sSQL = "select chCd,chDes,chColor from  " & QuoteTableName(tblName) & " order by chCd "
            End Select

            cmd = New SqlClient.SqlCommand(sSQL, cn)
            ' CloseConnection closes the connection when the reader closes. The Finally block
            ' still closes cn if it remains open.
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows Then
                While dr.Read()
                    ' Each row adds "code|description|color~" with spaces trimmed. For example,
                    ' rows (A, Home, Red) and (B, Work, Blue) give "A|Home|Red~B|Work|Blue~",
                    ' including the trailing "~".
                    sResult = sResult + LTrim(RTrim(dr.Item("chCd"))) & "|" & LTrim(RTrim(dr.Item("chDes"))) & "|" & LTrim(RTrim(dr.Item("chColor"))) & "~"
                End While
            Else
                sResult = "Z1"
            End If
            Load = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsTree\Load", "iUserId:" & iUId & ",tblName:" & tblName, sSQL, 7, 1, "", True, 0)
            Load = "Error"
        Finally
            ' Runs on both success and failure, so every call leaves a history entry with the same
            ' arguments as the error log.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsTree\Load", "iUserId:" & iUId & ",tblName:" & tblName, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    Public Function HalfSearch(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblName As String, ByVal chDes As String)
        Dim dr As SqlClient.SqlDataReader
        Dim sResult As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)

            ' Unlike Load, this method limits only tblIMS_NoteBook to the caller's rows.
            If tblName = "tblIMS_NoteBook" Then
                ' The search text is a parameter wrapped in % on both sides, so "ome" matches
                ' "Home". An empty or null chDes matches every row.
                sSQL = "select * from " & QuoteTableName(tblName) & " where chDes like '%' + @chDes + '%' and iUserId=" & iUId
            Else
                sSQL = "select * from " & QuoteTableName(tblName) & " where chDes like '%' + @chDes + '%'"
            End If
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            If dr.HasRows Then
                While dr.Read()
                    ' These rows carry only the code and description, for example "A|Home~",
                    ' without the color that Load returns.
                    sResult = sResult + LTrim(RTrim(dr.Item("chCd"))) & "|" & LTrim(RTrim(dr.Item("chDes"))) & "~"
                End While
            Else
                sResult = "Z1"
            End If
            HalfSearch = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsTree\HalfSearch", "iUserId:" & iUId & ",tblName:" & tblName & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            HalfSearch = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsTree\HalfSearch", "iUserId:" & iUId & ",tblName:" & tblName & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblName As String, ByVal chCd As String)
        Try
            cn = Connect.ConnectDB(sConnect)
            If tblName = "tblIMS_NoteBook" Then
                ' The prefix match deletes every row whose chCd begins with the given code, so
                ' "01" also removes "0101". An empty or null code matches every row of the table.
                sSQL = "delete from " & QuoteTableName(tblName) & " where chCd like @chCd + '%' and iUserId=" & iUId
            Else
                sSQL = "delete from " & QuoteTableName(tblName) & " where chCd like @chCd + '%' "
            End If
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chCd", If(chCd, ""))
            Dim ireader As Integer = cmd.ExecuteNonQuery
            ' "Z" is returned even when no row was deleted, because the affected count is not
            ' checked.
            Delete = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsTree\Delete", "iUserId:" & iUId & ",tblName:" & tblName & ",chCd:" & chCd, sSQL, 7, 1, "", True, 0)
            Delete = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsTree\Delete", "iUserId:" & iUId & ",tblName:" & tblName & ",chCd:" & chCd, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

    End Function

    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDate As Integer, ByVal tblName As String, ByVal chDes As String, ByVal chCd As String)
        Dim irtn As Integer = 0
        Try
            cn = Connect.ConnectDB(sConnect)
            ' iUserId and iDate are written for every table, as integers concatenated into the SQL
            ' text.
            sSQL = "insert into " & QuoteTableName(tblName) & " (iUserId,iDate,chCd,chDes) values (" & iUId & "," & iDate & ",@chCd,@chDes)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chCd", If(chCd, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Save = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsTree\Save", "iUserId:" & iUId & ",iDate:" & iDate & ",chDes:" & chDes & ",chCd:" & chCd, sSQL, 7, 1, "", True, 0)
            Save = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsTree\Save", "iUserId:" & iUId & ",iDate:" & iDate & ",chDes:" & chDes & ",chCd:" & chCd, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try


    End Function

    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDate As Integer, ByVal tblName As String, ByVal chDes As String, ByVal chCd As String)
        Try
            cn = Connect.ConnectDB(sConnect)

            If tblName = "tblIMS_NoteBook" Then
                ' iUserId is both set and matched here, so only the caller's own row changes.
                sSQL = "update " & QuoteTableName(tblName) & " set iUserId=" & iUId & " ,iDate=" & iDate & " ,chDes=@chDes where chCd=@chCd and iUserId=" & iUId
            Else
                ' Other tables match on chCd alone, which moves the matched row's iUserId to the
                ' caller.
                sSQL = "update " & QuoteTableName(tblName) & " set iUserId=" & iUId & " ,iDate=" & iDate & " ,chDes=@chDes where chCd=@chCd"
            End If

            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.Parameters.AddWithValue("@chCd", If(chCd, ""))
            Dim ireader As Integer = cmd.ExecuteNonQuery
            ' When no row has that code, zero rows are affected and the method returns "Z1"
            ' instead of "Z".
            If ireader <> 0 Then
                Update = "Z"
            Else
                Update = "Z1"
            End If
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsTree\Update", "iUserId:" & iUId & ",iDate:" & iDate & ",chDes:" & chDes & ",chCd:" & chCd, sSQL, 7, 1, "", True, 0)
            Update = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsTree\Update", "iUserId:" & iUId & ",iDate:" & iDate & ",chDes:" & chDes & ",chCd:" & chCd, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function


End Class
