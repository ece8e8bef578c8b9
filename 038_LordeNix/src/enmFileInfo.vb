''' <summary>
''' Status codes for a file check: missing, access denied, not shared, or no problem.
''' </summary>
Public Enum enmFileInfo
    DoeseNotExist = 0
    AccessDenied = 1
    NoProblem = 2
    NotShare = 3
End Enum
