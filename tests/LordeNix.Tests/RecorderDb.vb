' The recorder parts' test database: the tables of TelsaServer's setup script (bin/Scripts/ElriRix/ElriRix.sql), then the
' office program's own tables (tblIMS_Personnel, whose user names LordeNix keeps in step), as the office seed adds them.
Public Class RecorderDb
    Public Shared Function Create(ByVal sDb As String) As String
        Dim cs As String = OfficeDb.Cs.Replace("Initial Catalog=" & OfficeDb.Db, "Initial Catalog=" & sDb)
        Dim sMaster As String = OfficeDb.Cs.Replace("Initial Catalog=" & OfficeDb.Db, "Initial Catalog=master")
        Try
            OfficeDb.Run(sMaster, "DROP DATABASE " & sDb)
        Catch ex As SqlClient.SqlException
        End Try
        OfficeDb.Run(sMaster, "CREATE DATABASE " & sDb)
        ' The batches after CREATE DATABASE and USE [ElriRix].
        Dim sScript As String = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(RecorderDb).Assembly.Location), "Scripts", "ElriRix", "ElriRix.sql"))
        For Each sBatch As String In sScript.Split(New String() {"GO"}, StringSplitOptions.RemoveEmptyEntries).Skip(3)
            OfficeDb.Run(cs, sBatch)
        Next
        Call New DalteZa.clsCreateTables().Create_Tables(0, cs)
        LordeNix.clsSQLConnection.sConnectionString = cs
        Return cs
    End Function
End Class
