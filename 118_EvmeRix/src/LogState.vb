''' <summary>
''' Three logging levels with explicit values zero, one and two.
''' </summary>
Public Enum LogState
    None = 0
    Errors = 1
    All = 2
End Enum
