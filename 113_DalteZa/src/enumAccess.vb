''' <summary>The access levels that clsPersonnelAccess.AccessType checks (iType).</summary>
Public Enum enumAccess
    Change = 2
    Delete = 3
End Enum
