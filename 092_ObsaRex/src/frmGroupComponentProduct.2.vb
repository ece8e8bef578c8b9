' Shows a hierarchy of records in a tree view, with keyboard shortcuts for its buttons and a
' search over the tree. On load the form adds a version string to its caption, switches the
' keyboard layout, fills the tree and group list, and works out the image folder. The two Add_Node
' overloads build the tree recursively from data-layer strings: records are separated by "~",
' fields by "|", and field 3 sets each node's colour and icon. SearchTreeNode walks the finished
' tree by upper-cased text or by tag. The shared fields sResult and sPath carry the last
' data-layer reply and the path of the found node between these methods.
Option Explicit On
Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form


    Private Sub frmGroupComponentProduct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        a.Check_Text(e)
    End Sub
    ''' <summary>
    ''' Returns the ProductCode column of every tblIMS_ProductCode row for the given pointer. The
    ''' integer is joined straight into the SQL text. If the query fails, the error text filled into
    ''' sTmp is shown and an empty list is returned.
    ''' </summary>
    Private Function GetProductCodeList(ByVal iProductPointer As Integer) As List(Of String)
        Dim lStr As New List(Of String)
        Dim sqltmp As String
        Dim dtTmp As New DataTable

        sqltmp = "select * from tblIMS_ProductCode Where ProductPointer=" & iProductPointer.ToString

        Dim sTmp As String = ""

        If BRADATEC.clsGeneralTools.FillDataTable(sConnect, sqltmp, dtTmp, sTmp, "") Then
            For i As Integer = 0 To dtTmp.Rows.Count - 1

                lStr.Add(dtTmp.Rows(i).Item("ProductCode").ToString)

            Next
        Else
            MsgBox(sTmp)
        End If
        Return lStr
    End Function
    Private Sub frmComponent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim v As New NorvivexShowVerion.Version

        ' The version caption is added to the title that the designer already set.
        Me.Text = Me.Text & " نسخه :" & v.VersionCaption("ObsaRex")
        Const KEYBOARD_FA = "00000429"
        LoadKeyboardLayout(KEYBOARD_FA, 1)

        Fill_tv1()
        Fill_Group()

        Dim clsGeneral As DalteZa.clsGenaral
        clsGeneral = New DalteZa.clsGenaral
        ' Reads chFilePath from the tblIMS_Version row with the largest iId. "Product\" is then
        ' added directly to it, so the stored path must already end with a separator.
        sImagePath = clsGeneral.GeneralQuery_asM(iUserId, sConnect, "SELECT chFilePath as M FROM tblIMS_Version WHERE iId = (SELECT MAX(iId) FROM tblIMS_Version)")
        sImagePath = sImagePath & "Product\"
    End Sub
    ''' <summary>
    ''' Puts the form back into a no-selection state: clears the tree selection, disables the delete
    ''' and update buttons that need a selected node, resets the group combo and its Tag to 0,
    ''' clears the path label and returns focus to the name box.
    ''' </summary>
    Private Sub Root()
        Try

            tv1.SelectedNode = Nothing

            btnDelete.Enabled = False
            btnUpdate.Enabled = False
            cmbGroupCd.SelectedItem = 0
            cmbGroupCd.Tag = 0
            lblPath.Text = ""
            txtName.Focus()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "Root", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
#Region "tv1"
    ''' <summary>
    ''' Adds the records returned for iId as root nodes and then fills each root's subtree through
    ''' the TreeNode overload. Both overloads always return Nothing, so callers use them only for
    ''' their effect on the tree.
    ''' </summary>
    Public Function Add_Node(ByVal tv As TreeView, ByVal iId As Integer, ByVal iType As Integer) As TreeView
        Try

            Dim sLabel As String = ""

            Dim i, j As Integer
            Dim sRecords(), sFields() As String

            Dim clsGroupComponentProduct As New DalteZa.clsGroupComponentProduct

            sResult = clsGroupComponentProduct.Load(iUserId, sConnect, iId)
            Select Case sResult
                ' "Z1" adds no roots but does not return, so any root nodes already in the tree
                ' are still walked below.
                Case "Z1"
                Case "Error"
                    Return Nothing
                Case Else
                    sRecords = Split(sResult, "~")
                    ' Each reply ends with a "~", so the final empty element is skipped. For
                    ' example, "5|Parts|x|1|~" splits into two elements, UBound is 1, and only
                    ' record 0 is read.
                    For i = 0 To UBound(sRecords) - 1

                        sFields = Split(sRecords(i), "|")
                        tv.Nodes.Add(sFields(1))
                        j = tv.Nodes.Count - 1
                        ' Tag holds the id as a string. A search by tag therefore has to pass a
                        ' string, because Object.Equals does not match the Integer 5 with the
                        ' String "5".
                        tv.Nodes(j).Tag = sFields(0)
                        Select Case sFields(3)
                            Case 0
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Black
                                tv.Nodes(j).ImageIndex = 0
                            Case 1
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Blue
                                tv.Nodes(j).ImageIndex = 1
                            Case 2
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Green
                                tv.Nodes(j).ImageIndex = 2
                            Case 3
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Red
                                tv.Nodes(j).ImageIndex = 3
                        End Select
                    Next
            End Select

            Dim iType1 As Integer
            ' The node type is not stored on the node, so it is read back from the colour set
            ' above. This makes the colour-to-type mapping part of the data model.
            For Each tn As TreeNode In tv.Nodes

                Select Case tn.ForeColor
                    Case System.Drawing.Color.Black
                        iType1 = 0
                    Case System.Drawing.Color.Blue
                        iType1 = 1
                    Case System.Drawing.Color.Green
                        iType1 = 2
                    Case System.Drawing.Color.Red
                        iType1 = 3
                End Select

                ' The string Tag is converted implicitly to the Integer id parameter.
                Add_Node(tn, tn.Tag, iType1)
            Next
            Return Nothing
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "Add_Node", "TreeNode:" & tv.Name & " iId:" & iId & " iType:" & iType, "", 7, 0, "", True, 0)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the children of one node and recurses into each child. The recursion ends only when
    ''' the data layer replies "Z1" or "Error". Types 0 to 2 are loaded through Load and types 3 to
    ''' 5 through Product_Load.
    ''' </summary>
    Public Function Add_Node(ByVal tv As TreeNode, ByVal iId As Integer, ByVal iType As Integer) As TreeView
        Try
            Dim sLabel As String = ""

            Dim i, j As Integer
            Dim sRecords(), sFields() As String

            Dim clsGroupComponentProduct As New DalteZa.clsGroupComponentProduct

            Select Case iType
                Case 0, 1, 2
                    sResult = clsGroupComponentProduct.Load(iUserId, sConnect, iId)
                Case 3, 4, 5
                    sResult = clsGroupComponentProduct.Product_Load(iUserId, sConnect, iId)
            End Select

            Select Case sResult
                Case "Z1", "Error"
                    Return Nothing
                Case Else
                    sRecords = Split(sResult, "~")
                    For i = 0 To UBound(sRecords) - 1

                        sFields = Split(sRecords(i), "|")
                        If iType > 2 Then
                            ' Product rows are renumbered into the tree's own types: a field value
                            ' of 1 becomes 4 and any other value becomes 5. For example, with
                            ' iType 3, the record "12|Bolt|x|1|P-7|" becomes a gray node
                            ' "Bolt*P-7" with icon 1, and recursion continues with (12, 4).
                            sFields(3) = IIf(sFields(3) = 1, 4, 5)
                            ' The text of a product node includes "*" and field 4. A whole-word
                            ' search for the bare name therefore never matches these nodes.
                            tv.Nodes.Add(sFields(1) & "*" & sFields(4))
                        Else
                            tv.Nodes.Add(sFields(1))
                        End If
                        j = tv.Nodes.Count - 1
                        ' Field 4 is read for every record, including group records, so each
                        ' record must have at least five fields.
                        tv.Nodes(j).Name = sFields(4)
                        tv.Nodes(j).Tag = sFields(0)
                        Select Case sFields(3)
                            Case 0
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Black
                                tv.Nodes(j).ImageIndex = 0
                            Case 1
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Blue
                                tv.Nodes(j).ImageIndex = 1
                            Case 2
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Green
                                tv.Nodes(j).ImageIndex = 2
                            Case 3
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Red
                                tv.Nodes(j).ImageIndex = 3
                            Case 4
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Gray
                                tv.Nodes(j).ImageIndex = 1
                            Case 5
                                tv.Nodes(j).ForeColor = System.Drawing.Color.Orange
                                tv.Nodes(j).ImageIndex = 3
                        End Select
                        Dim tr As TreeNode = tv.Nodes(j)
                        ' Types 4 and 5 are also above 2, so recursion from a product node goes
                        ' through Product_Load again.
                        Add_Node(tr, Val(sFields(0)), sFields(3))

                    Next
            End Select

            Return Nothing
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "Add_Node", "TreeNode:" & tv.Text & " iId:" & iId, "", 7, 1, "", True, 0)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Chooses which node to select relative to the found one, based on the option chosen in
    ''' myComboBox. PrevNode, NextNode, FirstNode or LastNode can be Nothing, and assigning that
    ''' clears the selection. Any other text selects the node itself.
    ''' </summary>
    Private Sub SelectNode(ByVal node As TreeNode)
        Select Case myComboBox.Text
            Case "نود قبلي"
                node.TreeView.SelectedNode = node.PrevNode
            Case "نود بعدي"
                node.TreeView.SelectedNode = node.NextNode
            Case "نود اول"
                node.TreeView.SelectedNode = node.FirstNode
            Case "نود آخر"
                node.TreeView.SelectedNode = node.LastNode
            Case Else
                node.TreeView.SelectedNode = node
        End Select
        node.TreeView.Focus()
    End Sub

    ''' <summary>
    ''' Searches by text, not by tag. SearchTreeNode upper-cases only the node text, so sName must
    ''' already be upper-case to match.
    ''' </summary>
    Private Sub Search_MatchWholeWord(ByVal sName)
        'sName:  متن جستجو
        Dim Res As TreeNode = SearchTreeNode(tv1, sName, False)

        If Not Res Is Nothing Then
            SelectNode(Res)
        Else
            msg.ShowMessage(0, ". موضوع مورد نظر يافت نشد", "جستجو", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
        End If
    End Sub

    Private Sub Search_NotMatchWholeWord(ByVal sName As String)
        Try
            Dim clsGroupComponentProduct As New DalteZa.clsGroupComponentProduct

            ' Calls a partial-match search in the data layer and uses the same "~"/"|" reply
            ' format as the tree loaders.
            sResult = clsGroupComponentProduct.HalfSearch(iUserId, sConnect, sName)
            Select Case sResult
                Case "Z1"
                    msg.ShowMessage(0, ". موضوع مورد نظر يافت نشد", "جستجو", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    txtName.Focus()
                Case "Error"
                    Exit Sub
                ' An empty reply matches none of the cases and does nothing.
                Case Is <> ""

                    Dim sRecords(), sFields() As String
                    Dim i As Integer

                    sRecords = Split(sResult, "~")
                    ' A UBound of 1 means exactly one record plus the trailing empty element. The
                    ' name is then copied into the text box and the tree search is run with it
                    ' upper-cased. Here i is still 0, so record 0 is the one read.
                    If UBound(sRecords) = 1 Then
                        sFields = Split(sRecords(i), "|")
                        txtName.Text = sFields(1)
                        Search_MatchWholeWord(UCase(sFields(1)))
                    Else
                        ' For any other count, the product and button groups are swapped for the
                        ' result list. A reply without a "~" reaches this branch too, and its loop
                        ' runs zero times, so an empty list is shown.
                        lvReport.Items.Clear()

                        grpSearchHalf.Visible = True
                        grpProduct.Visible = False
                        grpButton.Visible = False
                        For i = 0 To UBound(sRecords) - 1
                            sFields = Split(sRecords(i), "|")

                            ' The first column is left blank. Field 0 onward fill the sub-items,
                            ' and field 3 also sets the icon and colour, using the same mapping as
                            ' the tree.
                            Dim lvt = New ListViewItem("", 0)
                            lvt.SubItems.Add(sFields(0))
                            lvt.SubItems.Add(sFields(1))
                            lvt.SubItems.Add(sFields(2))
                            lvt.SubItems.Add(sFields(3))
                            lvReport.Items.Add(lvt)
                            Select Case sFields(3)
                                Case 0
                                    lvReport.Items(i).ImageIndex = 0
                                    lvReport.Items(i).ForeColor = System.Drawing.Color.Black
                                Case 1
                                    lvReport.Items(i).ImageIndex = 1
                                    lvReport.Items(i).ForeColor = System.Drawing.Color.Blue
                                Case 2
                                    lvReport.Items(i).ImageIndex = 2
                                    lvReport.Items(i).ForeColor = System.Drawing.Color.Green
                                Case 3
                                    lvReport.Items(i).ImageIndex = 3
                                    lvReport.Items(i).ForeColor = System.Drawing.Color.Red
                            End Select

                        Next
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "Search_NotMatchWholeWord", " sName:" & sName, "", 7, 1, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search over the root nodes, in tree order. It returns the first match or
    ''' Nothing.
    ''' </summary>
    Public Function SearchTreeNode(ByVal tv As TreeView, ByVal search As Object, ByVal searchByTag As Boolean) As TreeNode
        'search:    Text یا Tag مورد جستجو
        'searchByTag: اگر جستجو بر اساس  Tag باشد true   وگرنه False  است.
        Try
            Dim tvn As TreeNode
            For Each tvn In tv.Nodes
                Dim result As TreeNode = SearchTreeNode(tvn, search, searchByTag)
                If Not result Is Nothing Then Return result
            Next
            Return Nothing
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "SearchTreeNode", " TreeView:" & tv.ToString & " search:" & search, "", 7, 0, "", True, 0)
            Return Nothing
        End Try
    End Function

    Public Function SearchTreeNode(ByVal tvn As TreeNode, ByVal search As Object, ByVal searchByTag As Boolean) As TreeNode
        'search:    Text یا Tag مورد جستجو
        'searchByTag: اگر جستجو بر اساس  Tag باشد true   وگرنه False  است.
        Try
            ' In text mode only the node text is upper-cased, and search is compared as given. In
            ' tag mode the values must be equal objects of the same type.
            If (searchByTag AndAlso Object.Equals(tvn.Tag, search)) OrElse (Not searchByTag AndAlso UCase(tvn.Text) = search.ToString) Then
                ' برگشت گره در صورت مساوی بودن متغیر جستجو با  Tag یا Text گره
                Return tvn
            Else
                ' ادرس در گره پیدا شده باشد بازمی گرداند Path در صورتی که گره یافت شده باشد
                tvn.Expand()
                Dim childTvn As TreeNode
                For Each childTvn In tvn.Nodes
                    Dim result As TreeNode = SearchTreeNode(childTvn, search, searchByTag)
                    If Not result Is Nothing Then
                        result.TreeView.SelectedNode = result
                        ' sPath is assigned at every level on the way back up, and each time it
                        ' gets the match's own FullPath. When a root node itself matches, no level
                        ' assigns it, so sPath keeps its earlier value.
                        sPath = result.FullPath
                        Return result
                    End If
                Next
                tvn.Collapse()
                Return Nothing
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "SearchTreeNode", " TreeView:" & tvn.ToString & " search:" & search, "", 7, 0, "", True, 0)
            Return Nothing
        End Try
    End Function
#End Region
    Private Sub frmComponent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Each shortcut calls the matching button handler directly. Where two buttons share a key, the
    ''' visible button of the first pair wins over the enabled button of the second pair. Delete,
    ''' F7, F9 and F10 are caught but do nothing.
    ''' </summary>
    Private Sub frmComponent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Delete
            Case Keys.Enter
                If btnPAdd.Visible Then
                    btnPAdd_Click(sender, e)
                ElseIf btnAdd.Enabled Then
                    btnAdd_Click(sender, e)
                End If
            Case Keys.F3
                If btnPUpdate.Visible Then
                    btnPUpdate_Click(sender, e)
                ElseIf btnUpdate.Enabled Then
                    btnUpdate_Click(sender, e)
                End If

            Case Keys.F5
                btnNew_Click(sender, e)
            Case Keys.F6
                btnSearch_Click(sender, e)
            Case Keys.F8
                If btnPDelete.Visible Then
                    btnPDelete_Click(sender, e)
                ElseIf btnDelete.Enabled Then
                    btnDelete_Click(sender, e)
                End If
            Case Keys.F11
                btnClose_Click(sender, e)
            Case Keys.F12
                btnExpand_Click(sender, e)
            Case Keys.F4
                btnRefresh_Click(sender, e)
            Case Keys.F7

            Case Keys.F9


            Case Keys.F10

        End Select

    End Sub
End Class
