Imports System.Windows.Forms
Imports ObsaRex
Imports Xunit

Partial Public Class ObsaRexTests
    ' A web note typed for a product is stored at once, and the Delete key then removes it.
    <Fact>
    Public Sub WebNote_StoredWhenTyped_AndRemovedByTheDeleteKey()
        Dim g As New DalteZa.clsGroupComponentProduct
        Dim iGroup As Integer = g.Save(1, Cs, "Printers", 0, 0, 0, 0, 0, 0, "", "", 0, 0)
        Try
            Dim iProduct As Integer = g.Save(1, Cs, "Laser P5", iGroup, 3, 0, 900, 0, 0, "", "", 0, 0)
            Dim f As New frmGroupComponentProduct(Cs, 1, New DalteZa.clsPersonnelAccess().Search_ENameType(1, Cs))
            f.Show()
            OfficeDb.Ctl(f, "txtName").Text = "Laser P5"
            OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnSearch").PerformClick())
            Dim dg As DataGridView = OfficeDb.Ctl(f, "dgW1")
            dg.Rows(dg.Rows.Add()).Cells("chNote").Value = "Duplex"
            Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_WebInf1 where chNote='Duplex' and iProductId=" & iProduct))
            dg.Rows(0).Selected = True
            OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "dgW1_KeyDown", dg, New KeyEventArgs(Keys.Delete)), Sub(m) Buttons(m).First(Function(b) b.Text = "بلي").PerformClick())
            Assert.Equal(0, OfficeDb.Run(Cs, "select count(*) from tblIMS_WebInf1 where iProductId=" & iProduct))
            f.Close()
        Finally ' Main_OpensProductTree_AndAddsGroup counts the tree's groups
            OfficeDb.Run(Cs, "delete from tblIMS_GroupComponentProduct where iId=" & iGroup & " or iParentId=" & iGroup)
        End Try
    End Sub

    Private Shared Function Buttons(ByVal c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Buttons(x)))
    End Function
End Class
