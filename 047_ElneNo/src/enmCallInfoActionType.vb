''' <summary>
''' The iType written to tblPlayLog for what was done to a call.
''' </summary>
Public Enum enmCallInfoActionType
    Archive = 1
End Enum
