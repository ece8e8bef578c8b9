Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class ProjectTests
    ' Types a name into the grid's new row as a user does (Mono stores it after CellValueChanged).
    Shared Sub Type(ByVal g As DataGridView, ByVal sName As String)
        g.CurrentCell = g.Rows(g.Rows.Count - 1).Cells("DescriptionColumn")
        g.BeginEdit(True)
        g.EditingControl.Text = sName
        g.NotifyCurrentCellDirty(True)
        g.EndEdit()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ToolProject_OpensProjectTable_SavesTypedProjectsAndRefusesDuplicate()
        MdiMainDb.LogIn(1, "pw")
        Assert.Equal(0, MdiMainDb.Click(MdiMainDb.Mdi.toolProject))
        Dim f As LandaLio.CdDesForm = OfficeDb.Opened(Of LandaLio.CdDesForm)()
        Dim g As DataGridView = OfficeDb.Ctl(f, "ResultGrid")
        Type(g, "Alpha")
        Type(g, "Beta")
        Assert.Equal("2|Alpha~3|Beta~1|IMS~", New DalteZa.cls_CdDes().Load(1, MdiMainDb.Cs, "tblIMS_Project"))
        Assert.Equal(1, OfficeDb.WithMessages(Sub() Type(g, "Alpha")))
        Assert.Equal(3, OfficeDb.Run(MdiMainDb.Cs, "select count(*) from tblIMS_Project"))
        f.Close()
    End Sub
End Class
