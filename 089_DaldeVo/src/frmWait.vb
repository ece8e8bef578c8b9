''' <summary>
''' Form whose Load event handler is empty, so loading it runs no added code.
''' </summary>
Public Class frmWait

    Private Sub frmWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
