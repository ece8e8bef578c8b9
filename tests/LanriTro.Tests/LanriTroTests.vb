Imports System.Windows.Forms
Imports LanriTro
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class LanriTroTests
    Shared ReadOnly Cs As String = OfficeDb.Create("LanriTroTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 2, "pw2", False, "frmCompanyBuilding|2")
        OfficeDb.AddUser(Cs, 3, "pw3", False)
    End Sub

    <Fact>
    Public Sub Main_OpensBuildingsForGrantedUser_SavesEditsAndRefusesEmptyNameAndDelete()
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsLanriTro().Main(Cs, 2, "bad")))
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsLanriTro().Main(Cs, 3, "pw3")))
        Assert.Null(OfficeDb.Opened(Of frmBuildingDef)())
        Call New clsLanriTro().Main(Cs, 2, "pw2")
        Dim f As frmBuildingDef = OfficeDb.Opened(Of frmBuildingDef)()
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnSave.PerformClick()))
        Assert.Equal(0, OfficeDb.Run(Cs, "select count(*) from tblIMS_CompanyBuilding"))
        f.txtName.Text = "Central" : f.txtAddress.Text = "Main St 1"
        f.btnSave.PerformClick()
        f.btnNew.PerformClick()
        f.txtName.Text = "Depot"
        f.btnSave.PerformClick()
        Assert.Equal(2, f.dgBuilding.Rows.Count)
        f.dgBuilding.CurrentCell = f.dgBuilding.Rows(0).Cells(0)
        f.txtAddress.Text = "Main St 2"
        f.btnSave.PerformClick()
        Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_CompanyBuilding where iCd=1 and chName='Central' and chAddress='Main St 2'"))
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnDelete.PerformClick()))
        Assert.Equal(2, OfficeDb.Run(Cs, "select count(*) from tblIMS_CompanyBuilding"))
        f.Close()
    End Sub
End Class
