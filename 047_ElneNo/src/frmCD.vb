''' <summary>
''' Asks for the CD with the label shown; the user may also type the folder to look in.
''' </summary>
Public Class frmCD
    Inherits Form
    Friend lblMsg As New Label With {.Location = New Point(12, 9), .Size = New Size(300, 40)}
    Friend lblCDLabel As New Label With {.Location = New Point(12, 52), .Size = New Size(300, 20), .Font = New Font("Tahoma", 9.0!, FontStyle.Bold)}
    Friend txtPath As New TextBox With {.Location = New Point(12, 78), .Width = 300}
    Friend btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(156, 108)}
    Friend btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(237, 108)}

    Public Sub New()
        Text = "CD"
        ClientSize = New Size(324, 142)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange(New Control() {lblMsg, lblCDLabel, txtPath, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub
End Class
