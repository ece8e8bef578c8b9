Imports System.Windows.Forms
Imports BravoVio
Imports Xunit

Partial Public Class BravoVioTests
    ' The notebook's save button as the user clicks it: the note is stored and listed, and nothing throws.
    <Fact>
    Public Sub NoteBook_SaveListsTheNote()
        iUserId = 3 : sConnect = s
        Dim f As New frmNoteBook
        f.Show()
        f.txtDes.Text = "meet the supplier"
        f.btnSave.PerformClick()
        Assert.Equal("", f.txtDes.Text)
        Assert.Single(f.lstNote.Items)
        Assert.EndsWith(" : meet the supplier", f.lstNote.Items(0).ToString())
        f.Close()
    End Sub
End Class
