Imports System.Windows.Forms
Imports ObsaRex
Imports Xunit

Partial Public Class ObsaRexTests
    ' A product found by a fragment of its name gets two components ticked on the tree (drawn with the form's state boxes).
    <Fact>
    Public Sub Product_FoundByAFragmentGetsTwoTickedComponents()
        Dim g As New DalteZa.clsGroupComponentProduct
        Dim iGroup As Integer = g.Save(1, Cs, "Networks", 0, 0, 0, 0, 0, 0, "", "", 0, 0)
        Try
            g.Save(1, Cs, "Fan", iGroup, 1, 0, 100, 0, 0, "", "", 0, 0)
            g.Save(1, Cs, "Board", iGroup, 1, 0, 100, 0, 0, "", "", 0, 0)
            Dim iProduct As Integer = g.Save(1, Cs, "Router X1", iGroup, 3, 0, 500, 0, 0, "", "", 0, 0)
            Dim f As New frmGroupComponentProduct(Cs, 1, New DalteZa.clsPersonnelAccess().Search_ENameType(1, Cs))
            f.Show()
            Dim tv As TreeView = OfficeDb.Ctl(f, "tv1")
            Assert.Equal(2, CType(OfficeDb.Ctl(f, "imlStateImages"), ImageList).Images.Count)
            OfficeDb.Ctl(f, "txtName").Text = "rout"
            OfficeDb.Ctl(f, "chkComplate").Checked = False
            OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnSearch").PerformClick())
            Assert.Equal("Router X1", tv.SelectedNode.Text)
            OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnUpdate").PerformClick())
            Assert.True(tv.CheckBoxes)
            For Each n As TreeNode In tv.SelectedNode.Parent.Nodes
                If n.Text <> "Router X1" Then n.Checked = True
            Next
            OfficeDb.Ctl(f, "btnAddComponent").PerformClick()
            Assert.Equal(2, CType(OfficeDb.Ctl(f, "lvComponent"), ListView).Items.Count)
            OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnPUpdate").PerformClick())
            Assert.Equal(2, OfficeDb.Run(Cs, "select count(*) from tblIMS_ProductComponentR where iProductId=" & iProduct))
            f.Close()
        Finally ' Main_OpensProductTree_AndAddsGroup counts the tree's groups
            OfficeDb.Run(Cs, "delete from tblIMS_GroupComponentProduct where iId=" & iGroup & " or iParentId=" & iGroup)
        End Try
    End Sub
End Class
