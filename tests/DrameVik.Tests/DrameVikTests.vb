Imports System.Windows.Forms
Imports DrameVik
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class DrameVikDb
    Public ReadOnly Cs As String = OfficeDb.Create("DrameVikTest")

    Public Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.AddUser(Cs, 2, "pw2", False, "frmError|2")
        OfficeDb.AddUser(Cs, 3, "pw3", False)
    End Sub
End Class

Public Class DrameVikTests
    Implements IClassFixture(Of DrameVikDb)
    ReadOnly Cs As String

    Public Sub New(ByVal d As DrameVikDb)
        Cs = d.Cs
    End Sub

    <Fact>
    Public Sub Main_OpensBugListOnlyForRightPasswordAndAccess()
        Call New DalteZa.clsBug().Save(1, Cs, "u1", "clsX\Run", "a:1", "select 1", 7, 1, "boom", True, 0)
        Dim iRows As Integer = -1
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsDrameVik().Main(Cs, 2, "bad")))
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsDrameVik().Main(Cs, 3, "pw3")))
        Assert.Equal({"frmBug"}, Shown.Run(Sub() Call New clsDrameVik().Main(Cs, 2, "pw2"), Sub(f) iRows = CType(f, frmBug).dgBug.Rows.Count))
        Assert.True(iRows >= 1)
    End Sub

    <Fact>
    Public Sub Save_MarksBugFixedAndHidesItFromOpenList_DeleteNeedsLevel3()
        Call New DalteZa.clsBug().Save(1, Cs, "u1", "clsY\Save", "", "", 7, 1, "fail", True, 0)
        Dim f As New frmBug(Cs, 2, New DalteZa.clsPersonnelAccess().Search_ENameType(2, Cs))
        f.Show()
        Dim r As DataGridViewRow = f.dgBug.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(5).Value) = "clsY\Save")
        Dim iId As Integer = r.Cells(0).Value
        f.dgBug.CurrentCell = r.Cells(0)
        f.cmbState.SelectedIndex = 1
        f.txtProgrammerDes.Text = "fixed in 2.1"
        f.btnSave.PerformClick()
        Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_Error where iState=1 and iProgrammerId=2 and chProgrammerDes like 'fixed in 2.1' and iId=" & iId))
        f.chkOpen.Checked = True
        Assert.DoesNotContain(f.dgBug.Rows.Cast(Of DataGridViewRow), Function(x) CStr(x.Cells(0).Value) = CStr(iId))
        f.chkOpen.Checked = False
        f.dgBug.CurrentCell = f.dgBug.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = CStr(iId)).Cells(0)
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnDelete.PerformClick()))
        Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_Error where iId=" & iId))
        Dim g As New frmBug(Cs, 1, New DalteZa.clsPersonnelAccess().Search_ENameType(1, Cs))
        g.Show()
        g.dgBug.CurrentCell = g.dgBug.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = CStr(iId)).Cells(0)
        Shown.Run(Sub() g.btnDelete.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes)
        Assert.Equal(0, OfficeDb.Run(Cs, "select count(*) from tblIMS_Error where iId=" & iId))
        f.Close() : g.Close()
    End Sub
End Class
