Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports DalteZa
Imports PelsaRio.Tests.OfficeDb
Imports Xunit

' Needs the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) and a display (xvfb-run).
Public Class PelsaRioDb
    Public Shared ReadOnly Cs As String = OfficeDb.Create("PelsaRioTest")

    ' The program's tables and [User]; user 1 (full access) and user 3 (no rights).
    Public Sub New()
        Dim g As New clsGenaral
        For Each p In {New With {.Id = 1, .N = "admin"}, New With {.Id = 3, .N = "guest"}}
            g.ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0," & p.Id & ",'" & p.N & "','Karimi',0)")
            Call New clsPersonnel().Save(p.Id, Cs, "", "", "", 13500101, p.N, "pw", 1, 1, "", p.Id, 0, 0)
        Next
        g.ExecuteQuery(0, Cs, "update tblIMS_Personnel set bFullAccess=1 where iUserId=1")
        Call New cls_CdDes().Save(1, Cs, "tblIMS_City", "Tehran")
    End Sub
End Class

Public Class PelsaRioTests
    Implements IClassFixture(Of PelsaRioDb)
    Shared ReadOnly Cs As String = PelsaRioDb.Cs

    Public Sub New(ByVal d As PelsaRioDb)
    End Sub

    Shared Function Q(ByVal sSql As String) As String
        Return New clsGenaral().GeneralQuery_asM(0, Cs, sSql)
    End Function

    ' The form as frmCompanyPerson's btnEmploy opens it.
    Shared Function Open(ByVal iUser As Integer, ByVal iEmployId As Integer) As PelsaRio.frmEmploy
        Dim f As New PelsaRio.frmEmploy(Cs, iUser, New clsPersonnelAccess().Search_ENameType(iUser, Cs), iEmployId)
        f.Show()
        Return f
    End Function

    ' Clicks the button (its tab need not be shown) as the user would.
    Shared Function Click(ByVal f As Form, ByVal sButton As String) As String
        Dim s As String = ""
        WithForms(Function()
                      GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ctl(f, sButton), {EventArgs.Empty})
                      Return Nothing
                  End Function, s)
        Return s
    End Function

    Shared Function NewApplicant(ByVal sName As String) As PelsaRio.frmEmploy
        Dim f = Open(1, 0)
        Ctl(f, "txtFName").Text = sName
        Ctl(f, "txtLName").Text = "Rahimi"
        Ctl(f, "mskBirthDate").Text = "13620304"
        Assert.Equal("", Click(f, "btnUpdate_Opinion"))
        Return f
    End Function

    <Fact>
    Public Sub New_SavesApplicantUnderNextIdAndRefusesMissingNameOrHalfDate()
        Dim f = Open(1, 0)
        Dim sId As String = Ctl(f, "txtId").Text
        Ctl(f, "txtLName").Text = "Rahimi"
        Assert.Equal("Form;", Click(f, "btnUpdate_Opinion"))
        Ctl(f, "txtFName").Text = "Sara"
        Ctl(f, "mskBirthDate").Text = "1362"
        Assert.Equal("Form;", Click(f, "btnUpdate_Opinion"))
        Assert.Equal("Z1", Q("select chFName M from tblIMS_Employ where chLName='Rahimi' and chFName='Sara'"))
        Ctl(f, "mskBirthDate").Text = "13620304"
        Assert.Equal("", Click(f, "btnUpdate_Opinion"))
        Assert.Equal("13620304", Q("select iBirthDate M from tblIMS_Employ where iId=" & sId & " and chFName='Sara'"))
        Assert.Equal(sId, CStr(Ctl(f, "txtId").Tag))
        f.Close()
    End Sub

    <Fact>
    Public Sub Update_SavesTabsAndSearchLoadsThemBack()
        Dim f = NewApplicant("Mina")
        Dim sId As String = Ctl(f, "txtId").Tag
        Ctl(f, "txtHomeTel").Text = "02155"
        CType(Ctl(f, "chk2"), CheckBox).Checked = True
        CType(Ctl(f, "chkA1"), CheckBox).Checked = True
        Ctl(f, "txtA1").Text = "Excel"
        Ctl(f, "txtU1Opinion").Text = "good"
        CType(Ctl(f, "rbEmploy2"), RadioButton).Checked = True
        CType(Ctl(f, "dgSchoolDoc"), DataGridView).Rows(5).Cells(1).Value = "Sharif"
        CType(Ctl(f, "dgPersonal"), DataGridView).Rows.Add("Ali", "brother", "30", "BSc", "engineer")
        CType(Ctl(f, "dgLanguage"), DataGridView).Rows(0).Cells(1).Value = "3"
        Assert.Equal("Form;", Click(f, "btnUpdate_Opinion"))
        Assert.Equal("02155|2", New clsGenaral().GeneralQuery_asM(0, Cs, "select chHomeTel M1,iCooperationType M2 from tblIMS_Employ where iId=" & sId, 2).TrimEnd("~"c))
        f.Close()
        Dim g = Open(1, CInt(sId))
        Assert.Equal("Mina", Ctl(g, "txtFName").Text)
        Assert.Equal("02155", Ctl(g, "txtHomeTel").Text)
        Assert.True(CType(Ctl(g, "chk2"), CheckBox).Checked)
        Assert.Equal("Excel", Ctl(g, "txtA1").Text)
        Assert.Equal("good", Ctl(g, "txtU1Opinion").Text)
        Assert.True(CType(Ctl(g, "rbEmploy2"), RadioButton).Checked)
        Assert.Equal("Sharif", CType(Ctl(g, "dgSchoolDoc"), DataGridView).Rows(5).Cells(1).Value)
        Assert.Equal("engineer", CType(Ctl(g, "dgPersonal"), DataGridView).Rows(0).Cells(4).Value)
        Assert.Equal("3", CType(Ctl(g, "dgLanguage"), DataGridView).Rows(0).Cells(1).Value)
        g.Close()
    End Sub

    <Fact>
    Public Sub Hire_MakesStaffCardAndThenDeleteIsRefused()
        Dim f = NewApplicant("Omid")
        Dim sId As String = Ctl(f, "txtId").Tag
        CType(Ctl(f, "rbEmploy1"), RadioButton).Checked = True
        Click(f, "btnUpdate_Opinion")
        Dim sCard As String = Q("select iId M from tblIMS_CompanyPerson where chName='Rahimi' and chPFName='Omid'")
        Assert.Equal(sId, Q("select iEmployId M from tblIMS_Personnel where iUserId=" & sCard))
        Assert.Equal("Z3", New DalteZa.clsEmploy().Delete(1, Cs, CInt(sId)))
        f.Close()
    End Sub

    <Fact>
    Public Sub Delete_NeedsDeleteRightThenRemovesApplicant()
        Dim f = NewApplicant("Nima")
        Dim sId As String = Ctl(f, "txtId").Tag
        f.Close()
        Dim g = Open(3, CInt(sId))
        Assert.Equal("Form;", Click(g, "btnDelete"))
        Assert.Equal("Nima", Q("select chFName M from tblIMS_Employ where iId=" & sId))
        g.Close()
        Dim h = Open(1, CInt(sId))
        ' Closing the confirmation (not its first button) goes on with the delete.
        Assert.Equal("Form;", Click(h, "btnDelete"))
        Assert.Equal("Z1", Q("select chFName M from tblIMS_Employ where iId=" & sId))
        h.Close()
    End Sub
End Class
