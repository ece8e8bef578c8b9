' Repairs stored data in place. ConvertDate rewrites compact numeric dates in a named column into
' slash-separated text. It reads rows on one connection and sends each update through UpdateDate
' on a fresh connection. Work scans tblIMS_Work for groups whose non-zero rows have iUserId equal
' to iPId and hands each group id to Work2. Work2 copies the iUserId of the group's iRow=0 row
' into iPId of the group's other rows and sets bSee. ConvertDate and Work return "Z" on completion
' or "Error" after logging, and ConvertDate, Work and Work2 keep their current query in the shared
' sSQL field for logging.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsRepair
    ''' <summary>
    ''' Holds the query most recently set by any method of the instance. Work2 overwrites it, so
    ''' once any group has been processed, a failure or history entry in Work records Work2's last
    ''' query.
    ''' </summary>
    Dim sSQL As String = ""

    Public Function ConvertDate(iUId As Integer, sConnect As String, chTableName As String, chFieldName As String)
        Try
            cn = Connect.ConnectDB(sConnect)

            ' COL_LENGTH yields NULL when the table or column does not exist, so this check
            ' rejects unknown names before they are pasted into the later SQL text. The throw
            ' lands in the Catch below, which logs and returns "Error".
            sSQL = "select COL_LENGTH(@TableName, @FieldName)"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.Add("@TableName", SqlDbType.NVarChar, 776).Value = chTableName
            cmd.Parameters.Add("@FieldName", SqlDbType.NVarChar, 128).Value = chFieldName
            Dim oColLen As Object = cmd.ExecuteScalar()
            If oColLen Is Nothing OrElse IsDBNull(oColLen) Then
                Throw New ArgumentException("Unknown table or field name.")
            End If

            ' Only non-empty values are read. Values whose length is neither 8 nor 6, such as ones
            ' that already hold slashes, are skipped, so running the method again leaves converted
            ' rows alone.
            sSQL = "select " & chFieldName & " as M ,iEmployId from " & chTableName & " where " & chFieldName & "<>''"
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader
            Dim chRes As String = ""
            dr = cmd.ExecuteReader
            Dim sREs As String = ""
            If dr.HasRows = True Then

                While dr.Read
                    ' The value is parsed as an integer and formatted with a digit mask, so
                    ' 14030315 becomes "1403/03/15" and 140303 becomes "1403/03". A value of the
                    ' right length that is not all digits makes CInt throw, which ends the loop,
                    ' and the updates already sent stay applied.
                    If Len(dr("M")) = 8 Then
                        chRes = CInt(dr("M")).ToString("####/##/##")
                        ' Each update runs on its own connection while this reader is still open. It
                        ' matches on iEmployId and the value that was read, so other dates stay.
                        sREs = UpdateDate(iUId, sConnect, "update " & chTableName & " set " & chFieldName & "='" & chRes & "' where iEmployId=" & dr("iEmployId") & " and " & chFieldName & "=@M", dr("M"))
                    ElseIf Len(dr("M")) = 6 Then
                        chRes = CInt(dr("M")).ToString("####/##")
                        sREs = UpdateDate(iUId, sConnect, "update " & chTableName & " set " & chFieldName & "='" & chRes & "' where iEmployId=" & dr("iEmployId") & " and " & chFieldName & "=@M", dr("M"))
                    End If
                End While
            End If
            ' "Z" is returned whatever UpdateDate reported for the single rows, since sREs is not
            ' checked; per-row failures show up only in the log.
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsRepair\ConvertDate", "chTableName:" & chTableName & " chFieldName:" & chFieldName, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally

            ' The history entry is written on success and on failure alike, before the connection
            ' is closed; closing cn also ends the reader left open above.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsRepair\ConvertDate", "chTableName:" & chTableName & " chFieldName:" & chFieldName, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Work(iUId As Integer, sConnect As String)
        Dim cn As SqlConnection = Nothing
        Try
            cn = Connect.ConnectDB(sConnect)
            Dim dr As SqlDataReader
            ' Selects groups whose non-zero rows already have iUserId equal to iPId; DISTINCT
            ' sends each iId to Work2 once, even when many of its rows match.
            sSQL = "select DISTINCT iId from tblIMS_Work where iUserId=iPId and iRow<>0 "
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    Dim iiid As Integer = dr.Item("iId")
                    ' Work2 opens its own connection while this reader stays open and catches its
                    ' own errors, so one failing group does not stop the rest and Work still
                    ' returns "Z".
                    Work2(iUId, sConnect, iiid)
                End While

            End If
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsRepair\Work", "", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsRepair\Work", "", sSQL, 7, 1, "", True, 0)
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Private Sub Work2(iUId As Integer, sConnect As String, iId As Integer)
        Dim cn As SqlConnection = Nothing
        Try
            cn = Connect.ConnectDB(sConnect)
            ' The iRow=0 row of a group carries the user that the group's other rows are pointed
            ' at.
            sSQL = "select iUserId from tblIMS_Work where iRow=0 and  iId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                Dim lupid As Integer
                Dim sRes As String
                Dim cG As New clsGenaral
                ' Each iRow=0 row found triggers the update, so if a group has several, the last
                ' one read decides the final iPId.
                While dr.Read
                    lupid = dr.Item("iUserId")
                    sRes = cG.ExecuteQuery(iUId, sConnect, "Update tblIMS_Work set bSee=1, iPId=" & lupid & " where iRow<>0 and iId=" & iId)
                    ' A failed update shows a message naming the group and user, then the loop
                    ' moves on to the next row.
                    If sRes <> "Z" Then
                        msg.ShowMessage(0, " iId: " & iId & " iPId: " & lupid, "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    End If
                End While

            End If

        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsRepair\Work2", "", sSQL, 7, 1, "", True, 0)
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsRepair\Work2", "", sSQL, 7, 1, "", True, 0)
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs one update of ConvertDate on a connection of its own, with the value that was read as
    ''' @M. Returns "Z", or "Error" after logging, as clsGenaral.ExecuteQuery does.
    ''' </summary>
    Private Function UpdateDate(iUId As Integer, sConnect As String, sUpdate As String, oValue As Object) As String
        Try
            Using c As New SqlConnection(sConnect)
                c.Open()
                Dim k As New SqlCommand(sUpdate, c)
                k.Parameters.AddWithValue("@M", oValue)
                k.ExecuteNonQuery()
            End Using
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsRepair\ConvertDate", sUpdate, sUpdate, 7, 1, "", True, 0)
            Return "Error"
        End Try
    End Function
End Class
