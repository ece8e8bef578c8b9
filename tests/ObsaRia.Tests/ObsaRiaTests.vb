Imports System.Windows.Forms
Imports ObsaRia
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class ObsaRiaTests
    Shared ReadOnly Cs As String = OfficeDb.Create("ObsaRiaTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,31,'Reza','Tech',0)")
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,32,'Nik','Co',0)")
    End Sub

    Shared Sub Pick(ByVal cmb As ComboBox, ByVal sText As String)
        cmb.SelectedIndex = cmb.FindStringExact(sText)
    End Sub

    <Fact>
    Public Sub Main_NeedsPassword_ThenOpensSupportForm()
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsObsaRia().Main(Cs, 1, "bad")))
        Assert.Equal({"frmDebug"}, Shown.Run(Sub() Call New clsObsaRia().Main(Cs, 1, "pw")))
    End Sub

    <Fact>
    Public Sub Visit_SavedWithProblemAndProposal_RefusedWithoutCustomer_DeletedHidden()
        Dim f As New frmDebug(Cs, 1, "~bFullAccess|3")
        f.Show()
        Pick(f.cmbPerson, "Reza Tech")
        f.txtOS.Text = "Win7"
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnSave.PerformClick()))
        Assert.Equal(0, f.dgDebug.Rows.Count)
        Pick(f.cmbCustomer, "Nik Co")
        f.numUserNo.Value = 4
        Assert.Empty(Shown.Run(Sub() f.btnSave.PerformClick()))
        Assert.Equal(1, f.dgDebug.Rows.Count)
        Assert.Equal({"Reza Tech", "Nik Co", "4", "Win7"}, {f.dgDebug.Rows(0).Cells(2).Value, f.dgDebug.Rows(0).Cells(3).Value, f.dgDebug.Rows(0).Cells(4).Value, f.dgDebug.Rows(0).Cells(7).Value})
        Pick(f.cmbProject, "IMS")
        f.txtProblem.Text = "slow login" : f.txtSoloution.Text = "index"
        f.btnAddInf.PerformClick()
        f.txtProposal.Text = "dark mode"
        f.btnAddProposal.PerformClick()
        f.txtOS.Text = "Win10"
        f.btnSave.PerformClick()
        Dim g As New frmDebug(Cs, 1, "~bFullAccess|3")
        g.Show()
        g.dgDebug.CurrentCell = g.dgDebug.Rows(0).Cells(0)
        Assert.Equal("Win10", g.txtOS.Text)
        Assert.Equal("Nik Co", g.cmbCustomer.Text)
        Assert.Equal({"1", "IMS", "slow login", "index"}, g.dgInf.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
        Assert.Equal("dark mode", g.dgProposal.Rows(0).Cells(2).Value)
        Shown.Run(Sub() g.btnDelete.PerformClick(), Sub(m) m.DialogResult = DialogResult.Yes)
        Assert.Equal(0, g.dgDebug.Rows.Count)
        f.Close() : g.Close()
    End Sub
End Class
