''' <summary>
''' Shares one database manager, log manager and user program-wide.
''' </summary>
Module GVal
    Public g_DatabaseMng As New clsDatabaseManager
    Public g_LogMng As New clsLogManager
    Public g_User As New TUser
End Module
