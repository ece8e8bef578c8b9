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
        CType(Ctl(f, "cmbP"), ComboBox).SelectedIndex = 4
        Dim lv As ListView = Ctl(f, "lvP")
        Dim it As ListViewItem = lv.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.SubItems(1).Text.Contains("Sadeghi"))
        Assert.True(it IsNot Nothing, String.Join(",", lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(0).Text & ":" & i.SubItems(1).Text)))
        Assert.Empty(WithForms(Sub() it.Selected = True)) ' no «not found» message
        Assert.Equal("Hasan", Ctl(f, "txtDadName").Text)
        Assert.Equal("1361/02/02", Ctl(f, "mskBirthDate").Text)
        Assert.Equal("Sales", CType(Ctl(f, "cmbCompanyUnit"), ComboBox).SelectedItem)
        f.Close()
    End Sub
End Class
