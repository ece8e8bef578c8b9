''' <summary>
''' Holds one user's account fields; iUserID defaults to -1 and bAdmin to False.
''' </summary>
Public Class TUser
    Public bAdmin As Boolean = False
    Public strName As String = ""
    Public strUserName As String = ""
    Public strPassword As String = ""
    Public iUserID As Integer = -1
End Class
