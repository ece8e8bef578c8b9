Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class EmploymentRepTests
    <Fact>
    Public Sub ToolEmploymentRep_ListsApplications_OpensOneInFrmEmploy_RefusesUserWithoutRight()
        ' Two applications as frmEmploy saves them.
        For Each n In {New String() {"Sara", "Rahimi"}, New String() {"Mina", "Karimi"}}
            Call New DalteZa.clsEmploy().Save_PersonInfo(1, MdiMainDb.Cs, "14030101", 1, 1, 0, n(0), n(1), "13620304", -1, "", "", "", "", 0, 1, 0, "", "", "", "", "", "", "", "", "", "", "", "", "")
        Next
        MdiMainDb.LogIn(2, "pw2")
        Assert.Equal(1, MdiMainDb.Click(MdiMainDb.Mdi.toolEmploymentRep))
        Assert.Null(OfficeDb.Opened(Of PelsaRio.frmRepEmployment)())
        MdiMainDb.LogIn(1, "pw")
        Assert.Equal(0, MdiMainDb.Click(MdiMainDb.Mdi.toolEmploymentRep))
        Dim f As PelsaRio.frmRepEmployment = OfficeDb.Opened(Of PelsaRio.frmRepEmployment)()
        Dim g As DataGridView = OfficeDb.Ctl(f, "dgEmploy")
        Assert.Equal({"1 Sara", "2 Mina"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(2).Value))
        OfficeDb.Fire(f, "dgEmploy_CellDoubleClick", g, New DataGridViewCellEventArgs(0, 1))
        Dim e As PelsaRio.frmEmploy = OfficeDb.Opened(Of PelsaRio.frmEmploy)()
        Assert.Same(MdiMainDb.Mdi, e.MdiParent)
        Assert.Equal({"2", "Mina", "Karimi"}, {OfficeDb.Ctl(e, "txtId").Text, OfficeDb.Ctl(e, "txtFName").Text, OfficeDb.Ctl(e, "txtLName").Text})
        e.Close()
        f.Close()
    End Sub
End Class
