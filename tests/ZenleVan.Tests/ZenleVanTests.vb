Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports DalteZa
Imports ZenleVan.Tests.OfficeDb
Imports Xunit

' Needs the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) and a display (xvfb-run).
Public Class ZenleVanDb
    Public Shared ReadOnly Cs As String = OfficeDb.Create("ZenleVanTest")

    ' The program's tables, [User] and DalteZa.sql; user 1 (full access), a customer with a phone, a unit "Sales".
    Public Sub New()
        Dim g As New clsGenaral
        g.ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete,chTel1) values (0,1,'admin','Karimi',0,'')")
        Call New clsPersonnel().Save(1, Cs, "", "", "", 13500101, "admin", "pw", 1, 1, "", 1, 0, 0)
        g.ExecuteQuery(0, Cs, "update tblIMS_Personnel set bFullAccess=1 where iUserId=1")
        g.ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete,chTel1,bC) values (0,20,'Pars Co','',0,'0218888',1)")
        Call New cls_CdDes().Save(1, Cs, "tblIMS_CompanyUnit", "Sales")
        g.ExecuteQuery(0, Cs, "insert into tblIMS_Version (chProjectName,chFilePath) values ('BravoVio','" & IO.Path.GetTempPath() & "')")
    End Sub
End Class

Public Class ZenleVanTests
    Implements IClassFixture(Of ZenleVanDb)
    Shared ReadOnly Cs As String = ZenleVanDb.Cs

    Public Sub New(ByVal d As ZenleVanDb)
    End Sub

    Shared Function Q(ByVal sSql As String) As String
        Return New clsGenaral().GeneralQuery_asM(0, Cs, sSql)
    End Function

    ' The staff form as mdiMain's toolUser opens it (its Load may report an empty staff group).
    Shared Function Open() As ZenleVan.frmPersonnel
        Dim f As New ZenleVan.frmPersonnel(Cs, 1, New clsPersonnelAccess().Search_ENameType(1, Cs))
        Dim s As String = ""
        WithForms(Function()
                      f.Show()
                      Return Nothing
                  End Function, s)
        Return f
    End Function

    ' Raises the control's event as the user would (the control need not be on the shown tab).
    Shared Function Raise(ByVal c As Object, ByVal sOn As String, ByVal e As EventArgs) As String
        Dim s As String = ""
        WithForms(Function() c.GetType().GetMethod(sOn, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e}), s)
        Return s
    End Function

    Shared Function NewStaff(ByVal f As ZenleVan.frmPersonnel, ByVal sName As String, ByVal sFirst As String) As String
        Ctl(f, "txtName").Text = sName
        Ctl(f, "txtPFName").Text = sFirst
        CType(Ctl(f, "cmbCompanyUnit"), ComboBox).SelectedItem = "Sales"
        Return Raise(Ctl(f, "btnSave"), "OnClick", EventArgs.Empty)
    End Function

    <Fact>
    Public Sub Save_NewStaffGetsCardStaffRowUserNameAndRights()
        Dim f = Open()
        CType(Ctl(f, "chkAllRead"), CheckBox).Checked = True
        Ctl(f, "mskBirthDate").Text = "13600101"
        Assert.StartsWith("Form;", NewStaff(f, "Jafari", "Reza"))
        Dim sId As String = Q("select iId M from tblIMS_CompanyPerson where chName='Jafari' and chPFName='Reza'")
        Assert.Equal("JAFARI REZA|13600101|" & Q("select iCd M from tblIMS_CompanyUnit where chDes='Sales'"), New clsGenaral().GeneralQuery_asM(0, Cs, "select chUserName M1,iBirthDate M2,iCompanyUnitCd M3 from tblIMS_Personnel where iUserId=" & sId, 3).TrimEnd("~"c))
        Assert.Equal(Q("select count(*) M from tblIMS_Tables"), Q("select count(*) M from tblIMS_PersonnelAccess where iUserId=" & sId & " and iAccessType=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Save_RefusesEmptyNameAndAPhoneOfAnotherCard()
        Dim f = Open()
        Assert.Equal("Form;", NewStaff(f, "", "Ali"))
        Ctl(f, "tTel1").Text = "0218888"
        Assert.StartsWith("Form;", NewStaff(f, "Moradi", "Ali"))
        Assert.Equal("Z1", Q("select iId M from tblIMS_CompanyPerson where chName='Moradi'"))
        f.Close()
    End Sub

    ' End of work ticked without its date (and no user name typed): one message, nothing saved.
    <Fact>
    Public Sub Save_RefusesAnEndOfWorkWithoutItsDate()
        Dim f = Open()
        CType(Ctl(f, "chkEndWork"), CheckBox).Checked = True
        Assert.Equal("Form;", NewStaff(f, "Rahimi", "Sara"))
        Assert.Equal("Z1", Q("select iId M from tblIMS_CompanyPerson where chName='Rahimi'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub F6_FindsStaffByPartOfNameAndGroupsSplitFormerStaff()
        Dim f = Open()
        NewStaff(f, "Tavakoli", "Hadi")
        NewStaff(f, "Tavana", "Zahra")
        Dim sId As String = Q("select iId M from tblIMS_CompanyPerson where chName='Tavana'")
        Q("update tblIMS_Personnel set iEndWDate=14020101 where iUserId=" & sId)
        f.Close()
        Dim g = Open()
        Ctl(g, "txtName").Text = "Tava"
        Raise(g, "OnKeyDown", New KeyEventArgs(Keys.F6))
        Dim lv As ListView = Ctl(g, "lvP")
        Assert.Equal({"Tavakoli Hadi", "Tavana Zahra"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).OrderBy(Function(x) x).ToArray())
        Raise(Ctl(g, "cmbP"), "OnSelectedIndexChanged", EventArgs.Empty)
        CType(Ctl(g, "cmbP"), ComboBox).SelectedIndex = 4
        Assert.Equal({"Tavana Zahra"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
        Dim s As String = ""
        WithForms(Function()
                      CType(Ctl(g, "cmbP"), ComboBox).SelectedIndex = 6
                      Return Nothing
                  End Function, s)
        Assert.DoesNotContain("Tavana Zahra", lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        g.Close()
    End Sub
End Class
