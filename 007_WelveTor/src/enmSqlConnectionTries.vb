''' <summary>
''' Values number implicitly from DefaultTry at 0 up to UserSetting at 5, in declaration order.
''' </summary>
Public Enum enmSqlConnectionTries
    '---Default Try
    DefaultTry
    NextDefualtTry
    SeconfDefaultTry
    ThirdDefaultTry
    ForthDefaultTry
    UserSetting
End Enum
