' The recorder parts' test database: OfficeDb's [User] with the recorder tables of LordeNix.sql.
Public Class RecorderDb
    Public Shared Function Create(ByVal sDb As String) As String
        Dim cs As String = OfficeDb.Create(sDb)
        For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(RecorderDb).Assembly.Location), "LordeNix.sql")), vbLf & "GO")
            OfficeDb.Run(cs, Mid(sBatch, InStr(sBatch, vbLf & "ALTER") + InStr(sBatch, vbLf & "CREATE")))
        Next
        LordeNix.clsSQLConnection.sConnectionString = cs
        Return cs
    End Function
End Class
