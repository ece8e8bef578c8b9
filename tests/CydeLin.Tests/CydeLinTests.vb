Imports System.Windows.Forms
Imports CydeLin
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class CydeLinTests
    Shared ReadOnly Cs As String = OfficeDb.Create("CydeLinTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw1", False, "frmCompanyPerson|3", "frmQuarantine|2")
        OfficeDb.AddUser(Cs, 2, "pw2", False, "frmCompanyPerson|2")
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,iCJobGroupCd,iCityCd,iPJobTitleCd,iCId,bC,bDelete) values (1,1,'Ali','Ahmadi',-1,-1,-1,0,0,0),(2,1,'Reza','Rezaei',-1,-1,-1,0,0,0)")
    End Sub

    Shared Function Card(ByVal iUser As Integer) As frmCompanyPerson
        Dim f As New frmCompanyPerson(Cs, iUser, "pw" & iUser)
        f.Show()
        Return f
    End Function

    Shared Function C(ByVal f As Form, ByVal s As String) As Object
        Return OfficeDb.Ctl(f, s)
    End Function

    ' Types a card as the user would and presses Save; gives the messages shown.
    Shared Function Save(ByVal f As Form, ByVal bCompany As Boolean, ByVal sName As String, ByVal sTel As String) As Integer
        If bCompany Then C(f, "rbC").Checked = True Else C(f, "rbP").Checked = True
        C(f, "txtName").Text = sName
        C(f, "tTel1").Text = sTel
        Return OfficeDb.WithMessages(Sub() C(f, "btnSave").PerformClick())
    End Function

    Shared Function Count(ByVal sWhere As String) As Integer
        Return OfficeDb.Run(Cs, "select count(*) from tblIMS_CompanyPerson where " & sWhere)
    End Function

    <Fact>
    Public Sub Save_RefusesEmptyNameMissingPhoneAndTakenPhone_ThenSavesCompany()
        Dim f As frmCompanyPerson = Card(1)
        Assert.Equal(1, Save(f, True, "  ", "021555"))
        Assert.Equal(1, Save(f, True, "Acme", ""))
        Assert.Equal(0, Count("chName='Acme'"))
        Assert.Equal(1, Save(f, True, "Acme", "021555"))
        Assert.Equal(1, Count("chName='Acme' and bC=1 and chTel1='021555' and iUserId=1 and bDelete=0"))
        f.Close()
        f = Card(1)
        Assert.Equal(1, Save(f, True, "Other", "021555"))
        Assert.Equal(0, Count("chName='Other'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Search_ListsMatches_TreeAndSelectionLoadTheCard_UpdateSaves()
        Dim f As frmCompanyPerson = Card(1)
        Save(f, True, "Boro Co", "026111")
        f.Close()
        f = Card(1)
        C(f, "txtName").Text = "Boro"
        C(f, "btnSearchCP").PerformClick()
        Dim g As DataGridView = C(f, "dgNo")
        Assert.Equal(1, g.Rows.Count)
        Dim tv As TreeView = C(f, "tv")
        Assert.Equal("Boro Co", Trim(tv.Nodes(0).Text))
        g.CurrentCell = Nothing
        g.CurrentCell = g.Rows(0).Cells("نام")
        Assert.Equal("026111", C(f, "tTel1").Text)
        Dim iId As String = C(f, "lblId").Text
        Assert.NotEqual("", iId)
        C(f, "txtAddress").Text = "Main St"
        Assert.Equal(1, OfficeDb.WithMessages(Sub() C(f, "btnSave").PerformClick()))
        Assert.Equal(1, Count("iId=" & iId & " and chAddress='Main St' and chName='Boro Co'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Search_CompanyAloneListsItsUndeletedPersons_NothingGivenRunsNoQuery()
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,iCJobGroupCd,iCityCd,iPJobTitleCd,iCId,bC,bDelete) values (70,1,'Abad Co','',-1,-1,-1,0,1,0),(71,1,'Nima','N',-1,-1,-1,70,0,0),(72,1,'Omid','O',-1,-1,-1,70,0,1)")
        For Each bComplete In {False, True}
            For Each bCompanies In {False, True}
                Dim f As frmCompanyPerson = Card(1)
                C(f, "chkComplate").Checked = bComplete
                C(f, "chkC").Checked = bCompanies
                C(f, "rbP").Checked = True
                C(f, "btnR").PerformClick()
                C(f, "cmbC").SelectedItem = "Abad Co"
                OfficeDb.WithMessages(Sub() C(f, "btnSearchCP").PerformClick())
                Dim g As DataGridView = C(f, "dgNo")
                Assert.Equal({"Nima N"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("نام").Value)))
                f.Close()
            Next
        Next
        ' Nothing to search for: the message alone, no query run and no error logged.
        Dim iErrors As Integer = OfficeDb.Run(Cs, "select count(*) from tblIMS_Error")
        For Each bComplete In {False, True}
            Dim f As frmCompanyPerson = Card(1)
            C(f, "chkComplate").Checked = bComplete
            Assert.Equal(1, OfficeDb.WithMessages(Sub() C(f, "btnSearchCP").PerformClick()))
            f.Close()
        Next
        Assert.Equal(iErrors, OfficeDb.Run(Cs, "select count(*) from tblIMS_Error"))
    End Sub

    ' User 2 sees the work on the person he made; the next person, made by user 1, leaves the work grid empty.
    <Fact>
    Public Sub WorkHistory_ShownToTheMaker_NotKeptForACustomerDenied()
        For Each u In {1, 2}
            Dim fu As frmCompanyPerson = Card(u)
            Save(fu, False, If(u = 1, "Zx Other", "Zx Own"), "04" & u & "777")
            fu.Close()
        Next
        OfficeDb.Run(Cs, "insert into tblIMS_Work (iId,iRow,iUserId,iPId,iCPId,chDes,bDelete,chWorkDate,chWorkTime,chFilePath,iCartablId) select 80,0,2,2,iId,'Called',0,'1403/01/01','10:00','',0 from tblIMS_CompanyPerson where chName='Zx Own'")
        Dim f As frmCompanyPerson = Card(2)
        C(f, "txtName").Text = "Zx"
        C(f, "btnSearchCP").PerformClick()
        Dim g As DataGridView = C(f, "dgNo")
        For Each v In {New Object() {"Zx Own", 1}, New Object() {"Zx Other", 0}}
            g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) Trim(r.Cells("نام").Value) = v(0)).Cells("نام")
            Assert.Equal(CInt(v(1)), CType(C(f, "dgWork"), DataGridView).Rows.Count)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub Delete_NeedsLevel3_ThenMarksCardDeleted()
        Dim f As frmCompanyPerson = Card(1)
        Save(f, True, "Gone Co", "031999")
        Dim iId As Integer = OfficeDb.Run(Cs, "select iId from tblIMS_CompanyPerson where chName='Gone Co'")
        f.Close()
        For Each u In {2, 1}
            f = Card(u)
            C(f, "txtName").Text = "Gone"
            C(f, "btnSearchCP").PerformClick()
            CType(C(f, "dgNo"), DataGridView).CurrentCell = CType(C(f, "dgNo"), DataGridView).Rows(0).Cells("نام")
            Assert.Equal(CStr(iId), C(f, "lblId").Text)
            Assert.Equal(1, OfficeDb.WithMessages(Sub() C(f, "btnDelete").PerformClick()))
            f.Close()
            Assert.Equal(If(u = 2, 0, 1), Count("iId=" & iId & " and bDelete=1"))
        Next
    End Sub

    <Fact>
    Public Sub TreeBases_CompaniesHoldTheirPersons()
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,iCJobGroupCd,iCityCd,iPJobTitleCd,iCId,bC,bDelete) values (50,1,'Tree Co','',-1,1,-1,0,1,0),(51,1,'Sara','K',-1,-1,-1,50,0,0)")
        Dim f As frmCompanyPerson = Card(1)
        Dim tv As TreeView = C(f, "tv")
        CType(C(f, "cmbTBase"), ComboBox).SelectedIndex = 0
        Dim n As TreeNode = tv.Nodes.Cast(Of TreeNode).First(Function(x) x.Tag = 50)
        Assert.Equal("Sara K", n.Nodes(0).Text)
        CType(C(f, "cmbTBase"), ComboBox).SelectedIndex = 3
        Assert.Contains(tv.Nodes.Cast(Of TreeNode), Function(x) x.Text = "تهران" AndAlso x.Nodes.Cast(Of TreeNode).Any(Function(y) y.Tag = 50))
        f.Close()
    End Sub

    <Fact>
    Public Sub CallInfo_SendsExtensionAndNumberToIvrServerOfTheSetting()
        OfficeDb.Run(Cs, Split(Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CydeLinTests).Assembly.Location), "DraleDor.sql")), "CREATE TABLE [dbo].[TF_GeneralSetting]")(1), vbLf)(0).Insert(0, "CREATE TABLE [dbo].[TF_GeneralSetting]"))
        OfficeDb.Run(Cs, "insert into TF_GeneralSetting (TF_Id,strValue,TFPointer,Sequence) values ('11111111-1111-1111-1111-111111111111','127.0.0.1','4a07c1b0-e6f4-4223-9212-528896c228b8',1)")
        OfficeDb.Run(Cs, "insert into tblIMS_PersonnelInternalTel (iId,chTel,iUserId) values (1,'205',1)")
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chTel1,bC,bDelete) values (60,1,'Call Co','0217777',1,0)")
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 3027)
        l.Start()
        Dim f As New frmCallInfo(Cs, 1, 60)
        f.Show()
        Using r As New IO.StreamReader(l.AcceptTcpClient().GetStream())
            C(f, "btnCall").PerformClick()
            Assert.Equal("205|0217777", r.ReadLine())
            C(f, "btnEndCall").PerformClick()
            Assert.Equal("EndCall", r.ReadLine())
        End Using
        f.Close()
        l.Stop()
    End Sub
End Class
