' Maintains a coded description tree in tv1 and handles the personnel report grid and the per-user
' access checklist. Adds and edits pass through btnAdd_Click and btnUpdate_Click, which build a
' label, persist it through clsTree, and change the tree only when the store returns "Z". Each
' node's Tag carries a positional code: three digits for a root, and ",NN" appended for each level
' below. Helper buttons clear the selection through btnRoot_Click, then reuse the add handler.
' Edits to personnel fields only raise bChangePersonnel, and SearchTreeNode locates nodes
' depth-first by text or tag.
Imports System.Data.SqlClient
Imports DalteZa

Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tries each root in order and returns the first hit from the depth-first search below it, or
    ''' Nothing when no root or descendant matches.
    ''' </summary>
    Public Function SearchTreeNode(ByVal tv As TreeView, _
                 ByVal search As Object, _
                 Optional ByVal searchByTag As Boolean = False _
                ) As TreeNode
        ' Each root's search expands and collapses nodes along the way, so a miss leaves the
        ' searched branches collapsed.
        For Each objTreeNode As TreeNode In tv.Nodes
            'First use recursion to search the child nodes
            Dim tvnFound As TreeNode = SearchTreeNode(objTreeNode, search, searchByTag)

            'Then if a node was found return it
            If tvnFound IsNot Nothing Then
                Return tvnFound
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' With searchByTag, matches when Object.Equals(Tag, search) is true; otherwise matches when
    ''' Text equals search.ToString(). The node itself is tested before its children, so an ancestor
    ''' with matching text wins over a deeper node. Selection and sPath are set only in a frame
    ''' whose child returned a hit, so a match on the node passed in by the outer caller is returned
    ''' without them.
    ''' </summary>
    Public Function SearchTreeNode(ByVal tvn As TreeNode, _
                 ByVal search As Object, _
                 Optional ByVal searchByTag As Boolean = False _
                ) As TreeNode
        If (searchByTag AndAlso Object.Equals(tvn.Tag, search)) OrElse (Not searchByTag AndAlso tvn.Text = search.ToString()) Then
            'A TreeNode has been found
            Return tvn
        End If
        'Ok now there is only two ways out of this method
        '1)Count to the end of the method and return Nothing
        '2)Find a child node as lowest the method will find
        '  and the first call back to the original call will return it
        'Either way we can expand this node as the child node has to be under
        'This node all the way to the original call backs'
        'you can leave this out if you wish
        tvn.Expand()
        ' Children are searched in collection order, and the first child subtree that yields a hit
        ' ends the loop.
        For Each TreeNode As TreeNode In tvn.Nodes
            'Recusion call here to check if node has been found
            Dim tvnFound As TreeNode = SearchTreeNode(TreeNode, search, searchByTag)
            ' Every ancestor frame on the way back repeats these two assignments with the same
            ' node, so the final values are those of the found node.
            If tvnFound IsNot Nothing Then
                'a node was found so second call back returns first call back
                tvnFound.TreeView.SelectedNode = tvnFound
                sPath = tvnFound.FullPath
                Return tvnFound
            End If
        Next
        'Ok so no node was found collapse this node
        'leave this out if you wish
        tvn.Collapse()
        'No node so return nothing
        'We know this method is a function and we need to return something
        Return Nothing
    End Function
    ''' <summary>
    ''' Clearing the selection first means a later add creates a root rather than a child of
    ''' whatever node was selected.
    ''' </summary>
    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpand.Click
        btnRoot_Click(sender, e)
        tv1.ExpandAll()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        btnRoot_Click(sender, e)
        tv1.CollapseAll()
    End Sub

    ''' <summary>
    ''' Validates, computes the next positional code for the new node, builds the display label and
    ''' saves through clsTree. The node is added to tv1 only on a "Z" result. With a node selected,
    ''' a child is added under it; with no selection, a root is added.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim ict As Integer
            Dim sValue As String
            Dim sDes As String
            ' A personnel entry in lvP must be selected even though the code below never reads it.
            If lvP.SelectedItems.Count = 0 Then
                msg.ShowMessage(0, ".لطفاً پرسنل را مشخص نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Return
            End If
            If Trim(txtManagerDes.Text) = "" Then
                msg.ShowMessage(0, ". لطفا شرح را وارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtManagerDes.Focus()
                Return
            End If
            'checking if any child nodes exist
            'checking if child nodes has same value with txtManagerDes
            If Not tv1.SelectedNode Is Nothing Then
                'checking tag length of selected node , it was designed 11 level inserting for each node
                If tv1.SelectedNode.Nodes.Count <> 0 Then
                    ' Only direct children are compared, and the comparison is trimmed and
                    ' case-sensitive, so "Item" and "item" can coexist under one parent.
                    For ict = 0 To tv1.SelectedNode.Nodes.Count - 1
                        If Trim(txtManagerDes.Text) = Trim(tv1.SelectedNode.Nodes(ict).Text) Then
                            msg.ShowMessage(0, " . اين شرح قبلا به اين شاخه اضافه شده است , لطفا آنرا تغيير دهيد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            txtManagerDes.Focus()
                            Return
                        End If
                    Next
                End If
                ' A root tag has 3 characters and each level adds 3 (",NN"), so a length of 33
                ' means the node is already at level 11 (3 + 10×3). It is refused a child.
                If Len(tv1.SelectedNode.Tag) >= 33 Then
                    msg.ShowMessage(0, " . شما نمي توانيد بيشتر از 11 ستون اطلاعات وارد نماييد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    txtManagerDes.Focus()
                    Return
                End If
                'calculating new value for selected child node 
                If tv1.SelectedNode.Nodes.Count = 0 Then
                    ' The first child of a parent always gets "00", for example parent "004" gives
                    ' "004,00".
                    sValue = tv1.SelectedNode.Tag & ",00"
                Else
                    ' The next number comes from the last child's code, not the largest. If the
                    ' last child is "004,07", the next child is "004,08".
                    sValue = Microsoft.VisualBasic.Right(CType(tv1.SelectedNode.LastNode.Tag, String), 2)
                    If (Val(sValue) < 9) Then
                        ' Below 9 the result is zero-padded by hand, so 8 becomes ",09"; from 9
                        ' up, ",10" through ",99" need no padding.
                        sValue = tv1.SelectedNode.Tag & ",0" & (Val(sValue) + 1)
                    ElseIf Val(sValue) < 99 Then
                        sValue = tv1.SelectedNode.Tag & "," & (Val(sValue) + 1)
                    Else
                        ' A last child ending in 99 blocks further children, even if lower numbers
                        ' were freed by deletes.
                        msg.ShowMessage(0, " . شما نمي توانيد بيشتر از 99 شرح را به شاخه اضافه نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Return
                    End If
                End If
            Else
                ' Root labels must be unique among roots only, and the trimmed comparison matches
                ' the child check above.
                If tv1.Nodes.Count <> 0 Then
                    For ict = 0 To tv1.Nodes.Count - 1
                        If Trim(txtManagerDes.Text) = Trim(tv1.Nodes(ict).Text) Then
                            msg.ShowMessage(0, " . اين شرح قبلا اضافه شده است , لطفا آنرا تغيير دهيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            txtManagerDes.Focus()
                            Return
                        End If
                    Next
                End If
                If tv1.Nodes.Count = 0 Then
                    ' The very first root gets "000", and later roots count up from the last
                    ' root's tag.
                    sValue = "000"
                Else
                    ' Val reads the last root's three-digit tag as a number. For example, "041"
                    ' becomes 41, so the next root is "042".
                    sValue = tv1.Nodes(tv1.Nodes.Count - 1).Tag
                    If (Val(sValue) < 9) Then
                        sValue = "00" & (Val(sValue) + 1)
                    ElseIf Val(sValue) < 99 Then
                        sValue = "0" & (Val(sValue) + 1)
                    ElseIf Val(sValue) < 999 Then
                        ' Assigning the sum to a String gives plain digits, so 99 + 1 yields "100"
                        ' and the code stays three characters long.
                        sValue = (Val(sValue) + 1)
                    Else
                        msg.ShowMessage(0, " . شما نمي توانيد بيشتر از 999 شرح در ستون اول وارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Return
                    End If
                End If
            End If
            ' The label prefix is built from the checkboxes in a fixed order: day name, then the
            ' formatted date, then the time. An eight-digit iFarsiDate is shown with slashes after
            ' its fourth and sixth digits.
            sDes = ""
            If chkDay.Checked = True Then sDes = chDay & " "
            If chkDate.Checked = True Then sDes = sDes & iFarsiDate.ToString("####/##/##") & " "
            If chkMin.Checked = True Then
                ' Hour and minute are not zero-padded, so 9:05 appears as "9:5". chkMin checking
                ' chkHour makes the minute form take precedence.
                sDes = sDes & Now.Hour & ":" & Now.Minute
            ElseIf chkHour.Checked = True Then
                sDes = sDes & Now.Hour
            End If
            ' The prefix and the typed text are joined with " - " only when some prefix exists;
            ' otherwise the label is just the trimmed text.
            If sDes <> "" Then
                sDes = sDes & " - " & Trim(txtManagerDes.Text)
            Else
                sDes = Trim(txtManagerDes.Text)
            End If
            Dim Tree As New clsTree
            ' Only "Error" and "Z" are handled, so any other result leaves the tree and the
            ' textbox unchanged.
            sResult = Tree.Save(tv1.Tag, sConnect, iFarsiDate, tblName, sDes, sValue)
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z"
                    If Not tv1.SelectedNode Is Nothing Then
                        tv1.SelectedNode.Nodes.Add(sDes)
                        ' The new node is the last one in its collection, so it is found by index
                        ' to attach its code.
                        tv1.SelectedNode.Nodes(tv1.SelectedNode.Nodes.Count - 1).Tag = sValue
                        tv1.SelectedNode.Expand()
                        ' The parent node's image index is switched to 1 after it receives a
                        ' child.
                        tv1.SelectedNode.ImageIndex = 1
                    Else
                        tv1.Nodes.Add(New TreeNode(sDes))
                        tv1.Nodes(tv1.Nodes.Count - 1).Tag = sValue
                    End If
                    txtManagerDes.Text = ""
            End Select
        Catch ex As Exception
            ' Any exception is logged through bug.Save under the table name and handler name; no
            ' message is shown to the user.
            bug.Save(iUserId, sConnect, My.User.Name, tblName + "\btnAdd_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' This handler assumes a selected node: btnRoot_Click disables the button and AfterSelect
    ''' enables it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' GetNodeCount(True) counts all descendants, so any subtree gets the prompt that warns
        ' about removing every sub-branch.
        If tv1.SelectedNode.GetNodeCount(True) <> 0 Then
            ' A Yes result from either prompt leaves the handler without deleting; any other
            ' result goes on to clsTree.Delete.
            If msg.ShowMessage(0, "آيا براي حذف شاخه   ' " & tv1.SelectedNode.Text & " '  و تمام زير شاخه هاي آن اطمينان داريد ؟  ", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        Else
            If msg.ShowMessage(0, "آيا براي حذف    ' " & tv1.SelectedNode.Text & " '  اطمينان داريد ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        Dim Tree As New clsTree
        ' The store is called with the selected node's code, and the node leaves the tree only
        ' after a "Z" result.
        sResult = Tree.Delete(tv1.Tag, sConnect, tblName, tv1.SelectedNode.Tag)
        Select Case sResult
            Case "Error"
                msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Case "Z"
                tv1.SelectedNode.Remove()
                txtManagerDes.Text = ""
                txtManagerDes.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Selects the whole text on focus, so typing replaces the current description.
    ''' </summary>
    Private Sub txtManagerDes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManagerDes.GotFocus
        txtManagerDes.SelectionStart = 0
        txtManagerDes.SelectionLength = txtManagerDes.TextLength
    End Sub

    ''' <summary>
    ''' The inline edit is always cancelled, and the new text is routed through btnUpdate_Click. The
    ''' node text therefore changes only after the store accepts it, and the label gets the same
    ''' prefix rules.
    ''' </summary>
    Private Sub tv1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tv1.AfterLabelEdit
        ' Label is Nothing when the user ends the edit without changing anything, so there is
        ' nothing to save.
        If e.Label Is Nothing Then Return
        If e.Label <> tv1.SelectedNode.Text Then
            e.CancelEdit = True
            txtManagerDes.Text = e.Label
            btnUpdate_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected node into the path label and the textbox, and enables delete and update,
    ''' which need a selected node.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv1.AfterSelect
        lblPath.Text = tv1.SelectedNode.FullPath
        txtManagerDes.Text = tv1.SelectedNode.Text
        btnDelete.Enabled = True
        btnUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' Setting SelectedNode to Nothing is what makes btnAdd_Click take its root branch.
    ''' </summary>
    Private Sub btnRoot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRoot.Click
        tv1.SelectedNode = Nothing
        btnDelete.Enabled = False
        btnUpdate.Enabled = False
        lblPath.Text = ""
        txtManagerDes.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the label with the same prefix rules as btnAdd_Click and sends it with the selected
    ''' node's code to clsTree.Update. The tree text is replaced on "Z", and "Z1" reports that the
    ''' description was not found.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            Dim sValue As String
            Dim ict As Integer

            If tv1.SelectedNode Is Nothing Then Return
            'checking txt Manager and repeting in level
            If Trim(txtManagerDes.Text) = "" Then
                msg.ShowMessage(0, ".لطفا شرح را وارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtManagerDes.Focus()
                Return
            End If
            'first level has no changes
            If tv1.SelectedNode.Level > 0 Then
                If tv1.SelectedNode.Parent.Nodes.Count <> 0 Then
                    For ict = 0 To tv1.SelectedNode.Parent.Nodes.Count - 1
                        ' Siblings are compared by text, but the node being edited is skipped by
                        ' comparing tags, so keeping the same text is allowed.
                        If Trim(txtManagerDes.Text) = Trim(tv1.SelectedNode.Parent.Nodes(ict).Text) And tv1.SelectedNode.Tag <> tv1.SelectedNode.Parent.Nodes(ict).Tag Then
                            msg.ShowMessage(0, ".  این شرح قبلا به اين شاخه اضافه شده است , لطفا آنرا تغيير دهيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            txtManagerDes.Focus()
                            Return
                        End If
                    Next
                End If
            End If
            sValue = ""
            If chkDay.Checked = True Then sValue = chDay & " "
            If chkDate.Checked = True Then sValue = sValue & iFarsiDate.ToString("####/##/##") & " "
            If chkMin.Checked = True Then
                sValue = sValue & Now.Hour & ":" & Now.Minute
            ElseIf chkHour.Checked = True Then
                sValue = sValue & Now.Hour
            End If
            If sValue <> "" Then
                sValue = sValue & " - " & Trim(txtManagerDes.Text)
            Else
                sValue = Trim(txtManagerDes.Text)
            End If
            Dim Tree As New clsTree
            sResult = Tree.Update(tv1.Tag, sConnect, iFarsiDate, tblName, sValue, tv1.SelectedNode.Tag)
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Return
                Case "Z"
                    ' The node shows the full prefixed label, not just the typed text.
                    tv1.SelectedNode.Text = sValue
                    lblPath.Text = tv1.SelectedNode.FullPath
                    txtManagerDes.Text = ""
                Case "Z1"
                    msg.ShowMessage(0, ".شرح مورد نظر یافت نشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End Select
            txtManagerDes.Focus()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, tblName + "\btnUpdate_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the selection and then fills a default name from the current root count. For example,
    ''' with 3 roots the text "Root3" goes through the normal add path.
    ''' </summary>
    Private Sub btnAddRoot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRoot.Click
        btnRoot_Click(sender, e)
        txtManagerDes.Text = "Root" & tv1.Nodes.Count
        btnAdd_Click(sender, e)
    End Sub

    Private Sub btnAddChild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddChild.Click
        If tv1.SelectedNode Is Nothing Then
            msg.ShowMessage(0, "Please first select a node to add child", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
        Else
            ' Uses the selected node's child count for the default name, so a node with 2 children
            ' proposes "Child2".
            txtManagerDes.Text = "Child" & tv1.SelectedNode.Nodes.Count
            btnAdd_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Checking minutes also checks hours; unchecking minutes leaves hours as they are.
    ''' </summary>
    Private Sub chkMin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMin.CheckedChanged
        If chkMin.Checked Then
            chkHour.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' These change handlers only raise bChangePersonnel, which marks the personnel data as edited.
    ''' </summary>
    Private Sub txtBime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBime.TextChanged
        bChangePersonnel = True
    End Sub

    Private Sub mshBimeDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskBimeDate.TextChanged
        bChangePersonnel = True
    End Sub

    Private Sub cmbEmploy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmploy.SelectedIndexChanged
        bChangePersonnel = True
    End Sub

    Private Sub chkFullAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFullAccess.CheckedChanged
        bChangePersonnel = True
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        grpRep.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the report panel over the whole form and builds the WHERE clause in two steps. The
    ''' first Select picks the iEmploy filter or a mode in x, and the second wraps it with the
    ''' end-date and active conditions.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            Dim x As Integer
            Dim sSql As String
            Dim sWhere As String

            grpRep.Visible = True
            grpRep.Width = Me.Width
            grpRep.Height = Me.Height

            ' x = 4 is the default mode, which keeps only people whose iEndWDate is 0, plus any
            ' iEmploy filter.
            x = 4
            sWhere = ""
            ' An index not listed here gets only the iEndWDate=0 filter.
            Select Case cmbP.SelectedIndex
                Case 0
                    sWhere = " and P.iEmploy=0"
                Case 1
                    sWhere = " and P.iEmploy=1"
                Case 2
                    sWhere = " and P.iEmploy=2"
                Case 3
                    sWhere = " and P.iEmploy=3"
                Case 4
                    x = 2
                    sWhere = ""
                Case 5
                    x = 3
                    sWhere = ""
                Case 6
                    x = 1
                    sWhere = ""
                Case 7
                    x = 0
                    sWhere = ""
                Case 8
                    sWhere = "  and P.iEmploy=4"
            End Select
            Select Case x
                Case 0, 1
                    ' Modes 0 and 1 put x straight into the bActive test. For example, index 6
                    ' gives " where P.iEndWDate=0 and  P.bActive=1".
                    sWhere = " where P.iEndWDate=0 and  P.bActive=" & x & sWhere
                Case 2
                    sWhere = " where P.iEndWDate<>0 " & sWhere
                Case 3
                    ' Mode 3 always has an empty filter, so index 5 runs the query with no WHERE
                    ' clause and lists everyone.
                    If sWhere <> "" Then
                        sWhere = " where " & sWhere
                    End If
                Case 4
                    sWhere = " where P.iEndWDate=0 " & sWhere
            End Select

            sSql = "SELECT C.iId 'کد',C.chName 'نام خانوادگی', C.chPFName 'نام', J.chDes 'شغل', C.chFax 'فکس', City.chDes 'شرح', C.chE_Mail EMaile, C.chWeb_Page Web,  C.chPostalCode 'کدپستی', C.chMobile 'موبایل', " & _
                    " C.chTel1 + ', ' + C.chTel2 + ', ' + C.chTel3 + ', ' + C.chTel4 + ', ' + C.chTel5 + ', ' + C.chTel6 + ', ' + C.chTel7 + ', ' + C.chTel8 + ', ' + C.chTel9 + ', ' + C.chTel10  'تلفن', C.chAddress 'آدرس', C.chNote 'توضیحات'," & _
                    "P.chDadName 'نام پدر',P.chShNo 'ش/ش',P.chMeliCd 'کد ملی',P.iBirthDate 'ت/تولد',P.chUserName 'نام کاربری' ,U.chDes 'واحد پرسنل',P.iStartWDate 'ت/شروع کار',P.iEndWDate 'ت/پایان کار',P.iEmployId 'ش/استخدام',P.iKartNo 'ش/کارت',P.chBime 'ش/بیمه',P.iBimeDate 'ت/بیمه',P.bActive 'کاربرIMS' " & _
                    " FROM tblIMS_Personnel P" & _
                    " INNER JOIN  tblIMS_CompanyPerson C ON C.iId = P.iUserId" & _
                    " INNER JOIN  tblIMS_PJobTitle J ON J.iCd = C.iPJobTitleCd" & _
                    " INNER JOIN  tblIMS_CompanyUnit as U on U.iCd=P.iCompanyUnitCd" & _
                    " inner join  tblIMS_City City ON City.iCd = C.iCityCd " & sWhere

            Dim a As New clsIMS_Module
            ' The query text is passed to clsIMS_Module.Fill_dg together with dg1.
            a.Fill_dg(iUserId, sConnect, dg1, sSql)

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnShow_Click", "", "", 7, 0, "", True, 0)
        Finally
            ' The shared connection cn is closed here if it was left open, whether or not the fill
            ' succeeded.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first lvP item whose first column text equals the first cell of the selected grid
    ''' row. It selects that item and hides the report. With no selected row, the indexer throws,
    ''' and the exception is logged.
    ''' </summary>
    Private Sub dg1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg1.DoubleClick
        Try
            Dim i As Integer
            For i = 0 To lvP.Items.Count - 1
                If lvP.Items(i).SubItems(0).Text = dg1.SelectedRows.Item(0).Cells(0).Value Then
                    lvP.Items(i).Selected = True
                    grpRep.Visible = False
                    Exit For
                End If
            Next
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dg1_DoubleClick", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub tvUserAccess_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvUserAccess.AfterCheck
        Dim sResult As String
        Dim bCheck As Boolean

        ' Changes are written only when the tree's Tag matches the id shown in lblId, which guards
        ' against check events raised while the tree belongs to another user.
        If tvUserAccess.Tag <> Val(lblId.Text) Then Return
        Dim ag As New clsGenaral
        bCheck = e.Node.Checked
        If bCheck = False Then
            ' Unchecking deletes the access row for this user and node code, and removes the
            ' space-padded node text from the summary label.
            sResult = ag.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_UserAccess where iUserId=" & lblId.Text & " and iPId=" & e.Node.Tag)
            lblUserAccess.Text = Replace(lblUserAccess.Text, " " & e.Node.Text & " ", "")
        ElseIf bCheck = True Then
            ' Checking inserts one access row and appends the node text padded with spaces, the
            ' same form the delete branch searches for.
            sResult = ag.ExecuteQuery(iUserId, sConnect, "insert into tblIMS_UserAccess (iUserId,iPId) values (" & lblId.Text & "," & e.Node.Tag & " )")
            lblUserAccess.Text = lblUserAccess.Text & " " & e.Node.Text & " "
        End If
    End Sub

    Private Sub tv2_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvUserAccess.AfterSelect

    End Sub

    Private Sub btnSaveUserAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Clicking the picture box hands off to SavePic.
    ''' </summary>
    Private Sub p1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P1.Click
        SavePic()
    End Sub

End Class
