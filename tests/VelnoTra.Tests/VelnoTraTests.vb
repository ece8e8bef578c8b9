Imports System.Windows.Forms
Imports Xunit

' Needs a display (xvfb-run).
Public Class VelnoTraTests
    <Fact>
    Public Sub Load_ListsSystemInformationWithVersion_AndRefreshReplacesTheList()
        Dim f As New VelnoTra.frmSysInfo("", 1, "")
        f.Show()
        Dim l As ListBox = f.Controls.Find("ListBox1", True)(0)
        Assert.Equal(13, l.Items.Count)
        Assert.Equal("ComputerName : " & SystemInformation.ComputerName, l.Items(0))
        Assert.Contains("نسخه :", f.Text)
        CType(f.Controls.Find("btnRefresh", True)(0), Button).PerformClick()
        Assert.Equal(13, l.Items.Count)
        CType(f.Controls.Find("btnExit", True)(0), Button).PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
