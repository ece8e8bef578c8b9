Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DraleDor
Imports Xunit

' Needs the SQL Server stand-in (port from SQLSERVER_PORT, default 1433) and a display (xvfb-run).
Public Class GarsaLiaTests
    Shared ReadOnly Bin As String = Path.GetDirectoryName(GetType(clsTelsaFramWork).Assembly.Location)
    Shared ReadOnly Cs As String = MakeDb()
    Const T As String = "TelsaFrameWork"

    ' A fresh database holding the framework tables of TelsaServer's setup (ElriRix.sql's User table and DraleDor.sql).
    Shared Function MakeDb() As String
        Dim sServer As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";User ID=sa;Password=sa;Encrypt=false;Initial Catalog="
        Dim sDb As String = "GarsaLiaTest" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim sErr As String = ""
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(sServer & "master", "CREATE DATABASE " & sDb, sErr, "master"), sErr)
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(sServer & sDb, File.ReadAllText(Path.Combine(Bin, "DraleDor.sql")), sErr), sErr)
        Return sServer & sDb
    End Function

    Shared Function Node(ByVal sData As String, Optional ByVal sMaster As String = "", Optional ByVal iOrder As Integer = 1) As String
        Dim sErr As String = ""
        Dim r As New clsTelsaFramWork.clsRow(Guid.NewGuid().ToString(), sData, sMaster, "", "", iOrder, False, True, "")
        Assert.True(New clsTelsaFramWork(Cs).InsertIntoTelsaFrameWork(T, r, sErr), sErr)
        Return r.m_strID
    End Function

    Shared Function Row(ByVal sId As String) As clsTelsaFramWork.clsRow
        Return New clsTelsaFramWork(Cs).GetRow(T, sId, "")
    End Function

    Shared Function Ctl(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetField("_" & sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ' Calls a handler of o as its control's event would (a button on a hidden tab takes no PerformClick).
    Shared Sub Handler(ByVal o As Object, ByVal sName As String)
        o.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {Nothing, EventArgs.Empty})
    End Sub

    ' Runs job; each modal form of type TForm that it opens gets fill, others (message boxes) are closed.
    Shared Sub WithDialog(Of TForm As Form)(ByVal fill As Action(Of TForm), ByVal job As Action)
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                    If seen.Contains(f) OrElse Not f.Visible Then Continue For
                                    seen.Add(f)
                                    If TypeOf f Is TForm Then fill(DirectCast(f, TForm)) Else If f.Modal Then f.Close()
                                Next
                            End Sub
        tm.Start()
        Try
            job()
        Finally
            tm.Dispose()
        End Try
    End Sub

    Shared Function OpenEditor() As Form
        Call New GarsaLia.MainClass().MainFunc(Cs, 0, "")
        Dim f As Form = Application.OpenForms.Cast(Of Form).Last(Function(x) x.GetType().Name = "frmGarsaLia")
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub EditorShowsTheTreeAddsEditsAndFindsANode()
        Dim sRoot As String = Node("Root" & Guid.NewGuid().ToString("N"))
        Dim f As Form = OpenEditor()
        Try
            Dim tree As TreeView = Ctl(f, "treeNodes")
            Dim root As TreeNode = tree.Nodes.Find(sRoot, False).Single()
            tree.SelectedNode = root
            Dim sNew As String = ""
            WithDialog(Of GarsaLia.frmNodeProperties)(Sub(p)
                                                          Ctl(p, "txtBoxData").Text = "child one"
                                                          Ctl(p, "btnOK").PerformClick()
                                                      End Sub, Sub() CType(Ctl(f, "NewNodeToolStripMenuItem"), ToolStripMenuItem).PerformClick())
            Assert.True(f.Enabled)
            Dim child As TreeNode = root.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "child one")
            Assert.Equal(sRoot, Row(child.Name).m_strMasterPointer)
            Assert.Equal(1, Row(child.Name).m_iOrder)

            tree.SelectedNode = child
            WithDialog(Of GarsaLia.frmNodeProperties)(Sub(p)
                                                          Ctl(p, "txtBoxData").Text = "child edited"
                                                          Ctl(p, "chBoxNoActive").Checked = True
                                                          Ctl(p, "btnOK").PerformClick()
                                                      End Sub, Sub() CType(Ctl(f, "PropertiesToolStripMenuItem"), ToolStripMenuItem).PerformClick())
            Assert.Equal("child edited", Row(child.Name).m_strData)
            Assert.True(Row(child.Name).m_bNoActive)
            Assert.Equal("child edited", child.Text)

            tree.SelectedNode = root
            Ctl(f, "txtBoxDataToSearch").Text = "child edit"
            Handler(f, "btnSearch_Click")
            Dim grid As DataGridView = Ctl(Ctl(f, "UcDGVSearch"), "dgv")
            Assert.Equal(child.Name, grid.Rows(0).Cells(0).Value)
            root.Collapse()
            tree.SelectedNode = Nothing
            Ctl(f, "txtBoxSelectedNodeID").Text = child.Name
            Handler(f, "btnFindInTree_Click")
            Assert.Equal(child.Name, tree.SelectedNode.Name)
            Assert.Equal(root.Text, Ctl(f, "txtBoxSelectedNodeMasterPointerPath").Text)
        Finally
            f.Close()
        End Try
    End Sub

    Shared Sub Menu(ByVal f As Form, ByVal sItem As String)
        CType(Ctl(f, sItem), ToolStripMenuItem).PerformClick()
    End Sub

    <Fact>
    Public Sub CutMovesANodeAndCopyAsVirtualAddsANodeOnItsMain()
        Dim sA As String = Node("A"), sB As String = Node("B"), sC As String = Node("C", sB)
        Dim f As Form = OpenEditor()
        Try
            Dim tree As TreeView = Ctl(f, "treeNodes")
            tree.SelectedNode = tree.Nodes.Find(sA, False).Single()
            Menu(f, "CutToolStripMenuItem")
            tree.SelectedNode = tree.Nodes.Find(sB, False).Single()
            Menu(f, "PasteToolStripMenuItem")
            Assert.Equal(sB, Row(sA).m_strMasterPointer)
            Assert.Empty(tree.Nodes.Find(sA, False))
            Assert.Single(tree.SelectedNode.Nodes.Find(sA, False))

            tree.SelectedNode = tree.SelectedNode.Nodes.Find(sC, False).Single()
            Menu(f, "CopyVirtualThisNodeToolStripMenuItem")
            tree.SelectedNode = tree.SelectedNode.Parent.Nodes.Find(sA, False).Single()
            Menu(f, "PasteToolStripMenuItem")
            Dim v As TreeNode = tree.SelectedNode.Nodes.Cast(Of TreeNode).Single()
            Assert.Equal(sC, Row(v.Name).m_strMainPointer)
            Assert.Equal("C", v.Text)
            Assert.Equal(sA, Row(v.Name).m_strMasterPointer)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ParentChildrenListsTheDetailsAndTheMasterOfTheNode()
        Dim sRoot As String = Node("PCRoot"), sKid As String = Node("PCKid", sRoot)
        Dim f As Form = OpenEditor()
        Try
            Dim tree As TreeView = Ctl(f, "treeNodes")
            tree.SelectedNode = tree.Nodes.Find(sRoot, False).Single()
            Dim uc As GarsaLia.ucParentChildren = Ctl(f, "UcParentChildren1")
            Ctl(uc, "rbtnChildren").Checked = True
            Ctl(uc, "rbtnMasterDetail").Checked = True
            Handler(uc, "btnRefreshParentChildren_Click")
            Assert.Equal("PCKid" & vbCrLf, Ctl(uc, "txtBoxList").Text)
            tree.SelectedNode.Expand()
            tree.SelectedNode = tree.SelectedNode.Nodes.Find(sKid, False).Single()
            Ctl(uc, "rbtnParent").Checked = True
            Handler(uc, "btnRefreshParentChildren_Click")
            Assert.Equal("PCRoot" & vbCrLf, Ctl(uc, "txtBoxList").Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CProgramDefineImportsTheDefineLinesAsDetailsAndExportsThem()
        Dim sRoot As String = Node("Defines")
        Dim f As Form = OpenEditor()
        Try
            Dim tree As TreeView = Ctl(f, "treeNodes")
            tree.SelectedNode = tree.Nodes.Find(sRoot, False).Single()
            WithDialog(Of GarsaLia.frmCProgramDefine)(Sub(d)
                                                          Ctl(d, "txtBoxCode").Text = "#define" & vbTab & "ItemNew   SP_NEW" & vbCrLf & "#define Lonely" & vbCrLf & "  #define  Two  2  "
                                                          Ctl(d, "btnOk").PerformClick()
                                                      End Sub, Sub() Menu(f, "CProgramDefineImportToolStripMenuItem"))
            Assert.Equal({"ItemNew SP_NEW", "Two 2"}, tree.SelectedNode.Nodes.Cast(Of TreeNode).Select(Function(n) Row(n.Name).m_strData).ToArray())
            Dim sCode As String = ""
            WithDialog(Of GarsaLia.frmCProgramDefine)(Sub(d)
                                                          sCode = Ctl(d, "txtBoxCode").Text
                                                          d.Close()
                                                      End Sub, Sub() Menu(f, "CProgramDefineExportToolStripMenuItem"))
            Assert.Equal("#define   ItemNew   SP_NEW" & vbCrLf & "#define   Two   2" & vbCrLf, sCode)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CountTableRowsCountsTheTablesPastAMissingOne()
        Node("counted")
        Dim list As New List(Of clsSharedColumnTelsaFrameWork_CacheRow) From {New clsSharedColumnTelsaFrameWork_CacheRow With {.m_strData = "NoSuchTable"}, New clsSharedColumnTelsaFrameWork_CacheRow With {.m_strData = "TF_Alarm"}}
        Dim f As New GarsaLia.frmCountTableRows(Cs, list)
        ' The counting thread must leave the dialog's controls to the form's own thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Try
            f.Show()
            Dim t As DateTime = Now
            Do Until CType(Ctl(f, "btnOk"), Button).Enabled OrElse (Now - t).TotalSeconds > 20
                Application.DoEvents() : Threading.Thread.Sleep(50)
            Loop
        Finally
            Control.CheckForIllegalCrossThreadCalls = False
        End Try
        Assert.Equal({"NoSuchTable", "TF_Alarm(0)"}, list.Select(Function(r) r.m_strData).ToArray())
        Assert.Equal("0", CType(Ctl(f, "dgvList"), DataGridView).Rows(1).Cells(1).Value)
        Assert.Equal("Finish", Ctl(f, "lblReport").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub SqlScriptRunsTheEditedScriptAndReportsAFailure()
        Dim f As New GarsaLia.frmSqlScript("select 1", Cs)
        f.Show()
        Ctl(f, "txtBoxScript").Text = "CREATE TABLE ScriptMade (a int)"
        Handler(f, "btnRun_Click")
        Assert.Equal(Drawing.Color.Green, Ctl(f, "lblResult").ForeColor)
        Dim dt As New DataTable
        Assert.True(BRADATEC.clsGeneralTools.FillDataTable(Cs, "select count(*) from ScriptMade", dt, ""))
        Ctl(f, "txtBoxScript").Text = "CREATE TABLE ScriptMade (a int)"
        Handler(f, "btnRun_Click")
        Assert.Equal(Drawing.Color.Red, Ctl(f, "lblResult").ForeColor)
        f.Close()
    End Sub

    <Fact>
    Public Sub HtmlExportWritesTheNodeDataAndImportReadsItBack()
        Dim sId As String = Node("<p>page</p>")
        Dim sFile As String = Path.Combine(Bin, "content", "html", sId & ".html")
        Dim f As Form = OpenEditor()
        Try
            Dim tree As TreeView = Ctl(f, "treeNodes")
            tree.SelectedNode = tree.Nodes.Find(sId, False).Single()
            Menu(f, "Export2HtmlToolStripMenuItem")
            Assert.Equal("<p>page</p>", File.ReadAllText(sFile))
            File.WriteAllText(sFile, "<p>edited</p>")
            WithDialog(Of Form)(Sub(d) d.Close(), Sub() Menu(f, "Import2TFToolStripMenuItem"))
            Assert.Equal("<p>edited</p>", Row(sId).m_strData)
        Finally
            f.Close()
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub SetupRecordsACopiedFileWithItsType()
        Dim sRoot As String = Node("Pkg" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim sSrc As String = Path.Combine(Path.GetTempPath(), "notes.txt")
        File.WriteAllText(sSrc, "x")
        Call New GarsaLia.clsReadFiles().Main(GarsaLia.clsReadFiles.eCommand.eFile, Cs, sSrc, sRoot, Row(sRoot).m_strData, 3)
        Dim sDir As String = Path.Combine(Bin, "Setup", Row(sRoot).m_strData)
        Try
            Assert.True(File.Exists(Path.Combine(sDir, "notes.txt")))
            Dim dt As New DataTable
            BRADATEC.clsGeneralTools.FillDataTable(Cs, "select f.Data, f.[Order], t.PropertyPointer from TelsaFrameWork f join TelsaFrameWork t on t.MasterPointer = f.TF_Id where f.MasterPointer = '" & sRoot & "' order by t.[Order]", dt, "")
            Assert.Equal({"notes.txt|3|42ec3720-2008-4d55-ad2e-f08459b792e9", "notes.txt|3|5d837299-911b-42a1-bc6b-03fd34a521d6"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1) & "|" & r(2).ToString.ToLower).ToArray())
        Finally
            Directory.Delete(sDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub SetupCopiesAFolderWhoseNameStartsItsParentsName()
        Dim sRoot As String = Node("Pkg" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Dim sParent As String = Path.Combine(Path.GetTempPath(), "Docs" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Directory.CreateDirectory(Path.Combine(sParent, "Docs"))
        File.WriteAllText(Path.Combine(sParent, "Docs", "a.txt"), "x")
        Dim sDir As String = Path.Combine(Bin, "Setup", Row(sRoot).m_strData)
        Try
            Call New GarsaLia.clsReadFiles().Main(GarsaLia.clsReadFiles.eCommand.eFolderContent, Cs, Path.Combine(sParent, "Docs"), sRoot, Row(sRoot).m_strData, 2)
            Assert.True(File.Exists(Path.Combine(sDir, "Docs", "a.txt")))
        Finally
            Directory.Delete(sParent, True)
            If Directory.Exists(sDir) Then Directory.Delete(sDir, True)
        End Try
    End Sub
End Class
