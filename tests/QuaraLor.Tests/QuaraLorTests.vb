Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class QuaraLorTests
    Shared ReadOnly cs As String = InitDb()

    ' Ali (1, online, full access) and Reza (2); Reza opened the phone list twice.
    Shared Function InitDb() As String
        Dim s As String = OfficeDb.Create("QuaraLorTest")
        OfficeDb.AddUser(s, 1, "pw1", "Ali", True)
        OfficeDb.AddUser(s, 2, "pw2", "Reza", False)
        OfficeDb.Run(s, "update tblIMS_Personnel set bOn=1 where iUserId=1")
        For i As Integer = 1 To 2
            Call New DalteZa.clsLogin().Save(2, s, "PC2", "frmInternalTel", "Load", "phones")
        Next
        Return s
    End Function

    <Fact>
    Public Sub Main_ListsPersonnelWithOnlineStateAndShowsEachOnesLog()
        Dim sNodes As String = "", iChecked As Integer = -1, iRows As Integer = -1, sForm As String = "", sMatrix As String = "", iEmptyDateMsgs As Integer = -1
        Dim forms = OfficeDb.WithForms(Sub() Call New QuaraLor.clsQuaraLor().Main(cs, 1, "pw1"),
            Sub(f)
                If TypeOf f IsNot QuaraLor.frmPersonnelState Then f.Close() : Exit Sub
                Dim tv As TreeView = OfficeDb.Ctl(Of TreeView)(f, "tv1")
                For Each n As TreeNode In tv.Nodes
                    sNodes &= n.Text & ":" & n.ImageIndex & ";"
                Next
                ' Both checked: the log of both.
                tv.Nodes(0).Checked = True : tv.Nodes(1).Checked = True
                iChecked = OfficeDb.Ctl(Of DataGridView)(f, "dg1").Rows.Count
                tv.Nodes(0).Checked = False : tv.Nodes(1).Checked = False
                tv.SelectedNode = tv.Nodes(1)
                Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dg1")
                iRows = dg.Rows.Count
                sForm = dg.Rows(0).Cells("نام فرم").Value
                OfficeDb.Fire(f, "btnSeeNo_Click")
                Dim dgNo As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgNo")
                For Each r As DataGridViewRow In dgNo.Rows
                    For Each c As DataGridViewCell In r.Cells
                        sMatrix &= c.Value & "|"
                    Next
                    sMatrix &= "~"
                Next
                OfficeDb.Ctl(Of Control)(f, "fdpAz").Text = "" : OfficeDb.Ctl(Of Control)(f, "fdpTa").Text = ""
                iEmptyDateMsgs = OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnRefresh_Click")).Count
                f.Close()
            End Sub)
        Assert.Equal("Ali X:1;Reza X:0;", sNodes)
        Assert.Equal(3, iChecked)
        Assert.Equal(2, iRows)
        Assert.Equal("phones", sForm)
        ' Columns: name, then one per form in the log (phones, this report as Ali opened it); last row totals.
        Assert.Equal("Ali X|0|1|~Reza X|2|0|~جمع کل|2|1|~", sMatrix)
        Assert.Equal(1, iEmptyDateMsgs)
    End Sub

    <Fact>
    Public Sub Main_RefusesWrongPasswordAndUserWithoutRight()
        Assert.Single(OfficeDb.WithForms(Sub() Call New QuaraLor.clsQuaraLor().Main(cs, 1, "bad")))
        Dim forms = OfficeDb.WithForms(Sub() Call New QuaraLor.clsQuaraLor().Main(cs, 2, "pw2"))
        Assert.Empty(forms.OfType(Of QuaraLor.frmPersonnelState))
        Assert.Single(forms)
    End Sub
End Class
