Imports System.Data.SqlClient
''' <summary>
''' Records failures and call history for every DalteZa class and the plug-ins. Save writes the
''' entry to the daily error file (Log\BravoVio\Error_*.txt, which the messages point the user at)
''' and a row to tblIMS_Error; SaveHistory writes the call to the daily log file. Neither throws.
''' </summary>
Public Class clsBug

    Public Sub Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chSystemUserName As String, ByVal chFunctionName As String, Optional ByVal chInputData As String = "", Optional ByVal chSQL As String = "", Optional ByVal iMsgBoxStyle As Integer = 7, Optional ByVal iSeverity As Integer = 0, Optional ByVal chError As String = "", Optional ByVal bServer As Boolean = True, Optional ByVal iProjectCd As Integer = 0)
        ' Called from a Catch block, so Err holds the exception being handled.
        If chError = "" Then chError = Err.Description
        Try
            Dim ef As New clsErrorFiles
            ef.WriteError(chSystemUserName, chFunctionName, chInputData, chSQL, chError, IIf(bServer, 1, 0))
            Dim pc As New Globalization.PersianCalendar
            Using c As New SqlConnection(sConnect)
                c.Open()
                Dim k As New SqlCommand("insert into tblIMS_Error (iUserId,iDate,dDateTimeE,chSystemUserName,chFunctionName,chInputData,chSQL,chError,bServer,iProjectCd,bManual,chVersion) values (@iUserId,@iDate,@dDateTimeE,@chSystemUserName,@chFunctionName,@chInputData,@chSQL,@chError,@bServer,@iProjectCd,0,@chVersion)", c)
                k.Parameters.AddWithValue("@iUserId", iUId)
                k.Parameters.AddWithValue("@iDate", pc.GetYear(Now) * 10000 + pc.GetMonth(Now) * 100 + pc.GetDayOfMonth(Now))
                k.Parameters.AddWithValue("@dDateTimeE", Now)
                k.Parameters.AddWithValue("@chSystemUserName", Left(If(chSystemUserName, ""), 200))
                k.Parameters.AddWithValue("@chFunctionName", Left(If(chFunctionName, ""), 300))
                k.Parameters.AddWithValue("@chInputData", Left(If(chInputData, ""), 1000))
                k.Parameters.AddWithValue("@chSQL", Left(If(chSQL, ""), 1000))
                k.Parameters.AddWithValue("@chError", Left(If(chError, ""), 1000))
                k.Parameters.AddWithValue("@bServer", bServer)
                k.Parameters.AddWithValue("@iProjectCd", iProjectCd)
                k.Parameters.AddWithValue("@chVersion", New NorvivexShowVerion.Version().VersionCaption("BravoVio"))
                k.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' No database (or no table yet): the error file above keeps the entry.
        End Try
    End Sub

    Public Sub SaveHistory(ByVal iUId As Integer, ByVal sConnect As String, ByVal chSystemUserName As String, ByVal chFunctionName As String, ByVal chInputData As String, ByVal chSQL As String, Optional ByVal iMsgBoxStyle As Integer = 7, Optional ByVal iSeverity As Integer = 0, Optional ByVal chError As String = "", Optional ByVal bServer As Boolean = True, Optional ByVal iProjectCd As Integer = 0)
        Try
            Dim ef As New clsErrorFiles
            ef.WriteLogFile("iUId:" & iUId & " " & chFunctionName & " " & chInputData & " sSQL:" & chSQL, chSystemUserName, chError)
        Catch ex As Exception
        End Try
    End Sub

End Class
