Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class RepFinanceTests
    <Fact>
    Public Sub ToolRepFinance_OpensItsListOfFinanceReports()
        MdiMainDb.LogIn(1, "pw")
        Dim m = MdiMainDb.Mdi
        Assert.Equal(0, MdiMainDb.Click(m.toolRepFinance))
        Assert.True(m.toolRepFinance.DropDown.Visible)
        Assert.Equal({"toolRepFinance1", "toolRepFinance2"}, m.toolRepFinance.DropDownItems.Cast(Of ToolStripItem).Where(Function(i) i.Available).Select(Function(i) i.Name))
        m.toolRepFinance.HideDropDown()
    End Sub
End Class
