''' <summary>
''' Enumerations for security: a user's access yes/no, the access kinds, user levels and object
''' types.
''' </summary>
Public Enum enmSecurityUserAccess
    HasAccess = 1
    DontAccess = 0
End Enum
''' <summary>
''' Each access kind is a distinct power of ten, so each gets its own decimal digit; the largest, 1
''' * 1000000000, still fits in Integer.
''' </summary>
Public Enum enmSecurityAccessMod
    Read = 1
    Write = 1 * 10
    Delete = 1 * 100
    Play = 1 * 1000
    DelUser = 1 * 10000
    CreateUser = 1 * 100000
    OnlinePlay = 1 * 10000000
    Setting = 1 * 100000000
    Search = 1 * 1000000
    RLStatus = 1 * 1000000000
End Enum
Public Enum enmSecurityUserLevel
    Guest = 0
    Limited = 1
    Administrator = 2
    Custom = 3
End Enum
Public Enum enmSecurityObjectType
    ctList = 1
End Enum
