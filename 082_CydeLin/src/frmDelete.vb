''' <summary>
''' Dialog whose button stores the delete choice in a public flag, True for real and False for
''' virtual, then closes.
''' </summary>
Public Class frmDelete
    Public m_bRealDelete As Boolean = False
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If rbtnReal.Checked = True Then
            m_bRealDelete = True
        End If
        ' If neither option is checked, the flag keeps its previous value, which starts as False.
        If rbtnVirtual.Checked = True Then
            m_bRealDelete = False
        End If
        Me.Close()
    End Sub
End Class
