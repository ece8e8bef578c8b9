Partial Public Class frmGroupComponentProduct

    Private Sub IsNo(ByVal iCd As Integer, ByVal e As KeyPressEventArgs)
        a.IsNo(iCd, e)
    End Sub
End Class
