Imports System.Windows.Forms
Imports CyriTec
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class CyriTecTests
    Shared ReadOnly Cs As String = OfficeDb.Create("CyriTecTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.AddUser(Cs, 2, "pw2", False)
    End Sub

    <Fact>
    Public Sub Main_NeedsPasswordAndAccess_ThenListsUsedAndUnusedCodes()
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsCyriTec().Main(Cs, 1, "bad")))
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsCyriTec().Main(Cs, 2, "pw2")))
        OfficeDb.Run(Cs, "insert into tblIMS_PJobTitle (iCd,chDes) values (7,'Clerk')")
        OfficeDb.Run(Cs, "insert into tblIMS_PJobTitle (iCd,chDes) values (8,'Driver')")
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,iPJobTitleCd) values (1,50,'Ali',8)")
        Dim lUse, lNot As New List(Of String)
        Assert.Equal({"frmDBManagement"}, Shown.Run(Sub() Call New clsCyriTec().Main(Cs, 1, "pw"), Sub(f)
                                                                                                      Dim d As frmDBManagement = f
                                                                                                      d.txtTable.Text = "tblIMS_PJobTitle" : d.txtUseTables.Text = "tblIMS_CompanyPerson" : d.txtField.Text = "iPJobTitleCd"
                                                                                                      d.btnSearch.PerformClick()
                                                                                                      lUse.AddRange(d.lstUse.Items.Cast(Of String)) : lNot.AddRange(d.lstNotUse.Items.Cast(Of String))
                                                                                                  End Sub))
        Assert.Contains("8 - Driver", lUse)
        Assert.Contains("7 - Clerk", lNot)
        Assert.DoesNotContain("7 - Clerk", lUse)
    End Sub

    <Fact>
    Public Sub Search_RefusesEmptyFieldAndUnknownColumn()
        Dim d As New frmDBManagement(Cs, 1, "")
        d.Show()
        d.txtTable.Text = "tblIMS_PJobTitle" : d.txtUseTables.Text = "tblIMS_CompanyPerson"
        Assert.Equal({"Form"}, Shown.Run(Sub() d.btnSearch.PerformClick()))
        d.txtField.Text = "iNoSuchCd"
        Assert.Equal({"Form"}, Shown.Run(Sub() d.btnSearch.PerformClick()))
        Assert.Equal(0, d.lstUse.Items.Count + d.lstNotUse.Items.Count)
        d.Close()
    End Sub
End Class
