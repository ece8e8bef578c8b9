Imports System.Data.SqlClient
Imports DraleDor

Partial Friend Class frmGarsaLia

    Public Enum enumPasteMode
        eNone
        eCut
        eCopy
    End Enum

    Public Enum enumCopyMode
        eProperty
        eVirtualThisNode
        eVirtualOriginOfNode
    End Enum

    ''' <summary>
    ''' The framework table that the queries of ZennoLin, clsHtml and clsReadFiles work on.
    ''' </summary>
    Private Const c_strTableName As String = clsTelsaFramWork.c_TableName

    Public Sub New(ByVal strConnection As String, ByVal iUserId As Integer, ByVal strPassword As String)
        InitializeComponent()
        m_strConnection = strConnection
        m_iUserId = iUserId
        m_strPassword = strPassword
        g_DBMngNorvivexFrameWork = New clsNorvivexFramWork(strConnection)
        g_NorvivexFrameWork = New ZennoLin.MainClass(strConnection)
        g_DBMngTFCache = New clsTFCache(strConnection)
        m_listSelectedTreeNodes = New List(Of TreeNode)
        m_listTmpTreeNode = New List(Of TreeNode)
        m_Used = New TFUITools.clsUsed(strConnection)
        UcParentChildren1.m_strTableName = c_strTableName
        AddHandler UcDGVSearch.dgv.CellDoubleClick, AddressOf UcDGVSearch_DoubleClick
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub Log(ByVal strText As String)
        m_strLog = m_strLog & Now.ToString & " " & strText & vbCrLf
        txtBoxLog.Text = m_strLog
    End Sub

#Region "Tree"
    ''' <summary>
    ''' Rows whose MasterPointer is strMasterId, or the roots (no MasterPointer) for an empty id.
    ''' </summary>
    Private Function ChildRows(ByVal strMasterId As String) As DataTable
        Dim dt As New DataTable
        Using c As New SqlConnection(m_strConnection)
            Dim cmd As New SqlCommand("select TF_Id, Data from " & c_strTableName & " where " & If(strMasterId.Length = 0, "MasterPointer is null", "MasterPointer = @id") & " order by [Order]", c)
            cmd.Parameters.AddWithValue("@id", strMasterId)
            Call New SqlDataAdapter(cmd).Fill(dt)
        End Using
        Return dt
    End Function

    Private Function MakeTreeNode(ByVal strId As String, ByVal strData As String) As TreeNode
        Dim n As New TreeNode(strData) With {.Name = strId}
        SetNodeColor(n)
        n.Nodes.Add("")
        Return n
    End Function

    Private Sub SetNodeColor(ByVal n As TreeNode)
        Dim c As Globals.structColor = frmNodeProperties.GetColor(g_NorvivexFrameWork.GetColor(c_strTableName, n.Name))
        n.ForeColor = If(c.m_Color1 = Color.LightGray, Color.Gray, If(c.m_Color1 = Color.Transparent, c.m_Color2, c.m_Color1))
    End Sub

    Private Sub LoadChildren(ByVal nodes As TreeNodeCollection, ByVal strMasterId As String)
        nodes.Clear()
        For Each r As DataRow In ChildRows(strMasterId).Rows
            nodes.Add(MakeTreeNode(r("TF_Id").ToString, r("Data").ToString))
        Next
    End Sub

    Private Sub RefreshTree()
        Dim t As DateTime = Now
        LoadChildren(treeNodes.Nodes, "")
        lblTreeOfCount.Text = treeNodes.Nodes.Count
        lblTimeTree.Text = (Now - t).TotalSeconds.ToString("0.00")
    End Sub

    Private Sub frmGarsaLia_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshTree()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshToolStripMenuItem.Click, btnRefreshTree.Click, PicBoxRefreshTree.Click
        RefreshTree()
    End Sub

    Private Sub treeNodes_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles treeNodes.BeforeExpand
        If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Name.Length = 0 Then LoadChildren(e.Node.Nodes, e.Node.Name)
    End Sub

    Private Sub treeNodes_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeNodes.AfterSelect
        m_SelectedTreeNode = e.Node
        If chBoxMultiSelectModeForTree.Checked Then
            If Not m_listSelectedTreeNodes.Contains(e.Node) Then m_listSelectedTreeNodes.Add(e.Node)
            e.Node.BackColor = Color.LightBlue
        End If
        ShowSelectedNode(e.Node.Name)
    End Sub

    Private Sub ShowSelectedNode(ByVal strId As String)
        Dim strError As String = ""
        Dim r As clsTelsaFramWork.clsRow = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, strId, strError)
        txtBoxSelectedNodeID.Text = r.m_strID
        txtBoxSelectedNodeData.Text = r.m_strData
        txtBoxSelectedNodeMasterPointer.Text = r.m_strMasterPointer
        txtBoxSelectedNodePropertyPointer.Text = r.m_strPropertyPointer
        txtBoxSelectedNodeMainPointer.Text = r.m_strMainPointer
        txtBoxSelectedNodeOrder.Text = r.m_iOrder
        txtBoxSelectedNodeDate.Text = r.m_strDate
        chBoxSelectedNodeNoActive.Checked = r.m_bNoActive
        chBoxSelectedNodeIsRealObject.Checked = r.m_bIsRealObject
        txtBoxSelectedNodeMasterPointerPath.Text = UcParentChildren1.GetPathFromMaster2Detail(r.m_strMasterPointer)
        txtBoxSelectedNodePropertyPointerPath.Text = UcParentChildren1.GetPathFromMaster2Detail(r.m_strPropertyPointer)
        txtBoxSelectedNodeMainPointerPath.Text = UcParentChildren1.GetPathFromMaster2Detail(r.m_strMainPointer)
        Dim c As Globals.structColor = frmNodeProperties.GetColor(g_NorvivexFrameWork.GetColor(c_strTableName, strId))
        pnlSelectedNodeColor1.BackColor = c.m_Color1
        pnlSelectedNodeColor2.BackColor = c.m_Color2
        UcParentChildren1.m_strSelectedNodeId = strId
    End Sub

    ''' <summary>
    ''' Opens the tree down to the node strId along its master pointers and selects it.
    ''' </summary>
    Friend Function FindInTree(ByVal strId As String) As TreeNode
        Dim strError As String = ""
        Dim listPath As New List(Of String)
        Dim r As clsTelsaFramWork.clsRow = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, strId, strError)
        Do While r.m_strID.Length <> 0
            listPath.Insert(0, r.m_strID)
            If r.m_strMasterPointer.Length = 0 Then Exit Do
            r = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, r.m_strMasterPointer, strError)
        Loop
        Dim nodes As TreeNodeCollection = treeNodes.Nodes
        Dim n As TreeNode = Nothing
        For Each strStep As String In listPath
            Dim found() As TreeNode = nodes.Find(strStep, False)
            If found.Length = 0 Then Return Nothing
            n = found(0)
            If strStep <> strId Then n.Expand()
            nodes = n.Nodes
        Next
        If n IsNot Nothing Then treeNodes.SelectedNode = n
        Return n
    End Function

    Private Sub btnFindInTree_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindInTree.Click
        FindInTree(txtBoxSelectedNodeID.Text)
    End Sub

    Private Sub m_Used_m_eventSelectItem(ByVal strTFId As String) Handles m_Used.m_eventSelectItem
        FindInTree(strTFId)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim dt As New DataTable
        Using c As New SqlConnection(m_strConnection)
            Dim cmd As New SqlCommand("select TF_Id, Data from " & c_strTableName & " where Data like @data order by [Order]", c)
            cmd.Parameters.AddWithValue("@data", "%" & txtBoxDataToSearch.Text & "%")
            Call New SqlDataAdapter(cmd).Fill(dt)
        End Using
        UcDGVSearch.Fill(dt.Rows.Cast(Of DataRow).Select(Function(r) New clsSharedColumnTelsaFrameWork_CacheRow With {.m_strId = r("TF_Id").ToString, .m_strData = r("Data").ToString}).ToList)
    End Sub

    Private Sub UcDGVSearch_DoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        FindInTree(UcDGVSearch.dgv.Rows(e.RowIndex).Cells(0).Value)
    End Sub

    Private Sub btnClearCache_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearCache.Click
        Dim strError As String = ""
        g_DBMngTFCache.DeletAllInTF_TFCache(strError)
        Log("Clear Cache " & strError)
    End Sub
#End Region

#Region "Node"
    Private ReadOnly Property SelectedId As String
        Get
            Return If(m_SelectedTreeNode Is Nothing, "", m_SelectedTreeNode.Name)
        End Get
    End Property

    ''' <summary>
    ''' Shows the new child in the tree under the selected node (or as a root).
    ''' </summary>
    Private Sub AddToTree(ByVal strId As String)
        Dim strError As String = ""
        Dim r As clsTelsaFramWork.clsRow = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, strId, strError)
        Dim nodes As TreeNodeCollection = If(m_SelectedTreeNode Is Nothing, treeNodes.Nodes, m_SelectedTreeNode.Nodes)
        If m_SelectedTreeNode IsNot Nothing Then m_SelectedTreeNode.Expand()
        If nodes.Find(strId, False).Length = 0 Then nodes.Add(MakeTreeNode(strId, r.m_strData))
        Log("New " & strId)
    End Sub

    Private Sub NewNodeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewNodeToolStripMenuItem.Click, DetailToolStripMenuItem.Click
        Dim f As New frmNodeProperties(m_strConnection, c_strTableName, SelectedId, g_NorvivexFrameWork.GetNewChildOrder(c_strTableName, SelectedId))
        Dim strId As String = f.ShowForm()
        If f.m_bValid Then AddToTree(strId)
        f.Dispose()
    End Sub

    Private Sub btnAddNew_Child_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddNew_Child.Click
        Dim strError As String = ""
        Dim r As New clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), txtBoxNewNode.Text, SelectedId, "", "", g_NorvivexFrameWork.GetNewChildOrder(c_strTableName, SelectedId), False, True, Now.ToString)
        If g_DBMngNorvivexFrameWork.InsertIntoNorvivexFrameWork(c_strTableName, r, strError) Then AddToTree(r.m_strID) Else Log(strError)
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        If m_SelectedTreeNode Is Nothing Then Return
        Dim f As New frmNodeProperties(m_strConnection, c_strTableName, SelectedId)
        f.ShowForm()
        If f.m_bValid Then
            Dim strError As String = ""
            m_SelectedTreeNode.Text = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, SelectedId, strError).m_strData
            ShowSelectedNode(SelectedId)
        End If
        f.Dispose()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If m_SelectedTreeNode Is Nothing Then Return
        If MsgBox("Delete '" & m_SelectedTreeNode.Text & "' and all its details?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return
        Dim strError As String = ""
        If g_DBMngNorvivexFrameWork.DeleteFromTelsaFrameWork(c_strTableName, SelectedId, strError) Then m_SelectedTreeNode.Remove()
        Log(strError)
    End Sub

    Private Sub SetNoActive(ByVal bAll As Boolean, ByVal iMode As Integer)
        Dim strError As String = ""
        For Each n As TreeNode In If(bAll, m_listSelectedTreeNodes.ToArray, {m_SelectedTreeNode})
            If n Is Nothing Then Continue For
            Dim r As clsTelsaFramWork.clsRow = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, n.Name, strError)
            r.m_bNoActive = If(iMode = 2, Not r.m_bNoActive, iMode = 0)
            g_DBMngNorvivexFrameWork.UpdatenoActiveTelsaFrameWork(c_strTableName, r, strError)
            SetNodeColor(n)
        Next
        Log(strError)
    End Sub

    Private Sub NotActive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NotActiveToolStripMenuItem.Click, ActiveToolStripMenuItem.Click, ReverseToolStripMenuItem.Click, NotActiveToolStripMenuItem1.Click, ActiveToolStripMenuItem1.Click, ReverseToolStripMenuItem1.Click
        Dim items() As ToolStripItem = {NotActiveToolStripMenuItem, ActiveToolStripMenuItem, ReverseToolStripMenuItem, NotActiveToolStripMenuItem1, ActiveToolStripMenuItem1, ReverseToolStripMenuItem1}
        Dim i As Integer = Array.IndexOf(items, sender)
        SetNoActive(i >= 3, i Mod 3)
    End Sub

    Private Sub DeselectAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeselectAllToolStripMenuItem.Click
        For Each n As TreeNode In m_listSelectedTreeNodes
            n.BackColor = Color.Empty
        Next
        m_listSelectedTreeNodes.Clear()
    End Sub

    Private Sub CountOfAllChildrenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CountOfAllChildrenToolStripMenuItem.Click
        MsgBox(ChildRows(SelectedId).Rows.Count)
    End Sub

    Private Sub UsedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UsedToolStripMenuItem.Click
        m_Used.GetUsed(g_cElriRixDBId, g_cNorvivexFrameWorkTblId, TFUITools.clsUsed.m_cColumn_ElriRixTelsaFrameWorkId_Id, SelectedId)
    End Sub
#End Region

#Region "Cut Copy Paste"
    Private Sub Hold(ByVal eMode As enumPasteMode, ByVal dgv As DataGridView)
        m_listTmpTreeNode.Clear()
        m_listTmpTreeNode.AddRange(If(m_listSelectedTreeNodes.Count > 0, m_listSelectedTreeNodes, New List(Of TreeNode) From {m_SelectedTreeNode}))
        m_listTmpTreeNode.Remove(Nothing)
        m_PasteMode = eMode
        m_bActivePaste = m_listTmpTreeNode.Count > 0
        dgv.Rows.Clear()
        For Each n As TreeNode In m_listTmpTreeNode
            dgv.Rows.Add(True, n.Name, n.Text)
        Next
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CutToolStripMenuItem.Click
        Hold(enumPasteMode.eCut, dgvCutPasteNode)
    End Sub

    Private Sub CopyPropertyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyPropertyToolStripMenuItem.Click
        m_CopyMode = enumCopyMode.eProperty
        Hold(enumPasteMode.eCopy, dgvCopyPasteProperty)
    End Sub

    Private Sub CopyVirtualThisNodeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyVirtualThisNodeToolStripMenuItem.Click, CopyVirtualMainOfNodeToolStripMenuItem.Click
        m_CopyMode = If(sender Is CopyVirtualThisNodeToolStripMenuItem, enumCopyMode.eVirtualThisNode, enumCopyMode.eVirtualOriginOfNode)
        Hold(enumPasteMode.eCopy, dgvCopyPasteMain)
    End Sub

    ''' <summary>
    ''' Cut moves the held nodes under the selected node; a property copy adds a child that points
    ''' at each held node as its property, a virtual copy one that has it (or its origin) as main.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripMenuItem.Click
        If Not m_bActivePaste OrElse m_SelectedTreeNode Is Nothing Then Return
        Dim strError As String = ""
        Dim strTarget As String = SelectedId
        For Each n As TreeNode In m_listTmpTreeNode
            Dim r As clsTelsaFramWork.clsRow = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, n.Name, strError)
            If m_PasteMode = enumPasteMode.eCut Then
                If n Is m_SelectedTreeNode Then Continue For
                r.m_strMasterPointer = strTarget
                If g_DBMngNorvivexFrameWork.UpdateMasterPointerTelsaFrameWork(c_strTableName, r, strError) Then
                    n.Remove()
                    AddToTree(r.m_strID)
                End If
            Else
                Dim p As New clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), "", strTarget, "", "", g_NorvivexFrameWork.GetNewChildOrder(c_strTableName, strTarget), False, True, Now.ToString)
                If m_CopyMode = enumCopyMode.eProperty Then
                    p.m_strPropertyPointer = r.m_strID
                Else
                    p.m_strMainPointer = If(m_CopyMode = enumCopyMode.eVirtualThisNode, r.m_strID, g_NorvivexFrameWork.GetOrigin(c_strTableName, r.m_strID).m_strID)
                    p.m_strData = g_DBMngNorvivexFrameWork.GetRow(c_strTableName, p.m_strMainPointer, strError).m_strData
                End If
                If g_DBMngNorvivexFrameWork.InsertIntoNorvivexFrameWork(c_strTableName, p, strError) Then AddToTree(p.m_strID)
            End If
        Next
        If m_PasteMode = enumPasteMode.eCut Then m_bActivePaste = False : m_listTmpTreeNode.Clear()
        Log(strError)
    End Sub
#End Region

#Region "Tools"
    Private Sub ThisTableToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ThisTableToolStripMenuItem.Click, AllTablesToolStripMenuItem.Click
        If m_SelectedTreeNode Is Nothing Then Return
        Dim list As New List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        If sender Is ThisTableToolStripMenuItem Then
            list.Add(New clsSharedColumnTelsaFrameWork_CacheRow With {.m_strId = SelectedId, .m_strData = m_SelectedTreeNode.Text})
        Else
            For Each r As DataRow In ChildRows(SelectedId).Rows
                list.Add(New clsSharedColumnTelsaFrameWork_CacheRow With {.m_strId = r("TF_Id").ToString, .m_strData = r("Data").ToString})
            Next
        End If
        Dim f As New frmCountTableRows(m_strConnection, list)
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The selected node's sub-tree as XML: as framework data (TFData) or as the plain tree (RawData).
    ''' </summary>
    Private Sub ConvertDataToXml_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TFDataToolStripMenuItem.Click, RawDataToolStripMenuItem.Click
        If m_SelectedTreeNode Is Nothing OrElse SaveFileDialogCreateScriptTable.ShowDialog() <> DialogResult.OK Then Return
        Dim strLog As String = ""
        If sender Is TFDataToolStripMenuItem Then
            TFConvertDataToXml.clsMain.ConvertTFDataToXml(m_strConnection, SelectedId, SaveFileDialogCreateScriptTable.FileName, strLog)
        Else
            TFConvertDataToXml.clsMain.ConvertRawDataToXml(m_strConnection, SelectedId, SaveFileDialogCreateScriptTable.FileName, strLog)
        End If
        Log(strLog)
    End Sub

    ''' <summary>
    ''' The rows of the selected table node, as a CSV file named after it in the chosen folder.
    ''' </summary>
    Private Sub btnExportTable2Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExportTable2Excel.Click
        If m_SelectedTreeNode Is Nothing OrElse FolderBrowserDialogXmlDirectory.ShowDialog() <> DialogResult.OK Then Return
        Call New TFExcelTools.clsExport(True).ExportTFTable(m_strConnection, SelectedId, FolderBrowserDialogXmlDirectory.SelectedPath, m_SelectedTreeNode.Text)
    End Sub

    Private Sub ShowTableToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowTableToolStripMenuItem1.Click
        Call New TFUITable.frmShowTable(m_strConnection, New List(Of TFUITable.clsInput) From {New TFUITable.clsInput(SelectedId)}) With {.MdiParent = MdiParent}.Show()
    End Sub

    ''' <summary>
    ''' The script of the selected table node, made by TFDBScriptGenerator, opens in the script
    ''' editor, which runs it.
    ''' </summary>
    Private Sub CreateScript_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SchemaToolStripMenuItem.Click, DataToolStripMenuItem.Click, SchemaAndDataToolStripMenuItem.Click
        Dim strScript As String = ""
        Dim eType As TFDBScriptGenerator.clsMain.enumScriptType = If(sender Is SchemaToolStripMenuItem, TFDBScriptGenerator.clsMain.enumScriptType.Schema, If(sender Is DataToolStripMenuItem, TFDBScriptGenerator.clsMain.enumScriptType.Data, TFDBScriptGenerator.clsMain.enumScriptType.DropSchemaData))
        Dim g As New TFDBScriptGenerator.clsMain(m_strConnection, m_strConnection, False)
        g.GetTableScript(SelectedId, strScript, False, False, "", TFDBScriptGenerator.clsMain.enumTableCreateType.CreateWithAllColumn, eType)
        Dim f As New frmSqlScript(strScript, m_strConnection)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnDBGen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDBGen.Click
        Dim f As New frmSqlScript("", m_strConnection)
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Each "#define NAME VALUE" line is one detail of the selected node with data "NAME VALUE".
    ''' </summary>
    Private Sub CProgramDefine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CProgramDefineImportToolStripMenuItem.Click, CProgramDefineExportToolStripMenuItem.Click
        If m_SelectedTreeNode Is Nothing Then Return
        Dim list As New List(Of frmCProgramDefine.clsDefineStruct)
        Dim eMode As frmCProgramDefine.enumMode = If(sender Is CProgramDefineImportToolStripMenuItem, frmCProgramDefine.enumMode.eImport, frmCProgramDefine.enumMode.eExport)
        If eMode = frmCProgramDefine.enumMode.eExport Then
            For Each r As DataRow In ChildRows(SelectedId).Rows
                Dim s() As String = (r("Data").ToString & " ").Split(New Char() {" "c}, 2)
                list.Add(New frmCProgramDefine.clsDefineStruct(s(0), s(1).Trim))
            Next
        End If
        Dim f As New frmCProgramDefine(list, eMode)
        f.ShowDialog()
        f.Dispose()
        If eMode = frmCProgramDefine.enumMode.eImport Then
            Dim strError As String = ""
            For Each d As frmCProgramDefine.clsDefineStruct In list
                Dim r As New clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), d.m_strName & " " & d.m_strValue, SelectedId, "", "", g_NorvivexFrameWork.GetNewChildOrder(c_strTableName, SelectedId), False, True, Now.ToString)
                If g_DBMngNorvivexFrameWork.InsertIntoNorvivexFrameWork(c_strTableName, r, strError) Then AddToTree(r.m_strID)
            Next
        End If
    End Sub

    Private Sub Html_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, OpenWithToolStripMenuItem.Click, Import2TFToolStripMenuItem.Click, Export2HtmlToolStripMenuItem.Click, btnTF2Html.Click, btnUpdateHtml.Click
        Dim h As New clsHtml()
        If sender Is OpenToolStripMenuItem Then
            h.Open(SelectedId)
        ElseIf sender Is OpenWithToolStripMenuItem Then
            h.OpenWith(SelectedId)
        ElseIf sender Is Import2TFToolStripMenuItem Then
            h.Import2TF(SelectedId)
        ElseIf sender Is Export2HtmlToolStripMenuItem Then
            Log("Export2Html " & h.Export2Html(SelectedId))
        ElseIf sender Is btnTF2Html Then
            h.Export2Html()
        Else
            h.UpdateHtml(m_strConnection)
        End If
    End Sub

    Private Sub AddFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileToolStripMenuItem.Click, FolderContentToolStripMenuItem.Click, JustContentToolStripMenuItem.Click
        If m_SelectedTreeNode Is Nothing Then Return
        Dim strPath As String
        Dim c As clsReadFiles.eCommand
        If sender Is FileToolStripMenuItem Then
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return
            strPath = OpenFileDialog1.FileName
            c = clsReadFiles.eCommand.eFile
        Else
            If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Return
            strPath = FolderBrowserDialog1.SelectedPath
            c = If(sender Is FolderContentToolStripMenuItem, clsReadFiles.eCommand.eFolderContent, clsReadFiles.eCommand.eJustContent)
        End If
        Call New clsReadFiles().Main(c, m_strConnection, strPath, SelectedId, m_SelectedTreeNode.Text, g_NorvivexFrameWork.GetNewChildOrder(c_strTableName, SelectedId))
        LoadChildren(m_SelectedTreeNode.Nodes, SelectedId)
    End Sub

    Private Sub btnReadExistedDB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReadExistedDB.Click
        Try
            Call New Telsa3ReadExistedDB.MainClass().MainFunc(m_strConnection, m_iUserId, m_strPassword)
            RefreshTree()
        Catch ex As Exception
            MsgBox("ex in ReadExistedDB : " & ex.Message)
        End Try
    End Sub
#End Region

End Class
