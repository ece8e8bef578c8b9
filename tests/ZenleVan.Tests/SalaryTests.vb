Imports System.Windows.Forms
Imports ZenleVan.Tests.OfficeDb
Imports Xunit

Partial Public Class ZenleVanTests
    ' A salary row's date picked again in the grid is stored as the day's number, as a new row's date is.
    <Fact>
    Public Sub Salary_DateEditedInTheGridIsStoredAsItsNumber()
        Dim sId As String = New DalteZa.clsPersonnel().Save_PersonnelSalary(1, Cs, "", "1403/01/05", 100, 0, 0, 0, 0, 0, 0, "")
        Dim f = Open()
        Dim dg As DataGridView = Ctl(f, "dgSalary")
        dg.Rows.Add(sId)
        dg.Rows(0).Cells("coliDate").Value = New Date(2025, 1, 1)
        Assert.Equal("14031012", Q("select iDate M from tblIMS_PersonnelSalary where iId=" & sId))
        f.Close()
    End Sub
End Class
