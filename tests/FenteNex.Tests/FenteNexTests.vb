Imports System.Windows.Forms
Imports FenteNex
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class FenteNexTests
    Shared ReadOnly Cs As String = OfficeDb.Create("FenteNexTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,iCId,bDelete) values (1,1,'Ali','Rad',2,0)")
    End Sub

    Shared Function Count(ByVal sWhere As String) As Integer
        Return OfficeDb.Run(Cs, "select count(*) from tblIMS_Cartabl where " & sWhere)
    End Function

    <Fact>
    Public Sub Cartables_AddChildRenameSearchDelete_RefusingEmptyNameAndUsedOrParentCartable()
        Dim f As New frmCartabl(Cs, 1, "~bFullAccess|3")
        f.Show()
        Dim tv As TreeView = OfficeDb.Ctl(f, "tvCartabl")
        Dim txtName As TextBox = OfficeDb.Ctl(f, "txtName")
        Dim Click = Sub(s As String) OfficeDb.Ctl(f, s).PerformClick()
        txtName.Text = "Inbox" : Click("btnAdd")
        Click("btnNew")
        Assert.Equal({"Form"}, Shown.Run(Sub() Click("btnAdd")))
        txtName.Text = "Urgnt" : Click("btnAdd")
        Dim Inbox = Function() tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Inbox")
        Assert.Equal("Urgnt", Inbox().Nodes(0).Text)
        txtName.Text = "Urgent" : Click("btnUpdate")
        Dim iInbox As Integer = Inbox().Tag
        Assert.Equal(1, Count("chName='Urgent' and iParentId=" & iInbox))
        txtName.Text = "Urg" : Click("btnSearch")
        Assert.Equal("Urgent", CType(OfficeDb.Ctl(f, "dgSearch"), DataGridView).Rows(0).Cells(1).Value)
        Click("btnRe2")
        tv.SelectedNode = Inbox()
        Assert.Equal({"Form"}, Shown.Run(Sub() Click("btnDelete")))
        Dim iUrgent As Integer = Inbox().Nodes(0).Tag
        Call New DalteZa.clsWork().Save(1, Cs, 0, -1, "file it", -1, "1403/01/01", "", "", "", "", iUrgent, "", "")
        tv.SelectedNode = Inbox().Nodes(0)
        Assert.Equal({"Form", "Form"}, Shown.Run(Sub() Click("btnDelete"), Sub(m) m.DialogResult = DialogResult.No))
        Assert.Equal(1, Count("iId=" & iUrgent))
        OfficeDb.Run(Cs, "update tblIMS_Work set bDelete=1")
        Shown.Run(Sub() Click("btnDelete"), Sub(m) m.DialogResult = DialogResult.No)
        Assert.Equal(0, Count("iId=" & iUrgent))
        f.Close()
    End Sub

    <Fact>
    Public Sub AutoCreate_MakesCartableForCheckedPersonOnce()
        Dim f As New frmCartabl(Cs, 1, "~bFullAccess|3")
        f.Show()
        OfficeDb.Ctl(f, "btnAutoCreateCartabl").PerformClick()
        Dim cmb As ComboBox = OfficeDb.Ctl(f, "cmbPName")
        cmb.SelectedIndex = 0
        Dim dg5 As DataGridView = OfficeDb.Ctl(f, "dg5")
        Assert.Equal(1, dg5.Rows.Count)
        CType(OfficeDb.Ctl(f, "chk1"), CheckBox).Checked = True
        OfficeDb.Ctl(f, "btnAuto").PerformClick()
        Assert.Equal(1, Count("chName='Ali Rad' and iFixCartablCd=1 and iFId=1"))
        Assert.Equal(0, dg5.Rows.Count)
        f.Close()
    End Sub
End Class
