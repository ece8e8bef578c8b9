Imports PrineRio
Imports Xunit

Public Class PrineRioTests
    Implements IClassFixture(Of OfficeDb)
    Shared bSeeded As Boolean

    ' Staff 1 may own customers (access to frmQuarantine); customers 10 (private) and 11 (no type), 12 owned by 1 already.
    Public Sub New(ByVal d As OfficeDb)
        If bSeeded Then Exit Sub
        bSeeded = True
        Call New DalteZa.clsPersonnelAccess().Save_UserAccess(1, OfficeDb.Cs, OfficeDb.Run("select iId from tblIMS_Tables where chEFormName='frmQuarantine'") & "|2~")
        OfficeDb.Run("insert into tblIMS_Options (iQDateNoCT0,iQDateNoCT1,iQDateNoCT2,iQDateNoCT3,iQDateNoPerson,iMaxQNo,sQAdminUserId,iMaxFixQNo) values (30,60,90,120,30,5,'',5)")
        OfficeDb.Run("insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bC,iCType,bDelete) values (10,1,'Acme','',1,0,0),(11,1,'Beta','',1,-1,0),(12,1,'Gamma','',1,1,0)")
        OfficeDb.Run("insert into tblIMS_Quarantine (iUserId,iCPId,iPId,iStartDateP,iEndDateP,iDateNoBase,iDateNo,iQ) values (1,12,1,14030101,14030201,5,5,1)")
    End Sub

    Function Open() As frmGroupQuarantine
        Dim before = OfficeDb.OpenOf(Of frmGroupQuarantine)()
        Dim f As frmGroupQuarantine = Nothing, iShown As Integer
        ' Under Mono, filling the grid raises CellValueChanged, so customer 11 (no type) shows "set the type".
        OfficeDb.WithMessages(Function()
                                  Call New clsPrineRio().MainClass(OfficeDb.Cs, 1, "pw", "")
                                  f = OfficeDb.OpenOf(Of frmGroupQuarantine)().Except(before).Single()
                                  Return OfficeDb.WaitFor(Function() Not OfficeDb.Ctl(f, "grpWait").Visible)
                              End Function, iShown)
        Return f
    End Function

    <Fact>
    Public Sub Update_AssignsTickedCustomersToChosenStaff()
        Dim f As frmGroupQuarantine = Open()
        Dim dg = OfficeDb.Ctl(f, "dg")
        Assert.Equal(2, dg.Rows.Count)
        Assert.Equal({"Acme", "خصوصي"}, {dg.Rows(1).Cells("colchName").Value, dg.Rows(1).Cells("colCType").Value})
        Assert.Equal("Gamma", OfficeDb.Ctl(f, "dg2").Rows(0).Cells(1).Value)
        OfficeDb.Ctl(f, "chkAll").Checked = True
        Assert.False(dg.Rows(0).Cells("colCheckBox").Value)
        OfficeDb.Ctl(f, "cmbUser").SelectedIndex = 0
        OfficeDb.Fire(f, "btnUpdate_Click")
        Dim dg1 = OfficeDb.Ctl(f, "dg1")
        Assert.True(OfficeDb.WaitFor(Function() Not OfficeDb.Ctl(f, "grpWait").Visible))
        Assert.Equal({"10", "Acme", "Ali Ahmadi"}, {dg1.Rows(0).Cells(0).Value, dg1.Rows(0).Cells(1).Value, dg1.Rows(0).Cells(5).Value})
        Assert.Equal(1, OfficeDb.Run("select count(*) from tblIMS_Quarantine where iCPId=10 and iPId=1 and iQ=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Update_RefusesWithoutStaffOrType_TypeChangeIsSaved()
        Dim f As frmGroupQuarantine = Open()
        Dim dg = OfficeDb.Ctl(f, "dg")
        Dim iShown As Integer
        OfficeDb.WithMessages(Function() OfficeDb.Fire(f, "btnUpdate_Click"), iShown)
        Assert.Equal(1, iShown)
        Assert.False(OfficeDb.Ctl(f, "bw1").IsBusy)
        Dim iBeta As Integer = If(dg.Rows(0).Cells("colchName").Value = "Beta", 0, 1)
        OfficeDb.WithMessages(Function()
                                  dg.Rows(iBeta).Cells("colCheckBox").Value = True
                                  Return Nothing
                              End Function, iShown)
        Assert.Equal(1, iShown)
        Assert.False(dg.Rows(iBeta).Cells("colCheckBox").Value)
        dg.Rows(iBeta).Cells("colCType").Value = "ساير"
        Assert.Equal(3, OfficeDb.Run("select iCType from tblIMS_CompanyPerson where iId=11"))
        OfficeDb.Run("update tblIMS_CompanyPerson set iCType=-1 where iId=11")
        f.Close()
    End Sub
End Class
