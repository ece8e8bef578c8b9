' Searches the company and person contact table and shows the matches in the dgNo grid. It also
' finds nodes in the tv tree by text or tag. btnSearchCP_Click and SearchById share one SELECT and
' one grid setup, and differ only in how the WHERE text is built. The WHERE text comes from free
' text, from SearchComplate, or from SearchHalf. SearchComplate gets its phone condition from
' sTel, which joins sTComplate fragments. A group filter (sGQ) is applied first, and when nothing
' is found the user can run the search again without it. Tree searches go from sSearch through the
' two SearchTreeNode overloads to SelectNode, and the shared field sPath is updated along the way.
Imports System.Data.SqlClient
Imports TFLicenceGeneralTools.MakeLicence

Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form
    'Partial(توضیح خواهد داد که کلاس useform شامل دو یا چند فایل می باشند)

#Region "جستجو"

#Region "جستجو پیشرفته"

#Region "شماره"

    ''' <summary>
    ''' Looks up rows whose TF_Id equals strTFId exactly, with single quotes doubled. It uses the
    ''' same column list, grid layout and retry-without-group logic as btnSearchCP_Click.
    ''' </summary>
    Public Sub SearchById(ByVal strTFId As String)
        Dim strQuery As String = ""
        Dim sTQ As String = ""
        Try
            Dim sGQ As String
            ' sGQ is empty when chkAllGroup is checked, otherwise it is sGroupQuery. Here it sits
            ' directly after P.bDelete=0, so its text must continue a WHERE condition.
            sGQ = IIf(chkAllGroup.Checked, "", sGroupQuery)
' GoTo target. When the user drops the group filter, the query is rebuilt with sGQ empty and run
' again from this point.
SearchAgian:
            sTQ = ""
            ' The INNER JOINs leave out any row whose city, job group, job title, company row
            ' (iCId) or creating-user row (iUserId) has no match. C1 and C2 are the same table
            ' joined to itself. The column aliases are the names the grid column lookups below
            ' rely on.
            strQuery = "SELECT TOP 1000 P.bC 'شرکت', P.iId شماره, " &
                       "P.chName + ' ' + P.chPFName نام,P.chName Name,P.chPFName PFName, C1.chName 'نام شرکت', " &
                       "P.iCType 'نوع شرکت', T.chDes سمت, J.chDes 'گروه شغلی', C.chDes شهر, " &
                       "P.chFax فکس, P.chMobile موبایل, P.chE_Mail E_Mail, P.chWeb_Page WebPage, " &
                       "P.chTel1 + ' ' + P.chTel2 + ' ' + P.chTel3 + ' ' + P.chTel4 + ' ' + P.chTel5 + ' ' + " &
                       "P.chTel6 + ' ' + P.chTel7 + ' ' + P.chTel8 + ' ' + P.chTel9 + ' ' + P.chTel10  'تلفن ها', " &
                       "P.chPostalCode 'کد پستی', P.chAddress آدرس, P.chNote توضیحات, " &
                       "P.iDate 'تاریخ ایجاد',P.iUserId iUId,C2.chName + ' ' + C2.chPFName 'ایجاد کننده',P.iCId iCId ,P.chAtachFile 'فایل الحاقی' " &
                       "FROM  tblIMS_CompanyPerson P " &
                       "INNER JOIN tblIMS_City C ON C.iCd = P.iCityCd " &
                       "INNER JOIN tblIMS_CJobGroup J ON J.iCd = P.iCJobGroupCd " &
                       "INNER JOIN tblIMS_PJobTitle T ON T.iCd = P.iPJobTitleCd " &
                       "INNER JOIN tblIMS_CompanyPerson C1 ON C1.iId = P.iCId " &
                       "INNER JOIN tblIMS_CompanyPerson C2 ON C2.iId = P.iUserId  " &
                       "where P.bDelete=0 " & sGQ & " and (p.TF_Id='" & Replace(strTFId, "'", "''") & "')"

            ' Shows the wait cursor and clears the labels and their Tag counters, so nothing from
            ' the previous selection stays on screen.
            Me.Cursor = Cursors.WaitCursor
            lblTime.Text = ""
            lblQ.Text = ""
            lblQ.Tag = 0
            lblPersonnel.Text = ""
            lblPersonnel.Tag = 0

            'حذف فاصله های اضافه از ابتدای رشته نام بروی فرم
            Dim sTemp As String = Trim(txtName.Text)
            ' Collapses runs of spaces left after Trim. For example, "Ali   Reza" becomes "Ali
            ' Reza" and then "Ali Reza", and the loop stops when no double space is left.
            While InStr(sTemp, "  ") <> 0
                sTemp = Replace(sTemp, "  ", " ")
            End While
            txtName.Text = sTemp
            ' Unbinds and empties both grids before the new fill, so old rows and their work
            ' details disappear even if the query fails.
            dgWork.DataSource = Nothing
            dgWork.Rows.Clear()
            dgNo.DataSource = Nothing
            dgNo.Rows.Clear()
            strQuery = strQuery & sTQ
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(strQuery, cn)
            Dim dsu As New DataSet 'Local
            Dim da As New SqlClient.SqlDataAdapter
            da.SelectCommand = cmd
            ' Fill loads the result into table "tbl1" of a local DataSet. Binding Tables(0) makes
            ' the grid create one column per SELECT alias.
            da.Fill(dsu, "tbl1")
            dgNo.DataSource = dsu.Tables(0)
            ' Each name looked up here must match a SELECT alias exactly. A missing one returns
            ' Nothing, and setting Visible on it throws into the Catch.
            dgNo.Columns("شماره").Visible = False
            dgNo.Columns("Name").Visible = False
            dgNo.Columns("PFName").Visible = False
            dgNo.Columns("نوع شرکت").Visible = False
            dgNo.Columns("iUId").Visible = False
            dgNo.Columns("iCId").Visible = False
            dgNo.Columns("E_Mail").Visible = False
            dgNo.Columns("WebPage").Visible = False
            dgNo.Columns("کد پستی").Visible = False
            dgNo.Columns("شرکت").Width = 45

            bChange = False 'for treeview
            ' When the result is empty and a group filter was used, a Yes answer ends the search
            ' with an empty grid. Any other answer clears sGQ, closes the connection and jumps
            ' back to run the query across all groups.
            If dgNo.Rows.Count = 0 Then
                If sGQ <> "" Then
                    If msg.ShowMessage(0, " در بین اطلاعات وارد شده توسط گروه شما این مورد یافت نشد آیا می خواهید در بین اطلاعات گروههای دیگر هم جستجو انجام شود؟", _
                        "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then
                        Exit Try
                    Else
                        sGQ = "" : cn.Close()
                        GoTo SearchAgian
                    End If
                End If
                ' This is reached only when sGQ is empty, either from the start or after the
                ' retry, so the not-found message is shown once.
                msg.ShowMessage(0, ".موردی یافت نشد ", "جستجو", "تاًييد", "", _
                        " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Else
                ' When rows were found, cmbTBase moves to its sixth item, so that combo must hold
                ' at least six items.
                cmbTBase.SelectedIndex = 5
            End If
            ' Shows the bound row count, which the TOP clause caps at 1000.
            lblRecNo.Text = dgNo.Rows.Count
            Me.Cursor = Cursors.Default
            tv.EndUpdate()
        Catch ex As Exception
            ' Logs the method path, the requested id and the full query text together with sTQ.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SearchById", "strTFId:" & strTFId, strQuery & "sQuery:" & sTQ, 7, 1, "", True, 0)
        Finally
            ' Runs after Exit Try and after errors as well, so the cursor is always reset and a
            ' connection left open is closed.
            Me.Cursor = Cursors.Default
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the WHERE text in one of three ways: free-text LIKE matching, SearchComplate or
    ''' SearchHalf. After that it runs the same fill, grid setup and group retry as SearchById.
    ''' Pressing Enter in txtAdvanceSearch also calls it.
    ''' </summary>
    Private Sub btnSearchCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCP.Click
        Dim strQuery As String = ""
        Dim sTQ As String = ""
        Try
            Dim sGQ As String
            sGQ = IIf(chkAllGroup.Checked, "", sGroupQuery)
SearchAgian:
            sTQ = ""
            ' The SELECT has no WHERE of its own. sTQ supplies it, starting with " where".
            strQuery = "SELECT TOP 1000 P.bC 'شرکت', P.iId شماره, " &
                       "P.chName + ' ' + P.chPFName نام,P.chName Name,P.chPFName PFName, C1.chName 'نام شرکت', " &
                       "P.iCType 'نوع شرکت', T.chDes سمت, J.chDes 'گروه شغلی', C.chDes شهر, " &
                       "P.chFax فکس, P.chMobile موبایل, P.chE_Mail E_Mail, P.chWeb_Page WebPage, " &
                       "P.chTel1 + ' ' + P.chTel2 + ' ' + P.chTel3 + ' ' + P.chTel4 + ' ' + P.chTel5 + ' ' + " &
                       "P.chTel6 + ' ' + P.chTel7 + ' ' + P.chTel8 + ' ' + P.chTel9 + ' ' + P.chTel10  'تلفن ها', " &
                       "P.chPostalCode 'کد پستی', P.chAddress آدرس, P.chNote توضیحات, " &
                       "P.iDate 'تاریخ ایجاد',P.iUserId iUId,C2.chName + ' ' + C2.chPFName 'ایجاد کننده',P.iCId iCId ,P.chAtachFile 'فایل الحاقی' " &
                       "FROM  tblIMS_CompanyPerson P " &
                       "INNER JOIN tblIMS_City C ON C.iCd = P.iCityCd " &
                       "INNER JOIN tblIMS_CJobGroup J ON J.iCd = P.iCJobGroupCd " &
                       "INNER JOIN tblIMS_PJobTitle T ON T.iCd = P.iPJobTitleCd " &
                       "INNER JOIN tblIMS_CompanyPerson C1 ON C1.iId = P.iCId " &
                       "INNER JOIN tblIMS_CompanyPerson C2 ON C2.iId = P.iUserId "
            ' Advanced mode tests the whole trimmed text as one substring with LIKE '%text%'
            ' against every listed text column, joined by OR. For example, "021" matches any row
            ' that has "021" anywhere in a phone, the address or the note.
            If chkAdvanceSearch.Checked Then
                Dim sTemp As String = Trim(txtAdvanceSearch.Text)
                ' With an empty search text, a message is shown and the box gets focus. Exit Try
                ' then skips the query, and Finally still runs.
                If sTemp = "" Then
                    msg.ShowMessage(0, ".لطفاً مورد جستجوی پیشرفته را وارد نمایید", "خطا", "تاًييد", "", _
                            " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    txtAdvanceSearch.Focus()
                    Exit Try
                Else
                    ' Doubles single quotes so the text stays inside its SQL literal. For example,
                    ' O'Neil becomes O''Neil.
                    sTemp = Replace(sTemp, "'", "''")
                    sTQ = " where P.bDelete=0 " & sGQ & " and (P.chName like '%" & sTemp & "%'" & _
                                    " or P.chPFName like '%" & sTemp & "%' or P.chFax like '%" & sTemp & "%'" & _
                                    " or P.chTel1 like '%" & sTemp & "%' or P.chTel2 like '%" & sTemp & "%'" & _
                                    " or P.chTel3 like '%" & sTemp & "%' or P.chTel4 like '%" & sTemp & "%'" & _
                                    " or P.chTel5 like '%" & sTemp & "%' or P.chTel6 like '%" & sTemp & "%'" & _
                                    " or P.chTel7 like '%" & sTemp & "%' or P.chTel8 like '%" & sTemp & "%'" & _
                                    " or P.chTel9 like '%" & sTemp & "%' or P.chTel10 like '%" & sTemp & "%'" & _
                                    " or P.chMobile like '%" & sTemp & "%' or P.chE_Mail like '%" & sTemp & "%'" & _
                                    " or P.chWeb_Page like '%" & sTemp & "%' or P.chPostalCode like '%" & sTemp & _
                                    "%' or P.chAddress like '%" & sTemp & "%' or P.chNote like '%" & sTemp & "%')"
                End If
            Else
                ' Either builder returns a WHERE clause that starts with P.bDelete=0, or the
                ' sentinel "Error" after it has already shown a message or logged.
                If chkComplate.Checked Then
                    sTQ = SearchComplate()
                Else
                    sTQ = SearchHalf()
                End If
                If sTQ = "Error" Then Exit Try
                ' In these branches the group filter is appended after the whole builder clause.
                ' In the advanced branch it is inserted right after P.bDelete=0.
                sTQ &= sGQ
            End If
            Me.Cursor = Cursors.WaitCursor
            lblTime.Text = ""
            lblQ.Text = ""
            lblQ.Tag = 0
            lblPersonnel.Text = ""
            lblPersonnel.Tag = 0

            'حذف فاصله های اضافه از ابتدای رشته نام بروی فرم
            Dim sTemp1 As String = Trim(txtName.Text)
            While InStr(sTemp1, "  ") <> 0
                sTemp1 = Replace(sTemp1, "  ", " ")
            End While
            txtName.Text = sTemp1

            dgWork.DataSource = Nothing
            dgWork.Rows.Clear()
            dgNo.DataSource = Nothing
            dgNo.Rows.Clear()
            strQuery = strQuery & sTQ
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(strQuery, cn)
            Dim dsu As New DataSet 'Local
            Dim da As New SqlClient.SqlDataAdapter
            da.SelectCommand = cmd
            da.Fill(dsu, "tbl1")
            dgNo.DataSource = dsu.Tables(0)
            dgNo.Columns("شماره").Visible = False
            dgNo.Columns("Name").Visible = False
            dgNo.Columns("PFName").Visible = False
            dgNo.Columns("نوع شرکت").Visible = False
            dgNo.Columns("iUId").Visible = False
            dgNo.Columns("iCId").Visible = False
            dgNo.Columns("E_Mail").Visible = False
            dgNo.Columns("WebPage").Visible = False
            dgNo.Columns("کد پستی").Visible = False
            dgNo.Columns("شرکت").Width = 45

            bChange = False 'for treeview
            If dgNo.Rows.Count = 0 Then
                If sGQ <> "" Then
                    If msg.ShowMessage(0, " در بین اطلاعات وارد شده توسط گروه شما این مورد یافت نشد آیا می خواهید در بین اطلاعات گروههای دیگر هم جستجو انجام شود؟", _
                        "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then
                        Exit Try
                    Else
                        sGQ = "" : cn.Close()
                        GoTo SearchAgian
                    End If
                End If
                msg.ShowMessage(0, ".موردی یافت نشد ", "جستجو", "تاًييد", "", _
                        " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Else
                cmbTBase.SelectedIndex = 5
            End If
            lblRecNo.Text = dgNo.Rows.Count
            Me.Cursor = Cursors.Default
            tv.EndUpdate()
        Catch ex As Exception
            ' Logs the sender together with the query text that was built.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSearchCP_Click", "Sender:" & sender.ToString, strQuery & "sQuery:" & sTQ, 7, 1, "", True, 0)
        Finally
            Me.Cursor = Cursors.Default
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

#Region "جستجو در درخت"

    ''' <summary>
    ''' Uses myComboBox.Text to decide which node relative to the found one gets selected. The
    ''' choices are the previous sibling, the next sibling, the first child or the last child, and
    ''' any other text selects the found node itself. If that relative does not exist, the property
    ''' returns Nothing and Nothing is assigned. Focus makes the selection visible.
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
    ''' Entry point for tree search. CName is matched against node text, or against the numeric tag
    ''' value when SearchTag is True.
    ''' </summary>
    Private Sub sSearch(ByVal CName As String, ByVal SearchTag As Boolean)
        Try
            Dim node As System.Windows.Forms.TreeNode
            ' Receives the first match in depth-first order across the roots, or Nothing.
            node = SearchTreeNode(tv, CName, SearchTag)
            If node IsNot Nothing Then
                SelectNode(node)
            Else
                msg.ShowMessage(0, ".مورد جستجو یافت نشد ", "جستجو", "تاًييد", "", _
                     " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Try
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\sSearch", "CName:" & CName _
                                & " SearchTag:" & SearchTag, "", 7, 0, "", True, 0)
        End Try
    End Sub

    '' set the node on the TreeView
    Public Function SearchTreeNode(ByVal tv As TreeView, ByVal search As Object, _
       ByVal searchByTag As Boolean) As TreeNode

        ' Walks the roots in order and hands each one to the node overload. The first non-Nothing
        ' result wins, so with duplicate texts or tags the earliest root's subtree decides.
        Dim resultNode As TreeNode
        Try
            'for each TreeNode
            For Each node As TreeNode In tv.Nodes
                'search
                resultNode = SearchTreeNode(node, search, searchByTag)

                'so we find it
                If resultNode IsNot Nothing Then
                    'return it
                    Return resultNode
                End If
            Next
            'we cant find it
            Return Nothing
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SearchTreeNode", "TreeView:" & tv.Name & " search:" & search & " searchByTag:" & searchByTag, "", 7, 0, "", True, 0)
            Return Nothing
        End Try
    End Function

    '' select the node on the treenode
    Public Function SearchTreeNode(ByVal tvn As TreeNode, ByVal search As Object, _
        ByVal searchByTag As Boolean) As TreeNode
        ' Tests tvn itself first and then its children in order, recursing depth-first, and
        ' returns the first node that matches.
        Dim resultNode As TreeNode
        Try
            Dim tagval, tnode As Object
            'if we search by tag of the node
            If (searchByTag) Then
                ' Tag mode converts both sides with Val to Double. Tag "12" and search 12 both
                ' give 12.0, so Equals is True, and "12abc" also gives 12. A non-numeric tag such
                ' as "abc" gives 0, so searching for 0 matches it.
                tagval = tvn.Tag
                tnode = search
                tagval = Val(tagval)
                tnode = Val(tnode)
            Else
                ' Text mode compares the node's whole Text with search.ToString, with no partial
                ' matching.
                tagval = tvn.Text
                tnode = search.ToString
            End If
            ' A mismatch leads into the children. A match returns tvn at once, without expanding
            ' it.
            If ((searchByTag AndAlso Not Object.Equals(tagval, tnode)) OrElse _
                    (Not searchByTag AndAlso tagval <> tnode)) Then

                'first of all we expand the node
                tvn.Expand()


                'for each child node
                For Each node As TreeNode In tvn.Nodes
                    'search
                    resultNode = SearchTreeNode(node, search, searchByTag)
                    'so we find it
                    If resultNode IsNot Nothing Then
                        ' Every recursion level on the way back up assigns the same match again,
                        ' so the final selection and sPath refer to it. When a root itself
                        ' matches, neither of them is assigned here.
                        resultNode.TreeView.SelectedNode = resultNode
                        sPath = resultNode.FullPath
                        'return it
                        Return resultNode
                    End If
                Next
                ' Nothing matched in this subtree, so it is folded back before the search returns
                ' to the parent.
                tvn.Collapse()
                Return Nothing
            Else
                Return tvn
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SearchTreeNode", "TreeNode:" & tvn.Name & " search:" & search & " searchByTag:" & searchByTag, "", 7, 0, "", True, 0)
            Return Nothing
        End Try
    End Function

#End Region

    Private Sub chkAdvanceSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanceSearch.CheckedChanged

        ' Shows the advanced label and box only while the box is checked. The search reads
        ' chkAdvanceSearch.Checked, not the visibility.
        lblAdvanceSearch.Visible = chkAdvanceSearch.Checked
        txtAdvanceSearch.Visible = chkAdvanceSearch.Checked
    End Sub

    Private Sub txtAdvanceSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdvanceSearch.KeyDown
        ' Enter runs the same handler as the search button, passing the KeyEventArgs as its
        ' EventArgs.
        If e.KeyCode = Keys.Enter Then
            btnSearchCP_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Exact-equality builder for the WHERE clause. It has no As clause, so it returns an Object:
    ''' either text starting with "  where  P.bDelete=0" or the sentinel "Error".
    ''' </summary>
    Private Function SearchComplate()
        Try
            Dim sT As String = ""
            Dim sQuery As String = ""
            Dim sName As String = Replace(Trim(txtName.Text), "'", "''")
            If sName <> "" Then
                ' When the name contains آ, a second equality with every آ replaced by ا is added,
                ' so either spelling matches.
                If InStr(sName, "آ") <> 0 Then
                    sQuery = " and (P.chName='" & sName & "' or P.chName='" & Replace(sName, "آ", "ا") & "')"
                Else
                    sQuery = " and P.chName='" & sName & "'"
                End If
            End If
            ' Index -1 (nothing selected) and index 0 add no filter. SelectedItem is placed
            ' unquoted, so the items must be numeric text.
            If cmbCityCd.SelectedIndex <> -1 And cmbCityCd.SelectedIndex <> 0 Then
                sQuery &= " and P.iCityCd=" & cmbCityCd.SelectedItem
            End If
            If txtFax.Text <> "" Then sQuery &= " and P.chFax='" & Replace(txtFax.Text, "'", "''") & "'"
            ' iCustNo is compared against a quoted string literal, not a number.
            If txtCustNo.Text <> "" Then sQuery &= " and P.iCustNo='" & Replace(txtCustNo.Text, "'", "''") & "'"
            If txtE_Mail.Text <> "" Then sQuery &= " and P.chE_Mail='" & Replace(txtE_Mail.Text, "'", "''") & "'"
            If txtWeb_Page.Text <> "" Then sQuery &= " and P.chWeb_Page='" & Replace(txtWeb_Page.Text, "'", "''") & "'"
            If txtPostalCode.Text <> "" Then sQuery &= " and P.chPostalCode='" & Replace(txtPostalCode.Text, "'", "''") & "'"
            If txtAddress.Text <> "" Then sQuery &= " and  P.chAddress='" & Replace(txtAddress.Text, "'", "''") & "'"
            If txtNote.Text <> "" Then sQuery &= " and P.chNote='" & Replace(txtNote.Text, "'", "''") & "'"
            If cmbCustLevelCd.SelectedIndex <> -1 And cmbCustLevelCd.SelectedIndex <> 0 Then
                sQuery &= " and P.iCustLevelCd=" & cmbCustLevelCd.SelectedItem
            End If
            ' Company-only filters apply only while chkC is checked. cmbCType adds its
            ' SelectedIndex itself as the iCType value, and index 0 counts, unlike the other
            ' combos.
            If chkC.Checked Then
                If cmbCType.SelectedIndex <> -1 Then
                    sQuery &= " and P.iCType=" & cmbCType.SelectedIndex
                End If
                If cmbCJobGroupCd.SelectedIndex <> -1 And cmbCJobGroupCd.SelectedIndex <> 0 Then
                    sQuery &= " and P.iCJobGroupCd=" & cmbCJobGroupCd.SelectedItem
                End If
            End If

            ' Person-only filters apply only while chkP is checked.
            If chkP.Checked Then
                If txtMobile.Text <> "" Then sQuery &= " and  P.chMobile='" & Replace(txtMobile.Text, "'", "''") & "'"
                If Trim(txtPFName.Text) <> "" Then sQuery &= " and P.chPFName='" & Replace(txtPFName.Text, "'", "''") & "'"
                If cmbPJobTitleCd.SelectedIndex <> -1 And cmbPJobTitleCd.SelectedIndex <> 0 Then
                    sQuery &= " and P.iPJobTitleCd=" & cmbPJobTitleCd.SelectedItem
                End If
            End If
            ' If both boxes are checked, no bC filter is added. If only chkC is checked, bC=1 is
            ' added. If only chkP or neither is checked, bC=0 is added.
            If chkC.Checked And chkP.Checked Then
            Else
                If chkC.Checked Then
                    sQuery &= " and P.bC=1"
                Else
                    sQuery &= " and P.bC=0"
                End If
            End If
            ' sTel(True) returns an OR chain of exact phone matches. The parentheses stop those
            ' ORs from escaping the surrounding ANDs, and both branches below produce the same
            ' text.
            sT = sTel(True)

            If sT <> "" Then
                If sQuery = "" Then
                    sQuery = " and (" & sT & ")"
                Else
                    sQuery &= " and (" & sT & ")"
                End If
            End If
            ' sQuery can be empty here only when both chkC and chkP are checked and no field was
            ' filled, because otherwise the bC filter was appended. A selected company (cmbC index
            ' above 0) then filters by iCId from cmbCCd, and without one the builder reports
            ' "Error".
            If sQuery = "" Then
                If chkP.Checked And (cmbC.SelectedIndex <> 0 And cmbC.SelectedIndex <> -1) Then
                    sQuery = "  where P.bDelete=0 and P.iCId=" & cmbCCd.SelectedItem
                Else
                    msg.ShowMessage(0, ".لطفاًً موردی را برای جستجو مشخص نماييد", "خطا", "تاًييد", "", _
                            "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    txtName.Focus()
                    Return "Error"
                End If
            Else
                If chkP.Checked And (cmbC.SelectedIndex <> 0 And cmbC.SelectedIndex <> -1) Then sQuery &= " and P.iCId=" & cmbCCd.SelectedItem
                ' Example: only name Ali with chkC unchecked gives "  where  P.bDelete=0   and
                ' P.chName='Ali' and P.bC=0".
                sQuery = "  where  P.bDelete=0  " & sQuery
            End If
            Return sQuery
        Catch
            ' This bare Catch logs without the exception details. It returns "Error" so the caller
            ' stops.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SearchComplate", "", "", 7, 0, "", True, 0)
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Builds one condition from the ten phone boxes, skipping empty ones. True joins sTComplate
    ''' fragments and False joins sTHalf fragments, and an empty string means no phone was entered.
    ''' </summary>
    Private Function sTel(ByVal bComplate As Boolean) As String
        Dim sR As String = ""
        Try
            Dim sT As String = ""
            Dim bB As Boolean = True
            ' bB is always True, so "Case Not bB" handles bComplate = False and "Case bB" handles
            ' True.
            Select Case bComplate
                Case Not bB
                    If tTel1.Text <> "" Then sT &= sTHalf(tTel1.Text)
                    If tTel2.Text <> "" Then sT &= sTHalf(tTel2.Text)
                    If tTel3.Text <> "" Then sT &= sTHalf(tTel3.Text)
                    If tTel4.Text <> "" Then sT &= sTHalf(tTel4.Text)
                    If tTel5.Text <> "" Then sT &= sTHalf(tTel5.Text)
                    If tTel6.Text <> "" Then sT &= sTHalf(tTel6.Text)
                    If tTel7.Text <> "" Then sT &= sTHalf(tTel7.Text)
                    If tTel8.Text <> "" Then sT &= sTHalf(tTel8.Text)
                    If tTel9.Text <> "" Then sT &= sTHalf(tTel9.Text)
                    If tTel10.Text <> "" Then sT &= sTHalf(tTel10.Text)
                Case bB
                    If tTel1.Text <> "" Then sT &= sTComplate(tTel1.Text)
                    If tTel2.Text <> "" Then sT &= sTComplate(tTel2.Text)
                    If tTel3.Text <> "" Then sT &= sTComplate(tTel3.Text)
                    If tTel4.Text <> "" Then sT &= sTComplate(tTel4.Text)
                    If tTel5.Text <> "" Then sT &= sTComplate(tTel5.Text)
                    If tTel6.Text <> "" Then sT &= sTComplate(tTel6.Text)
                    If tTel7.Text <> "" Then sT &= sTComplate(tTel7.Text)
                    If tTel8.Text <> "" Then sT &= sTComplate(tTel8.Text)
                    If tTel9.Text <> "" Then sT &= sTComplate(tTel9.Text)
                    If tTel10.Text <> "" Then sT &= sTComplate(tTel10.Text)
            End Select
            If sT <> "" Then
                ' Cuts the first five characters, meant for the " or  " prefix of the first
                ' fragment. Later fragments keep their prefix and join the chain with OR. With
                ' "555" alone, the result starts "P.chTel1='555' or".
                sR = Microsoft.VisualBasic.Right(sT, sT.Length - 5)
            End If

            Return sR
        Catch
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\sTel", "bComplate:" & CStr(bComplate), "", 7, 0, "", True, 0)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Tests one number for equality against all ten phone columns. For example, "555" gives " or
    ''' P.chTel1='555' or ... or P.chTel10='555'", and its five-character " or  " prefix is what
    ''' sTel strips from the first fragment.
    ''' </summary>
    Private Function sTComplate(ByVal sT As String) As String
            sT = Replace(sT, "'", "''")
            sT = " or " & " " &
                "P.chTel1='" & sT & "' or " &
                "P.chTel2='" & sT & "' or " &
                "P.chTel3='" & sT & "' or " &
                "P.chTel4='" & sT & "' or " &
                "P.chTel5='" & sT & "' or " &
                "P.chTel6='" & sT & "' or " &
                "P.chTel7='" & sT & "' or " &
                "P.chTel8='" & sT & "' or " &
                "P.chTel9='" & sT & "' or " &
                "P.chTel10='" & sT & "'"
            Return sT
    End Function


#End Region

#Region "جستجوی ساده"

#End Region

#End Region

End Class
