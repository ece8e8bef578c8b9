''' <summary>
''' Reads and writes meeting records in tblIMS_Meeting through the cn connection and cmd command.
''' Load joins each meeting to its company person and flattens the rows into one delimited string.
''' Save takes a new id from clsGenaral.MaxNo and inserts one row. Both methods report their outcome
''' through string codes instead of exceptions, returning "Error" after logging with bug.Save. Every
''' call, whether it succeeds or not, is recorded with bug.SaveHistory in Finally, which then closes
''' the connection if it is open.
''' </summary>
Public Class clsMeeting
    Dim sSQL As String
    Dim sResult As String

    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' sQ is appended verbatim after the join, so the caller supplies any WHERE or ORDER BY
            ' text, using the aliases M and C.
            sSQL = "select C.chName as Name ,M.iId,M.chDay,M.chDate,M.chIn,M.chOut,M.chDef,M.chName,M.chCompany,M.chSubject,M.chDes from tblIMS_Meeting as M inner join tblIMS_CompanyPerson  as C on M.iPId=C.iId " & sQ
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            sResult = ""
            If dr.HasRows Then
                Do While dr.Read
                    ' Each row becomes eleven fields separated by "|" and ended by "~", so two
                    ' meetings give "4|Ann|...~7|Bob|...~". The trailing "~" remains after the
                    ' last record, and text fields are trimmed while iId is not.
                    sResult = sResult & dr("iId") & "|" & LTrim(RTrim(dr("Name"))) & "|" & LTrim(RTrim(dr("chDay"))) & "|" & LTrim(RTrim(dr("chDate"))) & "|" & LTrim(RTrim(dr("chIn"))) & "|" & LTrim(RTrim(dr("chOut"))) & "|" & LTrim(RTrim(dr("chDef"))) & "|" & LTrim(RTrim(dr("chName"))) & "|" & LTrim(RTrim(dr("chCompany"))) & "|" & LTrim(RTrim(dr("chSubject"))) & "|" & LTrim(RTrim(dr("chDes"))) & "~"
                Loop
            Else
                ' An empty result is reported as "Z1" rather than as an empty string.
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsMeeting\Load", "sQ:" & sQ, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsMeeting\Load", "sQ:" & sQ, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDate As Integer, ByVal iPId As Integer, ByVal chDay As String, ByVal chDate As String, ByVal chIn As String, ByVal chOut As String, ByVal chDef As String, ByVal chName As String, ByVal chCompany As String, ByVal chSubject As String, ByVal chDes As String)
        Try
            Dim clsG As New clsGenaral
            sResult = clsG.MaxNo(iUId, sConnect, "iId", "tblIMS_Meeting")
            ' A MaxNo result of "0" is passed straight back and nothing is inserted.
            If sResult = "0" Then Return sResult
            Dim iId As Integer = CInt(sResult)

            cn = Connect.ConnectDB(sConnect)
            ' Numeric values are concatenated into the text while all strings go through
            ' parameters; bDelete always starts at 0.
            sSQL = "insert into tblIMS_Meeting (iId,iPId,chDay,chDate,chName,chCompany,chSubject,chDes,chIn,chOut,chDef,iDate,iUserId,bDelete) values (" & iId & "," & iPId & ",@chDay,@chDate,@chName,@chCompany,@chSubject,@chDes,@chIn,@chOut,@chDef," & iDate & "," & iUId & ",0)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            ' If(x, "") turns Nothing into an empty string, so every parameter gets a value.
            cmd.Parameters.AddWithValue("@chDay", If(chDay, ""))
            cmd.Parameters.AddWithValue("@chDate", If(chDate, ""))
            cmd.Parameters.AddWithValue("@chName", If(chName, ""))
            cmd.Parameters.AddWithValue("@chCompany", If(chCompany, ""))
            cmd.Parameters.AddWithValue("@chSubject", If(chSubject, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.Parameters.AddWithValue("@chIn", If(chIn, ""))
            cmd.Parameters.AddWithValue("@chOut", If(chOut, ""))
            cmd.Parameters.AddWithValue("@chDef", If(chDef, ""))
            cmd.ExecuteNonQuery()
            ' "Z" signals a successful insert.
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsMeeting\Save", "iUId:" & iUId, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsMeeting\Save", "iUId:" & iUId, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
