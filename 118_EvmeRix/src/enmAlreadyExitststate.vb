''' <summary>
''' Three fixed choices: YestoAll is zero, NotoAll one, None two.
''' </summary>
Public Enum enmAlreadyExitststate
    YestoAll = 0
    NotoAll = 1
    None = 2
End Enum
