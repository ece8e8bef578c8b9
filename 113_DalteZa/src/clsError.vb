' Reads, deletes and updates rows of SQL Server error-log tables, reporting results as strings
' instead of throwing. Load returns up to 500 rows from tblIMS_Bug as one delimited string, while
' Delete and Update change tblIMS_Error by iId and return "Z" on success. On failure each method
' calls bug.Save and returns "Error". Each method calls bug.SaveHistory in its Finally block and
' closes the connection there.
Option Explicit On
Imports System.Data.SqlClient
Public Class clsError
    ''' <summary>
    ''' Holds the statement built by Update so its Catch and Finally blocks can log it; Load and
    ''' Delete use locals instead.
    ''' </summary>
    Private sSQL As String = ""
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String)
        Dim Rs As SqlDataReader
        Dim sQuery As String = ""
        Dim sData As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            ' sQ is appended verbatim after the alias E, so it must be empty or begin with a
            ' clause such as "where E.iUserId=3"; rows come newest iId first.
            sQuery = "select top 500 * from tblIMS_Bug as E " & sQ & " ORDER BY iId DESC"
            cmd = New SqlCommand(sQuery, cn)
            Rs = cmd.ExecuteReader
            If Rs.HasRows Then
                While Rs.Read
                    ' Each row becomes 13 fields joined by "|" and closed by "~", with no
                    ' escaping, so a text value containing either character adds delimiters;
                    ' iDate, iProjectCd and iNo are not trimmed.
                    sData = sData & LTrim(RTrim(CStr(Rs.Item("iId")))) & "|" & LTrim(RTrim(CStr(Rs.Item("iUserId")))) & "|" & _
                            Rs.Item("iDate") & "|" & LTrim(RTrim(CStr(Rs.Item("dDateTimeE")))) & "|" & _
                            LTrim(RTrim(CStr(Rs.Item("chSystemUserName")))) & "|" & LTrim(RTrim(CStr(Rs.Item("chFunctionName")))) & "|" & _
                            LTrim(RTrim(CStr(Rs.Item("chInputData")))) & "|" & LTrim(RTrim(CStr(Rs.Item("chSQL")))) & "|" & LTrim(RTrim(CStr(Rs.Item("chError")))) & "|" & _
                            LTrim(RTrim(CStr(Rs.Item("bServer")))) & "|" & LTrim(RTrim(CStr(Rs.Item("chVersion")))) & "|" & Rs.Item("iProjectCd") & "|" & Rs.Item("iNo") & "~"
                End While
            Else
                ' "Z1" marks an empty result, distinct from "Error" on failure.
                sData = "Z1"
            End If
            Return sData
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsError\Load", "sQ:" & sQ, sQuery, 7, 1, "", True, 0)
            Return "Error"
        Finally
            ' Finally runs after either Return, so history is written on success and on failure
            ' alike.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsError\Load", "sQ:" & sQ, sQuery, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Dim sql As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            ' iId is an Integer, so only digits enter the statement.
            sql = "delete tblIMS_Error where iId= " & iId
            cmd = New SqlCommand(sql, cn)
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsError\Delete", "iId:" & iId, sql, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsError\Delete", "iId:" & iId, sql, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iProgrammerId As Integer, ByVal iState As Integer, ByVal chProgrammerDes As String, ByVal iDebugDate As Integer)
        Dim sql As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "update tblIMS_Error set iProgrammerId=" & iProgrammerId & ",iDebugDate=" & iDebugDate & _
                            ",iState=" & iState & ",chProgrammerDes=@chProgrammerDes where iId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            ' Only the description goes in as a parameter; Nothing is stored as an empty string.
            cmd.Parameters.AddWithValue("@chProgrammerDes", If(chProgrammerDes, ""))
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsError\Update", "iId:" & iId & ",iprogrammerId:" & iProgrammerId & ",iState:" & iState, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsError\Update", "iId:" & iId & ",iprogrammerId:" & iProgrammerId & ",iState:" & iState, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
