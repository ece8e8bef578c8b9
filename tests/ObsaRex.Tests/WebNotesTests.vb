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

    ' Picking again, in the dialog opened at the image folder, the picture already stored for slot 1 keeps its file.
    <Fact>
    Public Sub Picture_PickedAgainInTheImageFolder_KeepsItsFile()
        Dim sDir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "ObsaRexTest" & Guid.NewGuid.ToString("N"), "Product")).Parent.FullName
        IO.File.WriteAllText(IO.Path.Combine(sDir, "Product", "s1.png"), "picture")
        OfficeDb.Run(Cs, "update tblIMS_Version set chFilePath='" & sDir & "/'")
        Dim g As New DalteZa.clsGroupComponentProduct
        Dim iGroup As Integer = g.Save(1, Cs, "Scanners", 0, 0, 0, 0, 0, 0, "", "", 0, 0)
        Try
            Dim iProduct As Integer = g.Save(1, Cs, "Scan S1", iGroup, 3, 0, 700, 0, 0, "", "", 0, 0)
            OfficeDb.Run(Cs, "update tblIMS_GroupComponentProduct set chPic1='s1.png' where iId=" & iProduct)
            Dim f As New frmGroupComponentProduct(Cs, 1, New DalteZa.clsPersonnelAccess().Search_ENameType(1, Cs))
            f.Show()
            OfficeDb.Ctl(f, "txtName").Text = "Scan S1"
            OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnSearch").PerformClick())
            OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "P1_Click"), Sub(d)
                                                                      If d.Controls.OfType(Of ComboBox)().Count = 0 Then d.Close() : Exit Sub
                                                                      d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = "s1.png"
                                                                      Buttons(d).First(Function(b) b.Text = "Open").PerformClick()
                                                                  End Sub)
            Assert.Equal("picture", IO.File.ReadAllText(IO.Path.Combine(sDir, "Product", "s1.png")))
            Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_GroupComponentProduct where chPic1='s1.png' and iId=" & iProduct))
            f.Close()
        Finally ' Main_OpensProductTree_AndAddsGroup counts the tree's groups
            OfficeDb.Run(Cs, "delete from tblIMS_GroupComponentProduct where iId=" & iGroup & " or iParentId=" & iGroup)
        End Try
    End Sub

    Private Shared Function Buttons(ByVal c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Buttons(x)))
    End Function
End Class
