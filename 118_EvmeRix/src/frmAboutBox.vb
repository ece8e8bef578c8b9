' Shows a fixed about dialog. On load it fills the caption and labels with literal text, and the
' OK button closes it.
Imports System.Reflection

Public NotInheritable Class frmAboutBox

    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' An empty assembly title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' The caption is a literal, so it does not follow the assembly title computed above.
        Me.Text = "Evmerix Wizards"
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = "Evmerix Wizards"
        ' The version label shows a literal string, not the assembly version.
        Me.LabelVersion.Text = "1386/12/19"
        Me.LabelCopyright.Text = "Copyright © ElriRix 2008"
        Me.LabelCompanyName.Text = "Elririx"
        Me.TextBoxDescription.Text = "Interact with windows AddressBook files..."
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' A form opened with ShowDialog is hidden rather than disposed by Close, and control
        ' returns to the caller.
        Me.Close()
    End Sub


End Class
