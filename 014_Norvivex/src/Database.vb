' Wraps one connection string and uses it either to run a statement or to fill a DataSet. The
' command and filldataset methods go through SqlClient and the Access variants through OLE DB, so
' callers must pick the methods that match the kind of string they passed. Each call opens a new
' connection and closes it in a Finally block, so nothing stays open between calls. The default
' property answers whether a query returned exactly one row.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Interface database
    Sub command(ByVal cmdSql As String)
    Sub commandAccess(ByVal cmdSql As String)
    Function filldatasetAccess(ByVal strsql As String, ByVal tablename As String) As DataSet
    Function filldataset(ByVal strsql As String, ByVal tablename As String) As DataSet
End Interface
Public Class SqlDB
    Implements database
    ''' <summary>
    ''' Set once by the constructor and reused by every method; nothing checks it, so a bad string
    ''' only fails at the first Open.
    ''' </summary>
    Dim strcnn As String
    Dim cnn As SqlConnection
    Dim cnnAccess As OleDbConnection
    Public da As SqlDataAdapter
    Public daAccess As New OleDbDataAdapter
    ''' <summary>
    ''' One DataSet lasts for the life of the instance and every fill returns it. Filling a table
    ''' name already in it replaces that table's rows.
    ''' </summary>
    Dim ds As New DataSet
    Dim cmd As SqlCommand
    Dim cmdAccess As OleDbCommand

    Sub New(ByVal strconn As String)
        strcnn = strconn
    End Sub

    Public Sub command(ByVal cmdSql As String) Implements database.command
        cnn = New SqlConnection(strcnn)
        cmd = New SqlCommand(cmdSql, cnn)
        cnn.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cnn.Close()
        End Try
    End Sub

    Public Sub commandAccess(ByVal cmdSql As String) Implements database.commandAccess
        cnnAccess = New OleDbConnection(strcnn)
        cmdAccess = New OleDbCommand(cmdSql, cnnAccess)
        cnnAccess.Open()
        Try
            cmdAccess.ExecuteNonQuery()
        Finally
            cnnAccess.Close()
        End Try
    End Sub

    Public Function filldatasetAccess(ByVal strsql As String, ByVal tablename As String) As DataSet Implements database.filldatasetAccess
        cnnAccess = New OleDbConnection(strcnn)
        daAccess = New OleDbDataAdapter(strsql, cnnAccess)
        cnnAccess.Open()
        If ds.Tables.Contains(tablename) Then ds.Tables(tablename).Clear()
        Try
            daAccess.Fill(ds, tablename)
        Finally
            cnnAccess.Close()
        End Try
        Return ds
    End Function

    Public Function filldataset(ByVal strsql As String, ByVal tablename As String) As DataSet Implements database.filldataset
        cnn = New SqlConnection(strcnn)
        da = New SqlDataAdapter(strsql, cnn)
        ' Opening before Fill means Fill leaves the connection open and the Finally closes it; a
        ' failed Open throws before the Try is reached.
        cnn.Open()
        If ds.Tables.Contains(tablename) Then ds.Tables(tablename).Clear()
        Try
            da.Fill(ds, tablename)
        Finally
            cnn.Close()
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Returns True only when the filled table holds exactly one row; zero rows or several give
    ''' False.
    ''' </summary>
    Private Function count(ByVal strsql As String, ByVal tablename As String) As Boolean
        filldataset(strsql, tablename)
        If ds.Tables(tablename).Rows.Count <> 1 Then
            count = False
        ElseIf ds.Tables(tablename).Rows.Count = 1 Then
            count = True
        End If
    End Function

    ''' <summary>
    ''' As the default property, db(sql, name) runs count. The setter reruns the query and throws
    ''' away the assigned value.
    ''' </summary>
    Default Public Property counter(ByVal strsql As String, ByVal tablename As String) As Boolean
        Get
            Return count(strsql, tablename)
        End Get

        Set(ByVal av As Boolean)
            count(strsql, tablename)
        End Set
    End Property

End Class
