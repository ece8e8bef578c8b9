''' <summary>
''' Loads and saves a user's notes in tblIMS_Note and returns the results as strings. Load joins
''' rows into iID|chDay|chDate|chDes~ records, and Save inserts one row and returns its new id. Both
''' log failures through bug.Save and return "Error".
''' </summary>
Public Class clsNote
    ''' <summary>
    ''' sResult is never cleared, so each Load on the same instance appends to the rows earlier
    ''' calls left. A user with no notes gets back whatever sResult already holds, which is empty on
    ''' a fresh instance.
    ''' </summary>
    Private sResult As String = ""
    Private sSQL As String = ""
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String)
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_Note where iUserId=" & iUId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            Dim drd As SqlClient.SqlDataReader = cmd.ExecuteReader
            If drd.HasRows Then
                Do While drd.Read
                    sResult = sResult & LTrim(RTrim(drd("iID"))) & "|" & LTrim(RTrim(drd("chDay"))) & "|" & LTrim(RTrim(drd("chDate"))) & "|" & LTrim(RTrim(drd("chDes"))) & "~"
                Loop
            End If
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsNote\Load", "iUId:" & iUId, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDay As String, ByVal chDate As String, ByVal chDes As String)
        Try
            Dim clsG As New DalteZa.clsGenaral
            Dim Max As Integer = clsG.MaxNo(iUserId, sConnect, "iId", "tblIMS_Note")
            ' A Max of 0 ends the save before any connection is opened.
            If Max = 0 Then Return "Error"
            cn = Connect.ConnectDB(sConnect)
            sSQL = "insert into tblIMS_Note (iId,iUserId,chDay,chDate,chDes) values (" & Max & "," & iUId & ",@chDay,@chDate,@chDes)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDay", If(chDay, ""))
            cmd.Parameters.AddWithValue("@chDate", If(chDate, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            ' ExecuteReader runs the insert, and Max is then returned as the id of the new note.
            cmd.ExecuteReader()
            Return Max
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsNote\Save", "iUId:" & iUId & ",chDay:" & chDay & ",chDate:" & chDate & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
