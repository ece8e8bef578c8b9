Imports System.Windows.Forms
Imports ZenleVan.Tests.OfficeDb
Imports Xunit

Partial Public Class ZenleVanTests
    ' A staff member saved in the form is found again when picked from the list, with the fields saved.
    <Fact>
    Public Sub Save_NewStaffReloadsWithItsFields()
        Dim f = Open()
        Ctl(f, "mskBirthDate").Text = "13610202"
        Ctl(f, "txtDadName").Text = "Hasan"
        NewStaff(f, "Sadeghi", "Mina")
        Ctl(f, "txtName").Text = "Sadeghi"
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.F6))
        Dim lv As ListView = Ctl(f, "lvP")
        Dim it As ListViewItem = lv.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Sadeghi Mina")
        Dim sShown As String = ""
        WithForms(Function()
                      it.Selected = True
                      Return Nothing
                  End Function, sShown)
        Assert.Equal("", sShown) ' no «not found» message
        Assert.Equal("Hasan", Ctl(f, "txtDadName").Text)
        Assert.Equal("1361/02/02", Ctl(f, "mskBirthDate").Text)
        Assert.Equal("Sales", CType(Ctl(f, "cmbCompanyUnit"), ComboBox).SelectedItem)
        f.Close()
    End Sub
End Class
