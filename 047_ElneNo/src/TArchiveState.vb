Public Enum TArchiveState
    Success = 0
    Repeated
    [Error]
    DelteInCatables
    NotAccessToDeleting
End Enum
