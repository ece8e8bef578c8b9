' Value type holding a host name plus flags for whether it has a TVS server and an SQL server.
Namespace FenvaRos
    Public Structure HostServer
        Public Name As String
        Public HaveTVSServer, HaveSQLServer As Boolean
    End Structure
End Namespace
