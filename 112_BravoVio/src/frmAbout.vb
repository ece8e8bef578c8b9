' About box opened from mdiMain (Help > About).
Public Class frmAbout
    Inherits Form

    Public Sub New()
        Text = "درباره" : RightToLeft = RightToLeft.Yes : StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(300, 130)
        Dim lbl As New Label With {.Location = New Point(10, 10), .Size = New Size(280, 75), .RightToLeft = RightToLeft.No}
        lbl.Text = My.Application.Info.Title & vbCrLf & My.Application.Info.Description & vbCrLf & "Version " & My.Application.Info.Version.ToString & vbCrLf & My.Application.Info.Copyright
        Dim btnOK As New Button With {.Text = "تاًييد", .Location = New Point(110, 95), .DialogResult = DialogResult.OK}
        Controls.AddRange(New Control() {lbl, btnOK})
        AcceptButton = btnOK
    End Sub
End Class

' Icon picker that mdiMain holds a field for; no code opens it.
Public Class frmIcon
    Inherits Form
End Class
