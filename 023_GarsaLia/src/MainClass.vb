' Builds the GarsaLia form from a connection string, user ID and password and shows it maximized.
' When a parent form is passed, the form is shown as its MDI child with left-to-right layout.
Imports System.Windows.Forms
Public Class MainClass
    ''' <summary>
    ''' Each MainFunc call replaces this reference with the newly created form.
    ''' </summary>
    Private m_form As frmGarsaLia

    Public Sub MainFunc(ByVal strConnection As String, ByVal iUserID As Integer, ByVal strPassword As String, Optional ByVal mdiParent As Form = Nothing)
        Dim strError As String = ""
        m_form = New frmGarsaLia(strConnection, iUserID, strPassword)
        If Not mdiParent Is Nothing Then
            m_form.MdiParent = mdiParent
            m_form.RightToLeft = Windows.Forms.RightToLeft.No
            m_form.WindowState = FormWindowState.Maximized
            m_form.Show()
        Else
            m_form.WindowState = FormWindowState.Maximized
            m_form.Show()
        End If
    End Sub

End Class
