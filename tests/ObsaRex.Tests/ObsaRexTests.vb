Imports System.Windows.Forms
Imports ObsaRex
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class ObsaRexTests
    Shared ReadOnly Cs As String = OfficeDb.Create("ObsaRexTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
    End Sub

    <Fact>
    Public Sub Main_OpensProductTree_AndAddsGroup()
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsObsaRex().Main(Cs, 1, "bad")))
        Dim n As Integer = -1
        Dim sForms As List(Of String) = Shown.Run(Sub() Call New clsObsaRex().Main(Cs, 1, "pw"), Sub(f)
                                                                                                  If Not TypeOf f Is frmGroupComponentProduct Then Exit Sub
                                                                                                  OfficeDb.Ctl(f, "txtName").Text = "Phones"
                                                                                                  OfficeDb.Ctl(f, "btnAdd").PerformClick()
                                                                                                  n = CType(OfficeDb.Ctl(f, "tv1"), TreeView).Nodes.Count
                                                                                              End Sub)
        Assert.Contains("frmGroupComponentProduct", sForms)
        Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_GroupComponentProduct where chName='Phones' and iParentId=0"))
        Assert.Equal(1, n)
    End Sub

    <Fact>
    Public Sub ProductCodes_AddedOnceAndDeleted()
        Dim f As New NorvivexProducCodeDefine.frmMain(Cs, 5, "Phone X")
        f.Show()
        f.txtCode.Text = "PX-1" : f.btnAdd.PerformClick()
        f.txtCode.Text = "PX-1" : f.btnAdd.PerformClick()
        Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_ProductCode where ProductPointer=5 and ProductCode='PX-1'"))
        f.lstCode.SelectedIndex = 0 : f.btnDelete.PerformClick()
        Assert.Equal(0, f.lstCode.Items.Count)
        f.Close()
    End Sub
End Class
