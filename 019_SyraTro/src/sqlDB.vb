''' <summary>
''' Implements the database contract over SqlClient and opens a new connection for each call. Query
''' results go into one DataSet held by the instance, so every filldataset call returns that same
''' object, and a later fill of the same table name replaces the earlier rows.
''' </summary>
Public Class SqlDB
    Implements database

    Private strcnn As String
    Private sqlCnn As SqlClient.SqlConnection
    Private da As SqlClient.SqlDataAdapter
    Dim da1 As New SqlClient.SqlDataAdapter
    Private ds As New DataSet
    Private cmd As SqlClient.SqlCommand

    Public Sub New(ByVal Cnn As String)
        ' Rewrites the server= keyword as data source=, which SqlClient treats as the same
        ' setting; the replacement is case-sensitive.
        Cnn = Replace(Cnn, "server=", "data source=")
        strcnn = Cnn
    End Sub

    Public Sub command(ByVal cmdSql As String) Implements database.command
        sqlCnn = New SqlClient.SqlConnection(strcnn)
        cmd = New SqlClient.SqlCommand(cmdSql, sqlCnn)
        sqlCnn.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            sqlCnn.Close()
        End Try
    End Sub

    Public Function filldataset(ByVal strsql As String, ByVal tablename As String) As DataSet Implements database.filldataset
        Try
            sqlCnn = New SqlClient.SqlConnection(strcnn)
            da = New SqlClient.SqlDataAdapter(strsql, sqlCnn)
            sqlCnn.Open()
            ' Clearing first keeps rows from an earlier query from piling up in the reused table.
            If ds.Tables.Contains(tablename) Then ds.Tables(tablename).Clear()
            da.Fill(ds, tablename)
            Return ds

        Catch ex As Exception
            Throw
        Finally
            If sqlCnn IsNot Nothing Then sqlCnn.Close()
        End Try

    End Function

    Private Function count(ByVal strsql As String, ByVal tablename As String) As Boolean
        sqlCnn = New SqlClient.SqlConnection(strcnn)
        da = New SqlClient.SqlDataAdapter(strsql, sqlCnn)
        sqlCnn.Open()
        If ds.Tables.Contains(tablename) Then ds.Tables(tablename).Clear()
        Try
            da.Fill(ds, tablename)
        Finally
            sqlCnn.Close()
        End Try

        ' True only for exactly one row; zero rows or several rows give False.
        If ds.Tables(tablename).Rows.Count <> 1 Then
            Return False
        ElseIf ds.Tables(tablename).Rows.Count = 1 Then
            Return True
        End If

    End Function

    Default Public Property counter(ByVal strsql As String, ByVal tablename As String) As Boolean
        Get
            Return count(strsql, tablename)
        End Get
        Set(ByVal value As Boolean)
            ' The setter reruns the query and ignores the assigned value.
            count(strsql, tablename)
        End Set
    End Property

    Function EstimateNumberUnderTen(ByVal DateNumber As Integer) As String
        Try
            Dim DateNumberString As String

            If DateNumber < 10 Then
                ' Pads values below 10 with a leading zero, so 7 becomes 07 and 12 stays 12.
                DateNumberString = 0 & DateNumber.ToString
            Else
                DateNumberString = DateNumber.ToString
            End If

            Return DateNumberString
        Catch ex As Exception

        End Try

    End Function

End Class
