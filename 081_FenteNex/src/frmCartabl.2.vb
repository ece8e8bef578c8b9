' Manages a tree of cartabl records stored in tblIMS_Cartabl. It lets the user delete, start,
' update and search nodes, open attachments, and build cartabls automatically from active
' templates in tblIMS_FixCartabl. Queries go through G.GeneralQuery_asM, which the code here
' treats as returning "Error", "Z1" when no rows are found, or rows ended by "~" with fields split
' by "|". The selected node of tvCartabl drives delete, update and attachment paths. txtName.Tag
' carries a node id into btnNew_Click. cmbAtach/cmbAtachCd and cmbPName/cmbInfo are paired lists
' kept at matching indexes, and the shared connection cn is closed in Finally blocks.
Imports DalteZa
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports FenteNex.clsMyGeneral
Imports System.Diagnostics

Partial Public Class frmCartabl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in order and each failure exits before any database change: access level, a
    ''' selected node, no child nodes, the confirmation, the ownership marker, and no live work
    ''' reports. Only then are the row and the tree node deleted.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim bPAccess As New clsPersonnelAccess
            ' The access check gets the current access string, the form's Name and the value 3.
            ' The same 3 appears in the full-access token checked further down.
            If bPAccess.AccessType(sUserAccess, Name, 3) = False Then Exit Sub

            Dim tn As TreeNode = tvCartabl.SelectedNode

            If tn Is Nothing Then Exit Sub
            Dim iT As Integer = 0
            ' GetNodeCount(True) counts descendants at every depth, so branches must be deleted
            ' from the bottom up.
            If tn.GetNodeCount(True) <> 0 Then
                msg.ShowMessage(0, ".لطفاً ابتدا شاخه های این کارتابل را حذف نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            Else
                ' Deletion goes on only when ShowMessage returns something other than
                ' DialogResult.Yes.
                If msg.ShowMessage(0, "آیا برای حذف کارتابل  " & tn.Text & " '  اطمينان داريد ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then
                    Exit Sub
                End If
            End If
            Dim istr As Integer = CInt(tn.Tag)
            ' Deletion is refused only when both tests fail: the node text lacks the " ***" marker
            ' and sUserAccess lacks the "~bFullAccess|3" token. Either one is enough to go on.
            ' Plain And evaluates both InStr calls.
            If InStr(tn.Text, " ***") = 0 And InStr(sUserAccess, "~bFullAccess|3") = 0 Then
                msg.ShowMessage(0, "شما اجازه حذف این شاخه را ندارید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            ' Counts work rows still using this cartabl, ignoring rows with bDelete set. "Z1" or
            ' "0" means none, so the delete may go on. Any other value is the count shown to the
            ' user; for example, "4" blocks deletion and reports four daily work reports.
            sResult = G.GeneralQuery_asM(iUserId, sConnect, "select count(*) M from tblIMS_work where iCartablId=" & tn.Tag & " and bDelete=0")
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بدلیل بروز خطا لطفاً فرم را بسته و مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z1", "0"
                Case Else
                    msg.ShowMessage(0, " این کارتابل در " & sResult & " گزارش کار روزانه استفاده شده است لطفاً برای حذف این کارتابل ابتدا گزارش کارهای مربوطه را حذف نمائید ", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
            End Select
            sResult = G.ExecuteQuery(iUserId, sConnect, "delete from tblIMS_Cartabl where iId=" & tn.Tag)
            ' The node is removed only when the delete did not report an error.
            If sResult = "Error" Then
                msg.ShowMessage(0, ".بدلیل بروز خطا لطفاً فرم را بسته و مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            ' The tree node is removed only after the table delete succeeded, which keeps the tree
            ' and the table in step.
            tn.Remove()

        Catch ex As Exception
            ' Any exception is logged through bug.Save with the form caption, the method name and
            ' the sender.
            FenteNex.bug.Save(iUserId, sConnect, My.User.Name, Text & "\btnDelete_Click", "Sender:" & sender.ToString(), "", 7, 1, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the editor for a new entry. txtName.Tag holds the id of the node last shown, and that
    ''' id becomes the preselected attach code. A Tag of 0 also clears the path label and the tree
    ''' selection.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtDTMF.Text = ""
        txtNote.Text = ""
        lblA.Text = ""
        lblATemp.Text = ""
        lblColor.BackColor = Color.Black
        btnDelete.Enabled = False
        btnUpdate.Enabled = False
        btnAdd.Enabled = True
        txtName.Text = ""
        chkWeb.Checked = False
        If txtName.Tag = 0 Then
            lblPath.Text = ""
            tvCartabl.SelectedNode = Nothing
        End If
        ' These two lines must read txtName.Tag before the line below zeroes it. Setting
        ' cmbAtachCd.SelectedItem moves cmbAtach to the same index through the paired
        ' SelectedIndexChanged handlers.
        cmbAtachCd.Tag = txtName.Tag
        cmbAtachCd.SelectedItem = txtName.Tag.ToString
        txtName.Tag = 0
        txtCartablId.Text = ""
        txtName.Focus()

    End Sub

    ''' <summary>
    ''' Clears the tree selection and disables delete and update so that no existing node is
    ''' targeted.
    ''' </summary>
    Private Sub btnRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tvCartabl.SelectedNode = Nothing
        btnDelete.Enabled = False
        btnUpdate.Enabled = False
        lblDes.Text = ""
        txtName.Focus()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If tvCartabl.SelectedNode Is Nothing Then
                msg.ShowMessage(0, ".لطفاً ابتدا کارتابل مورد نظر را برای ویرایش انتخاب نمائید ", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            ' With a node selected, the edit is handed to Add with False and two zeros.
            Add(False, 0, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtDTMF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Before the field is edited, the keyboard layout named by this string is loaded with flag
        ' &H1. The whole text is then selected so that typing replaces it. sender is late-bound.
        Dim lng As String = "00000409"
        LoadKeyboardLayout(lng, &H1)
        sender.selectionstart = 0
        sender.SelectionLength = sender.TextLength
    End Sub

    Private Sub txtDTMF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The listed letters and "#" are accepted unchanged. Every other character goes to IsNo
        ' with its character code and the event args.
        If e.KeyChar = "c" Or e.KeyChar = "a" Or e.KeyChar = "b" Or e.KeyChar = "c" Or e.KeyChar = "d" Or e.KeyChar = "#" Then
        Else
            IsNo(Asc(e.KeyChar), e)
        End If
    End Sub

    Private Sub txtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same focus behaviour as txtDTMF_GotFocus, but with a different layout string.
        Dim lng As String = "00000429"
        LoadKeyboardLayout(lng, &H1)
        sender.selectionstart = 0
        sender.SelectionLength = sender.TextLength
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Typed names cannot contain the asterisks of the " ***" marker that btnDelete_Click
        ' checks.
        If e.KeyChar = "*" Then e.Handled = True
    End Sub

    Private Sub btnClearPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Empties the attachment path label and disables playback, since there is nothing left to
        ' play.
        lblA.Text = ""
        btnListenVoice.Enabled = False
    End Sub

    Private Sub cmbAtach_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The two combos are kept at the same index. Setting an unchanged SelectedIndex does not
        ' raise the event again, so the handlers do not loop.
        cmbAtachCd.SelectedIndex = cmbAtach.SelectedIndex
    End Sub

    Private Sub cmbAtachCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbAtach.SelectedIndex = cmbAtachCd.SelectedIndex
    End Sub

    Private Sub btnClearColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Black is the "no colour" value, the same one btnNew_Click resets to.
        lblColor.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Builds the attachment path from sFilePath, the selected node's FullPath and the file name in
    ''' colName, then opens it with the associated program. Errors are told apart by their exact
    ''' message text.
    ''' </summary>
    Private Sub btnAtachFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If dg.SelectedRows.Count = 0 Then Exit Sub
            sPa = dg.SelectedRows(0).Cells.Item("colName").Value
            If sPa = "" Then Exit Sub
            ' FullPath joins node texts with the tree's path separator. For example, nodes Root >
            ' Child and file report.txt give sFilePath & "Root\Child\report.txt".
            sPa = sFilePath & tvCartabl.SelectedNode.FullPath & "\" & sPa
            Process.Start(sPa)
        Catch ex As Exception
            Select Case ex.Message
                Case "No application is associated with the specified file for this operation"
                    ' The last "\" segment is the file name. For "C:\Att\Root\report.txt" it is
                    ' "report.txt", which is copied to the desktop under that name.
                    Dim sRe() As String = Split(sPa, "\")
                    FileCopy(sPa, My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & sRe(UBound(sRe)))

                    msg.ShowMessage(0, "   نرم افزاری جهت بازکردن این فایل الحاقی بر روی سیستم شما موجود نبود ،فایل روی صفحه نمایش شما ذخیره شده است. ", "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "The system cannot find the file specified"
                    msg.ShowMessage(0, "فایل مورد نظر یافت نشده است " & vbNewLine & " مسیر فایل :" & sPa, "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Logon failure: unknown user name or bad password"
                    msg.ShowMessage(0, " Logon failure: unknown user name or bad password " & vbNewLine & "با مدیر شبکه خود جهت گرفتن دسترسی به این مسیر تماس بگیرید" & vbNewLine & " مسیر فایل :" & sPa, "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "No network provider accepted the given network path"
                    msg.ShowMessage(0, " بدلیل قطع شبکه در مسیر فایل فعلاً مشاهده فایل ضمیمه مقدور نمی باشد ، لطفاً پس از رفع مشکل مجدداً اقدام نمائید ", "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case Else
                    MsgBox(ex.Message)
                    bug.Save(iUserId, sConnect, My.User.Name, "btnAtachFile_Click", "", "", 7, 1, "", True, 0)
            End Select
        End Try
    End Sub

    Private Sub grpButton_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnRe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grpSearchHalf.Visible = False
        grpButton.Visible = True
    End Sub

    ''' <summary>
    ''' Searches cartabl names: an exact match when chkComplate is checked, otherwise a LIKE
    ''' "%text%" match. Single quotes are doubled before being placed in the SQL literal.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim q As String = "select chName M1,iId M2 from" & " tblIMS_Cartabl where chName "
        If chkComplate.Checked = True Then

            q &= "='" & Replace(txtName.Text, "'", "''") & "'"
        Else
            q &= " like '%" & Replace(txtName.Text, "'", "''") & "%'"
        End If
        dgSearch.Rows.Clear()
        Try

            ' Two columns are requested, so each row arrives as "name|id".
            Dim sR As String = G.GeneralQuery_asM(iUserId, sConnect, q, 2)
            Select Case sR
                Case "Z1"
                    msg.ShowMessage(0, ".موردی یافت نشد", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Error"
                Case Else
                    Dim sWO() As String = Split(sR, "~")
                    Dim sW() As String
                    Dim i As Integer
                    ' The reply ends with "~", so the last split element is empty and is skipped
                    ' by stopping at UBound - 1. For example, "Sales|12~Support|15~" splits into
                    ' three parts and adds rows {12, Sales} and {15, Support}, with the id in the
                    ' first column.
                    For i = 0 To UBound(sWO) - 1
                        sW = Split(sWO(i), "|")
                        Dim values4() As String = {sW(1), sW(0)}
                        dgSearch.Rows.Add(values4)

                    Next

            End Select
            ' The results panel is shown even when nothing matched or an error came back.
            grpButton.Visible = False
            grpSearchHalf.Visible = True

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' cn is a shared form field. It is closed here even though this method never opens it.
            cn.Close()
        End Try
    End Sub

    Private Sub dgSearch_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub dgSearch_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Matches by Tag using Object.Equals, so the grid value must have the same type and
            ' value as the node's Tag. A string "12" does not equal an Integer 12.
            Dim tn As TreeNode = SearchTreeNode(tvCartabl, dgSearch.SelectedRows(0).Cells.Item("iCartablId").Value, True)
            If Not tn Is Nothing Then
                SelectNode(tn)
            End If
        Catch ex As Exception
            FenteNex.bug.Save(iUserId, sConnect, My.User.Name, Text & "\lvReport_DoubleClick", "Sender:" & sender.ToString(), "", 7, 1, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Searches each root node depth-first and returns the first match, or Nothing.
    ''' </summary>
    Public Function SearchTreeNode(ByVal tv As TreeView, ByVal search As Object, ByVal searchByTag As Boolean) As TreeNode
        Try
            For Each tvn As TreeNode In tv.Nodes
                Dim ret As TreeNode = SearchTreeNode(tvn, search, searchByTag)
                If ret IsNot Nothing Then Return ret
            Next
            Return Nothing
        Catch ex As Exception
            FenteNex.bug.Save(iUserId, sConnect, My.User.Name, Text & "\SearchTreeNode", " TreeView:" & tv.ToString & " search:" & search, "", 7, 0, "", True, 0)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Matches on Tag, or on upper-cased Text compared with search.ToString. Search itself is not
    ''' upper-cased, so callers must pass upper-case text. Each visited node is expanded and
    ''' collapsed again if nothing below it matches, so only the path to the match stays open.
    ''' SelectedNode is set at each level on the way back up.
    ''' </summary>
    Public Function SearchTreeNode(ByVal tvn As TreeNode, ByVal search As Object, ByVal searchByTag As Boolean) As TreeNode
        Try
            If ((searchByTag AndAlso Object.Equals(tvn.Tag, search)) _
                   OrElse (Not searchByTag AndAlso UCase(tvn.Text) = search.ToString)) Then
                Return tvn
            Else
                tvn.Expand()
                For Each child As TreeNode In tvn.Nodes
                    Dim ret As TreeNode = SearchTreeNode(child, search, searchByTag)
                    If ret IsNot Nothing Then
                        ret.TreeView.SelectedNode = ret
                        Return ret
                    End If
                Next
                tvn.Collapse()
                Return Nothing
            End If
        Catch ex As Exception
            FenteNex.bug.Save(iUserId, sConnect, My.User.Name, Text & "\SearchTreeNode", " TreeView:" & tvn.ToString & " search:" & search, "", 7, 0, "", True, 0)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The entry in myComboBox picks the node to select: previous sibling, next sibling, first
    ''' child, last child, or the node itself. Where that relative node does not exist, SelectedNode
    ''' becomes Nothing.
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

    Private Sub btnRefreshAtach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbAtach.Items.Clear()
        cmbAtachCd.Items.Clear()
        ' The blank text paired with code "0" keeps index 0 as "no attachment". The query aliases
        ' iId and chName as iCd and chDes for Fill_cmb.
        cmbAtach.Items.Add("")
        cmbAtachCd.Items.Add("0")
        clsMyGeneral.Fill_cmb(iUserId, sConnect, cmbAtach, cmbAtachCd, "select iId iCd,chName chDes from tblIMS_Cartabl ")
    End Sub

    Private Sub grpCreateAutoCartabl_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grpAutoCartabl.Visible = True
    End Sub

    ''' <summary>
    ''' cmbInfo holds, at the same index, a comma list built by Fill_FixCartabl: code, table, then
    ''' up to three column/caption pairs. A SELECT is built from these, leaving out rows already
    ''' linked through iFId, and the result is shown in dg5.
    ''' </summary>
    Private Sub cmbPName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If cmbPName.SelectedIndex = -1 Then Exit Sub

            cmbInfo.SelectedIndex = cmbPName.SelectedIndex
            dg5.DataSource = Nothing
            dg5.Rows.Clear()

            Dim iCount As Integer = 1
            ' For example, "4,tblX,iId,Id,chName,Name,," gives "select iId as 'Id',chName as
            ' 'Name' from tblX". The third column is added only when the second one exists.
            Dim sDel() As String = Split(cmbInfo.SelectedItem, ",")
            Dim sQuery As String = "select " & sDel(2) & " as '" & sDel(3) & "'"
            If sDel(4) <> "" Then
                sQuery &= "," & sDel(4) & " as '" & sDel(5) & "'"
                iCount += 1
                If sDel(6) <> "" Then
                    sQuery &= "," & sDel(6) & " as '" & sDel(7) & "'"
                    iCount += 1
                End If
            End If
            sQuery &= " from " & sDel(1)
            Select Case cmbPName.SelectedItem
                Case "پرسنل شرکت"
                    sQuery &= " inner join tblIMS_Personnel as P on P.iUserId=tblIMS_CompanyPerson.iId where tblIMS_CompanyPerson.iCId=2 and tblIMS_CompanyPerson.bDelete=0 and P.bactive=1 "
            End Select

            ' Ids already turned into cartabls for this template code are collected so that they
            ' can be left out of the list.
            Dim s As String = G.GeneralQuery_asM(iUserId, sConnect, "select iFId M1 from tblIMS_Cartabl where iFId<>0 and iFixCartablCd=" & sDel(0), -1)
            Select Case s
                Case "Error"
                    msg.ShowMessage(0, ".بدلیل بروز خطا لطفاً فرم را بسته و مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z1"
                    s = ""
                Case Else
                    ' For example, "5~9~" becomes "5,9,," and then "5,9)". With no WHERE this
                    ' yields " where col not in(5,9)". After an existing WHERE it yields " and
                    ' (col not in(5,9))".
                    s = Replace(s, "~", ",") & ","
                    s = Replace(s, ",,", ")")
                    If InStr(sQuery, "where") = 0 Then
                        s = " where " & sDel(2) & " not in(" & s
                    Else
                        s = " and (" & sDel(2) & " not in(" & s & ")"
                    End If
            End Select


            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlCommand(sQuery & s, cn)
            Dim DS As New DataSet
            Dim DA As New SqlDataAdapter
            DA.SelectCommand = cmd
            DA.Fill(DS, "tbl1")
            dg5.DataSource = DS.Tables(0)

            ' Column 0 keeps its width. The remaining width is split between one, two or three
            ' data columns.
            Select Case dg5.ColumnCount
                Case 2
                    dg5.Columns.Item(1).Width = 500
                Case 3
                    dg5.Columns.Item(1).Width = 250
                    dg5.Columns.Item(2).Width = 250
                Case 4
                    dg5.Columns.Item(1).Width = 100
                    dg5.Columns.Item(2).Width = 200
                    dg5.Columns.Item(3).Width = 200
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\btnRefresh2_Click", "", "", 7, 0, "", True, 0)

        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub btnAutoCreateCartabl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grpAutoCartabl.Visible = True
        grpAutoCartabl.Height = Me.Height
        ' Templates are loaded only the first time the panel opens, while cmbPName is still empty.
        If cmbPName.Items.Count < 1 Then
            Fill_FixCartabl()
        End If

    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clearing the selection first lets cmbPName_SelectedIndexChanged exit early on -1.
        cmbPName.SelectedIndex = -1
        dg5.DataSource = Nothing
        dg5.Rows.Clear()
        grpAutoCartabl.Visible = False
    End Sub

    ''' <summary>
    ''' Loads active templates. The display name goes into cmbPName, and the other eight fields,
    ''' joined by commas, go into cmbInfo at the same index. On "Error" or "Z1" both lists stay
    ''' unchanged.
    ''' </summary>
    Private Sub Fill_FixCartabl()
        Try

            Dim s As String = G.GeneralQuery_asM(iUserId, sConnect, "select chPName M1,iCd M2,chEName M3,chColumn1 M4,chColumn1Note M5,chColumn2 M6,chColumn2Note M7,chColumn3 M8,chColumn3Note M9 from tblIMS_FixCartabl where bActive=1 ", 9)
            Select Case s
                Case "Error"
                Case "Z1"
                Case Else
                    Dim sWO() As String = Split(s, "~")
                    Dim sW() As String
                    Dim i As Integer
                    For i = 0 To UBound(sWO) - 1
                        sW = Split(sWO(i), "|")
                        cmbPName.Items.Add(sW(0))
                        cmbInfo.Items.Add(sW(1) & "," & sW(2) & "," & sW(3) & "," & sW(4) & "," & sW(5) & "," & sW(6) & "," & sW(7) & "," & sW(8))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\btnRefresh2_Click", "", "", 7, 0, "", True, 0)

        End Try
    End Sub

    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Checks or unchecks every row of dg5 according to chk1.
        FenteNex.clsMyGeneral.select_All(iUserId, sConnect, dg5, chk1.Checked)
    End Sub
End Class
