' Describes a named host and whether it has SQL or TVS servers.
Namespace FenvaRos
Public Structure HostServer
    Public HaveSQLServer As Boolean
    Public HaveTVSServer As Boolean
    Public Name As String
End Structure
End Namespace
