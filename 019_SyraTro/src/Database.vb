' Contract for running a SQL statement and filling a named DataSet table.
Imports System.Data

Public Interface database

    Sub command(ByVal cmdSql As String)
    Function filldataset(ByVal strsql As String, ByVal tablename As String) As DataSet

End Interface
