' Stand-in for the contact manager, the suite's main program that the launcher hands the logged-in user
' to; that program is not in the repository. It shows who logged in, so the launcher's job can run.
Namespace Global.Norvivex3ContactManager
    Public Class clsNorvivex3ContactManager
        Public Sub Main(strConnectionString As String, strUserId As String, iUserId As Integer, strPassword As String)
            Dim frm As New Form With {.Text = "Contact manager (stand-in)", .Width = 400, .Height = 150}
            frm.Controls.Add(New Label With {.Text = "User " & iUserId.ToString & " (" & strUserId & ") logged in", .Dock = DockStyle.Fill})
            frm.ShowDialog()
        End Sub
    End Class
End Namespace
