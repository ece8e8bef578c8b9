''' <summary>
''' Names the wanted service action; Stop needs brackets because it is a Visual Basic keyword.
''' </summary>
Public Enum enmServiceTargetStatus
    Start = 0
    [Stop] = 1
    Restart = 2
End Enum
