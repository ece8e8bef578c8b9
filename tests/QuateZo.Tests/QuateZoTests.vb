Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class QuateZoTests
    Shared ReadOnly cs As String = InitDb()

    Shared Function InitDb() As String
        Dim s As String = OfficeDb.Create("QuateZoTest")
        OfficeDb.AddUser(s, 1, "pw1", "Ali", True)
        OfficeDb.AddUser(s, 2, "pw2", "Reza", False)
        OfficeDb.Run(s, "insert into tblIMS_CompanyBuilding (iCd,chName) values (1,'Main')")
        Call New DalteZa.clsPersonnelInternalTel().Save(2, s, "215", 1)
        Call New DalteZa.clsPersonnelInternalTel().Save(1, s, "104", 1)
        Return s
    End Function

    <Fact>
    Public Sub Main_ShowsInternalPhoneListOrderedByNumber()
        Dim g As DataGridView
        Dim forms = OfficeDb.WithForms(Sub() Call New QuateZo.clsQuateZo().Main(cs, 1, "pw1"), Sub(x) x.Hide())
        Dim f As QuateZo.frmPersonnelInternalTel = forms.OfType(Of QuateZo.frmPersonnelInternalTel).Single()
        g = OfficeDb.Ctl(Of DataGridView)(f, "dg1")
        Assert.Equal(2, g.Rows.Count)
        Assert.Equal({"Ali X", "104", "Main"}, {g.Rows(0).Cells(1).Value, g.Rows(0).Cells(2).Value, g.Rows(0).Cells(3).Value})
        Assert.Equal("215", g.Rows(1).Cells(2).Value)
        Assert.EndsWith("2", OfficeDb.Ctl(Of Label)(f, "lblRecNo").Text)
        Assert.Equal("Main", OfficeDb.Ctl(Of ComboBox)(f, "cmbCompanyBuilding").Items(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub Main_RefusesWrongPasswordAndUserWithoutRight()
        Dim forms = OfficeDb.WithForms(Sub() Call New QuateZo.clsQuateZo().Main(cs, 1, "bad"))
        Assert.Empty(forms.OfType(Of QuateZo.frmPersonnelInternalTel))
        Assert.Single(forms)
        forms = OfficeDb.WithForms(Sub() Call New QuateZo.clsQuateZo().Main(cs, 2, "pw2"))
        Assert.Empty(forms.OfType(Of QuateZo.frmPersonnelInternalTel))
        Assert.Single(forms)
    End Sub
End Class
