' Stand-in for the contact manager, the suite's main program that the launcher hands the logged-in user
' to; that program is not in the repository. It shows who logged in and runs the user's call popup (114), so the launcher's job can run.
Namespace Global.Norvivex3ContactManager
    Public Class clsNorvivex3ContactManager
        Public Sub Main(strConnectionString As String, strUserId As String, iUserId As Integer, strPassword As String)
            Dim popup As New BrabeZa.clsMng(strConnectionString, strUserId, iUserId, strPassword)
            popup.Show()
            popup.Start()
            Dim frm As New Form With {.Text = "Contact manager (stand-in)", .Width = 400, .Height = 150}
            frm.Controls.Add(New Label With {.Text = "User " & iUserId.ToString & " (" & strUserId & ") logged in", .Dock = DockStyle.Fill})
            frm.ShowDialog()
            popup.Close()
        End Sub
    End Class
End Namespace
