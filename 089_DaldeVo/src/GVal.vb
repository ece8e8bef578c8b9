Module GVal
    Public g_DatabaseMng As New clsDatabaseManager
End Module
