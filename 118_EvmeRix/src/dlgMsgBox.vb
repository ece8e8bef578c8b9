''' <summary>
''' Asks whether a contact whose name is already in the database is added again: Yes adds this one,
''' Yes to all (OK) this and later ones, No refuses this one, No to all (Cancel) this and later ones.
''' </summary>
Public Class dlgMsgBox
    Inherits System.Windows.Forms.Form
    Friend WithEvents lblExistContact As New Label With {.Name = "lblExistContact", .Location = New Point(12, 30), .AutoSize = True}
    Friend WithEvents lblNewContact As New Label With {.Name = "lblNewContact", .Location = New Point(12, 74), .AutoSize = True}
    Friend WithEvents Yes_Button As New Button With {.Name = "Yes_Button", .Text = "Yes", .DialogResult = DialogResult.Yes, .Location = New Point(12, 110)}
    Friend WithEvents OK_Button As New Button With {.Name = "OK_Button", .Text = "Yes to all", .DialogResult = DialogResult.OK, .Location = New Point(93, 110)}
    Friend WithEvents No_Button As New Button With {.Name = "No_Button", .Text = "No", .DialogResult = DialogResult.No, .Location = New Point(174, 110)}
    Friend WithEvents Cancel_Button As New Button With {.Name = "Cancel_Button", .Text = "No to all", .DialogResult = DialogResult.Cancel, .Location = New Point(255, 110)}

    Public Sub New()
        Text = "Contact already exists"
        ClientSize = New Size(342, 145)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Controls.Add(New Label With {.Text = "In the database:", .Location = New Point(12, 10), .AutoSize = True})
        Controls.Add(New Label With {.Text = "To add:", .Location = New Point(12, 54), .AutoSize = True})
        Controls.AddRange(New Control() {lblExistContact, lblNewContact, Yes_Button, OK_Button, No_Button, Cancel_Button})
        CancelButton = Cancel_Button
    End Sub
End Class
