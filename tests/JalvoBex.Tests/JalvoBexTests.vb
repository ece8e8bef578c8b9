Imports System.Windows.Forms
Imports JalvoBex
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class JalvoBexTests
    Shared ReadOnly Cs As String = OfficeDb.Create("JalvoBexTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.AddUser(Cs, 2, "pw2", False, "frmBylaw|2")
    End Sub

    <Fact>
    Public Sub Main_OpensBylawTree_AddsChildrenRenamesSearches_RefusesEmptyAndDeleteAtLevel2()
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsJalvoBex().Main(Cs, 2, "bad", "Bylaw")))
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsJalvoBex().Main(Cs, 2, "pw2", "Inventory")))
        Call New clsJalvoBex().Main(Cs, 2, "pw2", "Bylaw")
        Dim f As frmTree = OfficeDb.Opened(Of frmTree)()
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnRoot.PerformClick()))
        f.txtDes.Text = "Rules" : f.btnRoot.PerformClick()
        f.txtDes.Text = "Leave" : f.btnChild.PerformClick()
        f.txtDes.Text = "Sick leave" : f.btnUpdate.PerformClick()
        f.tvTree.SelectedNode = f.tvTree.Nodes(0)
        f.txtDes.Text = "Hours" : f.btnChild.PerformClick()
        Assert.Equal(2, OfficeDb.Run(Cs, "select count(*) from tblIMS_Bylaw where chCd in ('001001','001002') and iUserId=2"))
        Dim g As New frmTree(Cs, 1, "~bFullAccess|3", "tblIMS_Bylaw")
        g.Show()
        Assert.Equal({"Sick leave", "Hours"}, g.tvTree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        g.txtSearch.Text = "our" : g.btnSearch.PerformClick()
        Assert.Equal("001002", g.tvTree.SelectedNode.Name)
        f.tvTree.SelectedNode = f.tvTree.Nodes(0)
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnDelete.PerformClick()))
        g.tvTree.SelectedNode = g.tvTree.Nodes(0)
        Shown.Run(Sub() g.btnDelete.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes)
        Assert.Equal(0, OfficeDb.Run(Cs, "select count(*) from tblIMS_Bylaw"))
        f.Close() : g.Close()
    End Sub
End Class
