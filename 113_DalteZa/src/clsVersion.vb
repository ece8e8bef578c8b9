''' <summary>
''' Reads the newest row of tblIMS_Version, the one with the largest iId, over its own connection.
''' It returns the version, path, project name and message as one "|"-joined string. It returns "Z1"
''' when the table is empty and "Error" on any exception, which is not logged.
''' </summary>
Public Class clsVersion

    Public Function CompareVer(ByVal sConnect As String, ByVal chProjectName As String)
        Dim dr As SqlClient.SqlDataReader
        Dim sResult As String = ""
        Dim sSQL As String = ""
        Dim myconnection As New SqlClient.SqlConnection()
        Try
            myconnection = New SqlClient.SqlConnection(sConnect)
            If myconnection.State = ConnectionState.Closed Then
                myconnection.Open()
            End If

            sSQL = "select * from tblIMS_Version where iId=(select max(iId) from tblIMS_Version)"
            Dim command As New SqlClient.SqlCommand(sSQL, myconnection)
            dr = command.ExecuteReader()
            If dr.HasRows Then
                While dr.Read()
                    ' Each read overwrites sResult, so if several rows share the top iId, only the
                    ' last one read is returned.
                    sResult = LTrim(RTrim((dr.Item("chVersion")))) & "|" & LTrim(RTrim((dr.Item("chNewVerPath")))) & "|" & LTrim(RTrim((dr.Item("chProjectName")))) & "|" & LTrim(RTrim((dr.Item("chMsg"))))
                End While
            Else
                sResult = "Z1"
            End If
            CompareVer = sResult
        Catch ex As Exception
            CompareVer = "Error"
        Finally
            If myconnection.State = ConnectionState.Open Then
                myconnection.Close()
            End If
        End Try
    End Function

End Class
