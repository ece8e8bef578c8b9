' Opens the alarm form non-modally with the given connection string, user id and result text, and
' returns 0 without waiting.
Imports DalteZa
Public Class clsNorvivex4AlarmTime
    Dim msg As New clsConvertButton
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sRes As String) As Object
        Dim frm As New frmAlarmTime(ConnectionString, iUId, sRes)
        frm.Show()
        Return 0
    End Function

End Class
