Imports System.Windows.Forms
Imports LandaLio
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class LandaLioDb
    Public ReadOnly Cs As String = OfficeDb.Create("LandaLioTest")

    Public Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.AddUser(Cs, 2, "pw2", False, "City|2", "ProvinceCity|2")
    End Sub
End Class

Public Class LandaLioTests
    Implements IClassFixture(Of LandaLioDb)
    ReadOnly Cs As String

    Public Sub New(ByVal d As LandaLioDb)
        Cs = d.Cs
    End Sub

    Function Open(ByVal iUser As Integer, ByVal sPass As String, ByVal sForm As String) As CdDesForm
        For Each f In Application.OpenForms.OfType(Of CdDesForm).ToArray()
            f.Close()
        Next
        OfficeDb.WithMessages(Sub() Call New clsLandaLio().Main(Cs, iUser, sPass, sForm))
        Return OfficeDb.Opened(Of CdDesForm)()
    End Function

    Function Count(ByVal sSQL As String) As Integer
        Return OfficeDb.Run(Cs, sSQL)
    End Function

    <Fact>
    Public Sub Main_RefusesWrongPasswordAndFormWithoutAccess_ThenListsCitiesWithoutBlankRow()
        Assert.Null(Open(1, "bad", "City"))
        Assert.Null(Open(2, "pw2", "CJobGroup"))
        Dim f As CdDesForm = Open(1, "pw", "City")
        Dim g As DataGridView = OfficeDb.Ctl(f, "ResultGrid")
        Assert.Equal("معرفي شهرها نسخه :" & New NorvivexShowVerion.Version().VersionCaption("LandaLio"), f.Text)
        Assert.Contains("تهران", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("DescriptionColumn").Value)))
        Assert.DoesNotContain("-1", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("CodeColumn").Value)))
        f.Close()
    End Sub

    <Fact>
    Public Sub EditCell_SavesNewRefusesDuplicateRenamesAndKeepsUsedCode()
        Dim f As CdDesForm = Open(2, "pw2", "City")
        Dim g As DataGridView = OfficeDb.Ctl(f, "ResultGrid")
        Dim r As Integer = g.Rows.Add()
        g.Rows(r).Cells("DescriptionColumn").Value = "Shiraz"
        Dim iCd As Integer = g.Rows(r).Cells("CodeColumn").Value
        Assert.Equal(1, Count("select count(*) from tblIMS_City where chDes='Shiraz' and iCd=" & iCd))
        r = g.Rows.Add()
        Assert.Equal(1, OfficeDb.WithMessages(Sub() g.Rows(r).Cells("DescriptionColumn").Value = "Shiraz"))
        Assert.Equal(1, Count("select count(*) from tblIMS_City where chDes='Shiraz'"))
        r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("CodeColumn").Value) = CStr(iCd)).Index
        g.Rows(r).Cells("DescriptionColumn").Value = "Tabriz"
        Assert.Equal(1, Count("select count(*) from tblIMS_City where chDes='Tabriz' and iCd=" & iCd))
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,iCityCd) values (1,70,'Co'," & iCd & ")")
        Assert.Equal(1, OfficeDb.WithMessages(Sub() g.Rows(r).Cells("DescriptionColumn").Value = "Yazd"))
        Assert.Equal(1, Count("select count(*) from tblIMS_City where chDes='Tabriz'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Delete_NeedsLevel3_ThenRemovesUnusedCode()
        Dim iCd As Integer = New DalteZa.cls_CdDes().Save(1, Cs, "tblIMS_City", "Qom")
        Dim f As CdDesForm = Open(2, "pw2", "City")
        Dim g As DataGridView = OfficeDb.Ctl(f, "ResultGrid")
        Dim r As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("CodeColumn").Value) = CStr(iCd))
        g.CurrentCell = r.Cells("DescriptionColumn")
        Assert.Equal(1, OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnDelete").PerformClick()))
        Assert.Equal(1, Count("select count(*) from tblIMS_City where iCd=" & iCd))
        f = Open(1, "pw", "City")
        g = OfficeDb.Ctl(f, "ResultGrid")
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("CodeColumn").Value) = CStr(iCd)).Cells("DescriptionColumn")
        Assert.Equal(1, OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnDelete").PerformClick()))
        Assert.Equal(0, Count("select count(*) from tblIMS_City where iCd=" & iCd))
        Assert.DoesNotContain(CStr(iCd), g.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("CodeColumn").Value)))
        f.Close()
    End Sub

    <Fact>
    Public Sub DeleteKey_CancelledKeepsTheRowInTheGrid()
        Dim iCd As Integer = New DalteZa.cls_CdDes().Save(1, Cs, "tblIMS_City", "Kish")
        Dim f As CdDesForm = Open(1, "pw", "City")
        Dim g As DataGridView = OfficeDb.Ctl(f, "ResultGrid")
        Dim r As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("CodeColumn").Value) = CStr(iCd))
        g.CurrentCell = r.Cells("DescriptionColumn")
        r.Selected = True
        OfficeDb.WithForms(Sub() OfficeDb.Fire(g, "OnKeyDown", New KeyEventArgs(Keys.Delete)), Sub(m) m.DialogResult = DialogResult.Yes)
        Assert.Equal(1, Count("select count(*) from tblIMS_City where iCd=" & iCd))
        Assert.Contains(CStr(iCd), g.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("CodeColumn").Value)))
        f.Close()
    End Sub

    <Fact>
    Public Sub CityTelCd_SavesAndUpdatesCodesOfChosenProvince()
        Dim s As String = New DalteZa.clsPersonnelAccess().Search_ENameType(2, Cs)
        Dim f As New frmCityTelCd(Cs, 2, s)
        f.Show()
        Dim cmb As ComboBox = OfficeDb.Ctl(f, "cmbProvince")
        Dim dg As DataGridView = OfficeDb.Ctl(f, "dg")
        cmb.SelectedIndex = 3
        Dim iMum As Integer = cmb.SelectedValue
        Dim r As Integer = dg.Rows.Add()
        dg.Rows(r).Cells("chDes").Value = "Kashan"
        dg.Rows(r).Cells("chTelCd").Value = "0361"
        Assert.Equal(1, Count("select count(*) from tblIMS_CityTelCd where chDes='Kashan' and chTelCd='0361' and iMumCd=" & iMum))
        cmb.SelectedIndex = 0
        cmb.SelectedIndex = 3
        Assert.Equal("Kashan", dg.Rows(0).Cells("chDes").Value)
        f.Close()
    End Sub
End Class
