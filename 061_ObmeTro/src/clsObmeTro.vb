''' <summary>
''' Opens the password-change form without waiting for it to close, then returns 0 right away.
''' </summary>
Public Class clsObmeTro

#Region "Declarations"
#End Region

    Public Function Main(ByVal ConnectionString As String, ByVal iUID As Integer, ByVal sPass As String, ByVal iOldPass As Integer)
        Dim frm As New frmChangePass(ConnectionString, iUID, iOldPass)
        frm.Show()
        Return 0
    End Function

End Class
