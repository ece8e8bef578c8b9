' Maintains a tree of groups, components, services and products on this form, validating and
' saving new entries and loading an entry's details when it is selected. Node ForeColor encodes
' the kind of entry and the add rules depend on it: Black group (type 0), Blue component (1),
' Green service (2), Red product (3). Gray and Orange mark entries listed under a product.
' tv1_AfterSelect fills the shared fields (lblId, cmbGroupCd and its Tag snapshot) that
' Add_GroupComponent and Check_AfterSelect later read. Check_AfterSelect and PUpdate share the sC
' pick string. Every handler catches exceptions and logs them through bug.Save instead of letting
' them escape.
Imports System.Data.SqlClient
Imports dalteZa.clsDataAccess
Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validates the typed name against the tree, saves it, and then patches the tree in place or
    ''' reloads it. A node added locally gets the string returned by Save as its Tag, the type
    ''' number as both image indexes, and the colour for its kind.
    ''' </summary>
    Private Sub Add_GroupComponent()
        Try
            Dim i As Integer = 0
            Dim iT As Integer = 0
            Dim sNameCamtoOwn As String = Trim(txtName.Text)
            ' The name is trimmed first, so input made only of spaces counts as empty and is
            ' rejected here.
            If sNameCamtoOwn = "" Then
                msg.ShowMessage(0, ". لطفا نام را وارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtName.Focus()
                Exit Sub
            End If
            'Set Type of Subject by Which RadioButton is Checked
            If rbComponent.Checked Then
                iT = 1
            ElseIf rbService.Checked Then
                iT = 2
            ElseIf rbProduct.Checked Then
                iT = 3
            End If
            'Set Select Node
            Dim node As TreeNode
            node = tv1.SelectedNode
            'Check if Parent Node is not a Group: you are able to add just Group to a Component or Group but You are not able to add Component or Group to a Product Node and You are not Able to add Component to a Service or Component Node
            If Not node Is Nothing Then
                ' Root nodes have no parent, so the parent-kind check runs only for nested
                ' selections. A selection whose parent is a component (Blue) or a service (Green)
                ' is refused.
                If node.Level > 0 Then
                    Dim sType As String = ""
                    ' The message text changes only for a Green (service) selection. Every other
                    ' colour gets the second wording.
                    sType = IIf(tv1.SelectedNode.ForeColor = Color.Green, "خدماتی", "قطعه ای")
                    Select Case node.Parent.ForeColor
                        Case Color.Blue
                            msg.ShowMessage(0, " . شما مجاز نیستید " & sType & "  را به یک قطعه دیگر اضافه نمایید ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        Case Color.Green
                            msg.ShowMessage(0, " . شما مجاز نیستید " & sType & " را به یک خدمات دیگر اضافه نمایید ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                    End Select
                End If
                'Check if Selected Node have Child That Add Newest Item to All Child Same Level
                If node.Nodes.Count <> 0 Then
                    ' Names are compared trimmed and case-insensitively, so "Bolt " clashes with
                    ' an existing "BOLT". Only the direct children of the selected node are
                    ' checked.
                    For i = 0 To node.Nodes.Count - 1
                        If UCase(sNameCamtoOwn) = UCase(Trim(node.Nodes.Item(i).Text)) Then
                            msg.ShowMessage(0, " . اين نام قبلا به اين شاخه اضافه شده است , لطفا آنرا تغيير دهيد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            txtName.Focus()
                            Exit Sub
                        End If
                    Next i
                End If
            Else
                ' With no selection the new entry goes to the root, so its name is checked only
                ' against the root nodes.
                If tv1.Nodes.Count <> 0 Then
                    For i = 0 To tv1.Nodes.Count - 1
                        If UCase(sNameCamtoOwn) = UCase(Trim(tv1.Nodes.Item(i).Text)) Then
                            msg.ShowMessage(0, " . اين نام قبلا اضافه شده است , لطفا آنرا تغيير دهيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            txtName.Focus()
                            Exit Sub
                        End If
                    Next i
                End If
            End If
            Dim clsGCp As New DalteZa.clsGroupComponentProduct
            ' The detailed fields are saved only while grp is enabled. Otherwise Save gets zeros
            ' and empty strings, and only the web flag is kept.
            If grp.Enabled Then
                Dim iPriceDollar As Integer = 0
                If txtBoxPriceInDollar.Text.Length > 0 Then
                    ' Convert.ToInt32 throws on text that is not numeric. The Catch below then
                    ' logs the error, and nothing is saved.
                    iPriceDollar = Convert.ToInt32(txtBoxPriceInDollar.Text)
                End If
                ' Thousands separators are removed before Val, so "1,250,000" is saved as 1250000.
                sResult = clsGCp.Save(iUserId, sConnect, sNameCamtoOwn, cmbGroupCd.SelectedItem, iT, Convert.ToInt16(nGTime.Value), Val(Replace(txtPrice.Text, ",", "")), Convert.ToInt32(nDiscount.Value), IIf(chkService.Checked, 1, 0), Trim(txtDes.Text), Trim(txtNote.Text), IIf(chkWeb.Checked, 1, 0), iPriceDollar)
            Else
                sResult = clsGCp.Save(iUserId, sConnect, sNameCamtoOwn, cmbGroupCd.SelectedItem, iT, 0, 0, 0, 0, "", "", IIf(chkWeb.Checked, 1, 0), 0)
            End If

            If sResult = "Error" Then
                msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            ElseIf sResult = "Z2" Then
                msg.ShowMessage(0, ". اين نام تکراري مي باشد لطفا آنرا تغيير دهيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtName.Focus()
                Exit Sub
            End If
            'Check if iT<>3 And Under Parent Changed That Ask for Fill Tree
            If iT <> 3 And cmbGroupCd.Tag <> cmbGroupCd.SelectedItem Then
                Fill_tv1()
                Exit Sub
            End If
            'Check if parent Node is <> Nothing Then
            If Not node Is Nothing Then
                'Check is Parent Node is a Component that Add Component or Group to Blonged Parent Node
                If node.ForeColor = Color.Blue Then
                    ' A component cannot hold children, so a new entry under a selected nested
                    ' component is attached to that component's parent. The duplicate check above
                    ' still ran against the component's own children.
                    If node.Level > 0 Then
                        node = node.Parent
                    End If
                End If
                'Add Component or Service or Group to Selected Or Blonged Node
                i = node.Nodes.Count
                node.Nodes.Add(sNameCamtoOwn)
                node.Nodes.Item(i).Tag = sResult
                node.Nodes.Item(i).ImageIndex = iT
                node.Nodes.Item(i).SelectedImageIndex = iT
                Select Case iT
                    Case 0
                        node.Nodes.Item(i).ForeColor = Color.Black
                    Case 1
                        node.Nodes.Item(i).ForeColor = Color.Blue
                    Case 2
                        node.Nodes.Item(i).ForeColor = Color.Green
                    Case 3
                        node.Nodes.Item(i).ForeColor = Color.Red
                        ' For a new product, lblId shows its saved result so that follow-up steps
                        ' can refer to it.
                        lblId.Text = sResult
                End Select
                node.Expand()
            Else
                'Add Component or Service or Group or Product to Blonged Root Node
                i = tv1.Nodes.Count
                tv1.Nodes.Add(New TreeNode(sNameCamtoOwn))
                tv1.Nodes.Item(i).ImageIndex = iT
                tv1.Nodes.Item(i).SelectedImageIndex = iT
                tv1.Nodes.Item(i).Tag = sResult
                Select Case iT
                    Case 0
                        tv1.Nodes.Item(i).ForeColor = Color.Black
                    Case 1
                        tv1.Nodes.Item(i).ForeColor = Color.Blue
                    Case 2
                        tv1.Nodes.Item(i).ForeColor = Color.Green
                    Case 3
                        tv1.Nodes.Item(i).ForeColor = Color.Red
                        lblId.Text = sResult
                End Select
            End If
            ' A new group changes the list of possible parents, so the group list is refilled.
            If iT = 0 Then
                Fill_Group()
            End If
            txtName.Text = ""
            txtName.Focus()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Add_GroupComponent", , , 7, 1, "", True)
        End Try
    End Sub
    ''' <summary>
    ''' Selecting all the text on focus lets the next keystroke replace the old name.
    ''' </summary>
    Private Sub txtSubjectName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus
        txtName.SelectionStart = 0
        txtName.SelectionLength = txtName.TextLength
    End Sub

    ''' <summary>
    ''' Resets every detail field, grid, image and the pending pick string sC before a node's data
    ''' is loaded. txtPrice becomes "0", not empty.
    ''' </summary>
    Private Sub Clear()
        txtName.Text = ""
        txtName.Tag = 0
        sC = ""
        nGTime.Value = 0
        txtPrice.Text = 0
        txtBoxPriceInDollar.Text = ""
        nDiscount.Value = 0
        txtDes.Text = ""
        txtNote.Text = ""
        chkService.Checked = False
        chkWeb.Checked = False
        dgW1.Rows.Clear()
        dgW2.Rows.Clear()
        sImageName1 = ""
        sImageName2 = ""
        PicSmall.Visible = True
        PicBig.Visible = True
        P1.Image = Nothing
        P2.Image = Nothing
        lblId.Text = ""
    End Sub

    ''' <summary>
    ''' Loads the clicked node's details into the form. In checkbox mode, a click on a component,
    ''' service or product toggles its check instead of loading details.
    ''' </summary>
    Private Sub tv1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv1.AfterSelect
        Try
            ' The product-code controls are enabled again here because a previous Gray or Orange
            ' selection may have disabled them.
            cmbBoxProductCode.Enabled = True
            btnProductCode.Enabled = True

            If tv1.SelectedNode Is Nothing Then
                Exit Sub
            Else
                ' bLoad is set while Clear and the loaders run and is reset after the branch.
                bLoad = True
                Clear()
                With tv1.SelectedNode
                    .SelectedImageIndex = .ImageIndex
                    Select Case .ForeColor
                        ' Entries under a product (Gray or Orange) only show their product codes.
                        ' The code controls are locked and no other details are loaded.
                        Case Color.Gray, Color.Orange
                            LoadProductCode()
                            cmbBoxProductCode.Enabled = False
                            btnProductCode.Enabled = False
                            Exit Sub
                        Case Color.Black
                            ' In checkbox mode a group click does nothing, and a group is never
                            ' toggled.
                            If tv1.CheckBoxes Then Exit Sub
                            rbGroup.Checked = True
                        Case Color.Blue
                            If tv1.CheckBoxes Then
                                e.Node.Checked = Not (e.Node.Checked)
                                Exit Sub
                            End If
                            rbComponent.Checked = True
                        Case Color.Green
                            If tv1.CheckBoxes Then
                                e.Node.Checked = Not (e.Node.Checked)
                                Exit Sub
                            End If
                            rbService.Checked = True
                        Case Color.Red
                            If tv1.CheckBoxes Then
                                e.Node.Checked = Not (e.Node.Checked)
                                Exit Sub
                            End If

                            rbProduct.Checked = True
                            ' A product cannot take children through btnAdd, so btnAdd is
                            ' disabled.
                            btnAdd.Enabled = False
                    End Select

                    lblId.Text = .Tag
                    If .Level > 0 Then
                        ' The parent's Tag becomes the combo selection, or 0 at the root. The
                        ' snapshot copied into cmbGroupCd.Tag is what Add_GroupComponent compares
                        ' against.
                        cmbGroupCd.SelectedItem = .Parent.Tag
                    Else
                        cmbGroupCd.SelectedItem = 0
                    End If
                    cmbGroupCd.Tag = cmbGroupCd.SelectedItem
                    lblPath.Text = .FullPath
                    txtName.Text = .Text
                    txtName.Tag = .Tag
                    Fill_grpInfo(.Tag)
                    fill_dg()
                End With

                'Enabled Deleted Save And Update Button
                btnDelete.Enabled = True
                btnUpdate.Enabled = True

                'Check if grpChangePlace is Shown then Change Place Changed Parent
                If grpChangePlace.Visible Then
                    'Check if lblN1.Text is not Null and lblN2.Text=Null Then
                    If lblN1.Text <> "" And lblN2.Text = "" Then
                        lblN2.Text = txtName.Text
                        lblN2.ForeColor = txtName.ForeColor
                        lblParentId2.Tag = cmbGroupCd.Tag
                        lblId2.Text = lblId.Text
                        lblId2.Tag = lblId.Tag
                    Else
                        lblN1.Text = txtName.Text
                        lblParentId1.Tag = cmbGroupCd.Tag
                        lblId1.Text = lblId.Text
                        lblId1.Tag = lblId.Tag
                        lblN1.ForeColor = txtName.ForeColor
                        lblN2.Text = ""
                        lblParentId2.Tag = 0
                        lblId2.Text = ""
                        lblId2.Tag = 0
                    End If
                End If
            End If
            bLoad = False
            ' These run for every kind handled by the Select except the Gray/Orange exit and the
            ' checkbox-mode exits, which return earlier.
            LoadProductCode()
            Fill_dgWork()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\tv1_AfterSelect", "Sender:" & sender.ToString, , 7, 1, "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the product-code combo from the codes listed for the selected node's Tag. The first
    ''' code is preselected when there is at least one. A node must be selected before this is
    ''' called.
    ''' </summary>
    Private Sub LoadProductCode()
        txtBoxProductNumber.Text = ""
        cmbBoxProductCode.Text = ""
        cmbBoxProductCode.Items.Clear()
        Dim LstPcode As List(Of String) = GetProductCodeList(tv1.SelectedNode.Tag.ToString())
        For i As Integer = 0 To LstPcode.Count - 1
            cmbBoxProductCode.Items.Add(LstPcode(i))
        Next i

        If (cmbBoxProductCode.Items.Count > 0) Then
            cmbBoxProductCode.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Keeps sC in step with the checked nodes. sC holds one "Tag|Text|count|type|index~" record
    ''' per pick, each ending in "~". A node that reports checked has its record and its list row
    ''' removed. Any other node is validated and its record is appended.
    ''' </summary>
    Private Sub Check_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs, ByVal iT As Integer)
        Try
            If e.Node.Checked Then
                ' Putting "~" in front of sC lets the first record match the same pattern as the
                ' others. Example: with sC="5|A|2|1|0~7|B|1|1|1~" and Tag 7, iP=11, Left keeps
                ' "5|A|2|1|0~", and Mid resumes after the next "~", leaving only record 5.
                Dim iP As Integer = InStr("~" & sC, "~" & e.Node.Tag & "|" & e.Node.Text & "|")
                If iP > 0 Then sC = Strings.Left(sC, iP - 1) & Mid(sC, InStr(iP, sC, "~") + 1)
                For i = 0 To lvComponent.Items.Count - 1
                    ' The list row is matched on SubItems(1), the Tag column added by PUpdate.
                    ' After a removal the last remaining row is selected, so the count box keeps a
                    ' current row.
                    If lvComponent.Items.Item(i).SubItems(1).Text = e.Node.Tag Then
                        lvComponent.Items.Item(i).Remove()
                        If lvComponent.Items.Count > 0 Then
                            lvComponent.Items(lvComponent.Items.Count - 1).Selected = True
                        Else
                            txtCCount.Text = ""
                        End If
                        Exit Sub
                    End If
                Next
            Else
                For i = 0 To lvComponent.Items.Count - 1
                    ' A node already in lvComponent cannot be added again. Its check is flipped
                    ' back so the tree matches the list.
                    If lvComponent.Items.Item(i).SubItems(1).Text = e.Node.Tag Then
                        e.Node.Checked = Not (e.Node.Checked)
                        msg.ShowMessage(0, ".این قطعه در این محصول وجود دارد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Exit Sub
                    End If
                Next i

                ' btnPUpdate is visible only after PUpdate, so this cycle check runs only when an
                ' existing product is being edited. Any answer other than "Z1" or "Error" means a
                ' row was found, and the pick is undone.
                If iT = 3 And btnPUpdate.Visible = True Then
                    '' Product (Current Product) is Not a Component of Select Product For Add That
                    '' Select * from tblIMS_ProductComponentR Where iProductId={Select Product} and iComponentId={Current Product}
                    Dim GenQuery As New DalteZa.clsGenaral
                    sResult = GenQuery.GeneralQuery_asM(iUserId, sConnect, "select iCount M from tblIMS_ProductComponentR where iProductId=" & CLng(Val(e.Node.Tag)) & " and iComponentId=" & CLng(Val(lblId.Text)))
                    If sResult <> "Z1" And sResult <> "Error" Then
                        msg.ShowMessage(0, ".این محصول خود قطعه ای از محصول مورد نظر می باشد و لذا قابل اضافه شدن نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        e.Node.Checked = Not (e.Node.Checked)
                        Exit Sub
                    End If
                End If

                ' The count comes from txtCount at the time of the pick. The node's Index is
                ' stored so the record can point back to its tree position.
                sC = sC & e.Node.Tag & "|" & e.Node.Text & "|" & txtCount.Text & "|" & iT & "|" & e.Node.Index & "~"
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Check_AfterSelect", "Sender:" & sender.ToString, , 7, 1, "", True)
        End Try
    End Sub

    ''' <summary>
    ''' The second column of the chosen report row holds a node text. The matching tree node is
    ''' searched for and selected, which fires tv1_AfterSelect.
    ''' </summary>
    Private Sub lvReport_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvReport.DoubleClick
        Try
            Dim oSearchNode As TreeNode
            oSearchNode = SearchTreeNode(tv1, Trim(lvReport.SelectedItems(0).SubItems(1).Text), True)
            If Not (oSearchNode Is Nothing) Then
                SelectNode(oSearchNode)
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\lvReport_DoubleClick", "Sender:" & sender.ToString, , 7, 1, "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the product panel into update mode for the selected product and lists its current
    ''' children in lvComponent. These rows are the ones that Check_AfterSelect uses for duplicate
    ''' and removal checks.
    ''' </summary>
    Private Sub PUpdate()
        Try
            Dim yA As TreeNode
            yA = tv1.SelectedNode
            btnPAdd.Visible = False
            btnPUpdate.Visible = True
            grpProduct.Visible = True
            lblProductName.Text = yA.Text
            lblId.Text = yA.Tag
            Dim i As Integer
            'lvComponent
            For i = 0 To yA.Nodes.Count - 1
                ' Each row holds, in order: an empty first column, the Tag, the Text, the Name, a
                ' type (4 for Gray, otherwise 5), and -1.
                Dim o As New ListViewItem("", 0)
                Dim iType As Integer
                With yA.Nodes.Item(i)
                    o.SubItems.Add(.Tag)

                End With
                o.SubItems.Add(yA.Nodes.Item(i).Text)
                o.SubItems.Add(yA.Nodes.Item(i).Name)
                iType = IIf(yA.Nodes.Item(i).ForeColor = Color.Gray, 4, 5)
                o.SubItems.Add(iType)
                o.SubItems.Add(-1)
                lvComponent.Items.Add(o)
                Select Case iType
                    Case 4
                        ' Items.Item(i) is the row just added only while lvComponent was empty
                        ' before the loop.
                        lvComponent.Items.Item(i).ImageIndex = 1
                        lvComponent.Items.Item(i).ForeColor = Color.Gray
                    Case 5
                        lvComponent.Items.Item(i).ImageIndex = 3
                        lvComponent.Items.Item(i).ForeColor = Color.Orange
                End Select
            Next
            ' sC is cleared because the children already shown are existing parts. From here on it
            ' collects only new picks.
            sC = ""
            If lvComponent.Items.Count > 0 Then
                lvComponent.Items(lvComponent.Items.Count - 1).Selected = True
            Else
                txtCCount.Text = ""
                ' With no rows, the count box is cleared and moved to a fixed position.
                txtCCount.Top = 22
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\PUpdate", , , 7, 1, "", True)
        End Try
    End Sub

End Class
