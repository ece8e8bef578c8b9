Imports System.Windows.Forms
Imports VelnoLor
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class VelnoLorTests
    Shared ReadOnly Cs As String = OfficeDb.Create("VelnoLorTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", False)
        OfficeDb.AddUser(Cs, 2, "pw2", False)
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,1,'Ali','A',0)")
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,2,'Reza','R',0)")
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,40,'Nik','Co',0)")
    End Sub

    <Fact>
    Public Sub Main_OpensWorkList_SavesRequestWithAlarm_FinishesAndSearches()
        Assert.Equal({"Form"}, Shown.Run(Sub() Call New clsVelnoLor().Main(Cs, 1, "bad")))
        Assert.Null(OfficeDb.Opened(Of frmWork)())
        Call New clsVelnoLor().Main(Cs, 1, "pw")
        Dim f As frmWork = OfficeDb.Opened(Of frmWork)()
        f.cmbUName.SelectedIndex = f.cmbUName.FindStringExact("Reza R")
        f.cmbCPName.SelectedIndex = f.cmbCPName.FindStringExact("Nik Co")
        f.txtAlarmDate.Text = "1403/01/01"
        Assert.Equal({"Form"}, Shown.Run(Sub() f.btnSave.PerformClick()))
        f.txtDes.Text = "send invoice" : f.btnSave.PerformClick()
        f.cmbUName.SelectedIndex = 0
        f.txtDes.Text = "call bank" : f.btnSave.PerformClick()
        Assert.Equal({"call bank", "send invoice"}, f.dgWork.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(7).Value)))
        Assert.Equal({"Ali A", "Reza R", "Nik Co", "1403/01/01"}, {f.dgWork.Rows(1).Cells(5).Value, f.dgWork.Rows(1).Cells(6).Value, f.dgWork.Rows(1).Cells(8).Value, f.dgWork.Rows(1).Cells(9).Value})
        f.cmbKind.SelectedIndex = 2
        Assert.Equal({"send invoice"}, f.dgWork.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(7).Value)))
        f.dgWork.CurrentCell = f.dgWork.Rows(0).Cells(0)
        f.btnFinish.PerformClick()
        Assert.Equal(1, OfficeDb.Run(Cs, "select count(*) from tblIMS_Work where bFinish=1 and chDes='send invoice' and iPId=2 and iCPId=40"))
        Shown.Run(Sub() f.btnSearch.PerformClick(), Sub(s)
                                                       OfficeDb.Ctl(s, "txtBoxDescription").Text = "bank"
                                                       OfficeDb.Ctl(s, "btnSearch").PerformClick()
                                                   End Sub)
        Assert.Equal({"call bank"}, f.dgWork.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(7).Value)))
        ' Only unfinished works, not only all users' requests, and a product name typed but not looked up.
        Shown.Run(Sub() f.btnSearch.PerformClick(), Sub(s)
                                                       CType(OfficeDb.Ctl(s, "chBoxAllUser"), CheckBox).Checked = False
                                                       CType(OfficeDb.Ctl(s, "chBoxFinished"), CheckBox).Checked = False
                                                       OfficeDb.Ctl(s, "cmbBoxProductName").Text = "modem"
                                                       OfficeDb.Ctl(s, "txtBoxDescription").Text = "bank"
                                                       OfficeDb.Ctl(s, "btnSearch").PerformClick()
                                                   End Sub)
        Assert.Equal({"call bank"}, f.dgWork.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(7).Value)))
        f.Close()
    End Sub
End Class
