''' <summary>
''' Asks for the SQL Server name the wizards connect to.
''' </summary>
Public Class frmChooseServer
    Inherits System.Windows.Forms.Form
    Friend WithEvents ServerNameMTB As New MaskedTextBox With {.Name = "ServerNameMTB", .Location = New Point(12, 32), .Width = 260}
    Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(116, 64)}
    Friend WithEvents btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(197, 64)}

    Public Sub New()
        Text = "Choose SQL Server"
        ClientSize = New Size(284, 100)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Controls.Add(New Label With {.Text = "Server name:", .Location = New Point(12, 12), .AutoSize = True})
        Controls.AddRange(New Control() {ServerNameMTB, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub
End Class
