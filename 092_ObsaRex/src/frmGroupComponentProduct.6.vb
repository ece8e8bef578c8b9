' Handles the button events of a form that keeps a tree of groups, components, services and
' products, and the list of parts for the selected item. Node colour and image index encode the
' item type: black and 0 for a group, blue and 1 for a component, green and 2 for a service, red
' and 3 for a product. Update, add and delete check access through clsPersonnelAccess, validate
' against the tree, call clsGroupComponentProduct, and then react to its result code ("Z", "Z1",
' "Z2", "Z4" or "Error"). Shared form state carries context between handlers: the current record
' id sits in lblId and txtName.Tag, the group chosen at load time sits in cmbGroupCd.Tag, and
' pending part picks sit in sC.
Imports NorvivexProducCodeDefine.clsModule

Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

#Region "event"

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            ' Nothing can be updated without a selected node. Update needs access level 2, the
            ' same level as add; delete needs level 3.
            If tv1.SelectedNode Is Nothing Then Exit Sub
            Dim acc As New DalteZa.clsPersonnelAccess
            If acc.AccessType(sUserAccess, Name, 2) = False Then Exit Sub
            Dim TNode As TreeNode = tv1.SelectedNode
            ' The edit fields must belong to the selected node. If the user moved the selection
            ' after loading a record, the update stops here so the wrong row is not overwritten.
            If lblId.Text <> TNode.Tag Then MsgBox("  lblId.Text <> TNode.Tag ") : Exit Sub

            ' Products go through PUpdate, which has its own editor, so none of the group or
            ' component logic below applies to them.
            If rbProduct.Checked = True Then Call PUpdate() : Exit Sub

            Dim sName As String = Trim(txtName.Text)
            Dim sMsg As String = ""
            If sName = "" Then
                msg.ShowMessage(0, ".لطفا نام را وارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtName.Focus()
                Exit Sub
            ElseIf (TNode.ForeColor = Color.Black And rbGroup.Checked = False) Or _
                (TNode.ForeColor = Color.Blue And rbComponent.Checked = False) Or _
                (TNode.ForeColor = Color.Green And rbService.Checked = False) Or _
                (TNode.ForeColor = Color.Red And rbProduct.Checked = False) Then
                ' A node that has children keeps its type. A component that any product uses
                ' cannot change type either, which Use_ComponentProduct checks with type 1.
                If tv1.SelectedNode.Nodes.Count > 0 Then
                    msg.ShowMessage(0, "بدلیل اینکه این گره درای زیر مجموعه می باشد بنابر این نوع آن قابل تغییرنمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                ElseIf TNode.ForeColor = Color.Blue Then
                    Dim Com As New DalteZa.clsGroupComponentProduct
                    If Com.Use_ComponentProduct(iUserId, sConnect, CType(TNode.Tag, Integer), 1) = True Then
                        msg.ShowMessage(0, ".به دلیل اینکه از این قطعه در محصول استفاده شده است شما قادر به تغییر نوع آن به گروه نمی باشید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        txtName.Focus()
                        Exit Sub
                    End If
                End If
                sMsg = " آيا براي ویرایش  ( " & txtName.Text & " ) اطمينان داريد؟  "
            End If
            ' A DialogResult.Yes from this custom dialog ends the update; any other result
            ' continues. When the type is not changing, sMsg is still empty here.
            If msg.ShowMessage(0, sMsg, "تغییر نام", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then Exit Sub
            ' Names must be unique among siblings. The node itself is skipped by comparing Tags,
            ' so saving a node with its own name passes. Root-level nodes have no parent and are
            ' not checked.
            If TNode.Level > 0 Then
                If TNode.Parent.Nodes.Count <> 0 Then
                    Dim i As Integer
                    For i = 0 To TNode.Parent.Nodes.Count - 1
                        If sName = Trim(TNode.Parent.Nodes(i).Text) And TNode.Tag <> TNode.Parent.Nodes(i).Tag Then
                            msg.ShowMessage(0, ". این نام قبلا به اين شاخه اضافه شده است , لطفا آنرا تغيير دهيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            txtName.Focus()
                            Exit Sub
                        End If
                    Next
                End If
            End If

            ' The type code and colour come from the radio buttons and default to group (0,
            ' black). The same pair is applied to the node after a successful save.
            Dim iType As Integer = 0
            Dim cColor As Color = Color.Black

            If rbComponent.Checked = True Then
                iType = 1 : cColor = Color.Blue
            ElseIf rbService.Checked = True Then
                iType = 2 : cColor = Color.Green
            ElseIf rbProduct.Checked = True Then
                iType = 3 : cColor = Color.Red
            End If

            ' When the combo shows the node's own id, the node keeps its current parent, or 0 at
            ' root level. Otherwise it moves under the selected item. Example: node 15 under
            ' parent 4 with 15 selected gives 4; with 9 selected it gives 9.
            Dim iNewParentId As Integer = 0
            If cmbGroupCd.SelectedItem = TNode.Tag Then
                If TNode.Level > 0 Then iNewParentId = CType(TNode.Parent.Tag, Integer)
            Else
                iNewParentId = CType(cmbGroupCd.SelectedItem, Integer)
            End If
            Dim sql As New DalteZa.clsGroupComponentProduct
            ' Price, guarantee, discount and description values are sent only while grp is
            ' enabled; otherwise they are sent as zeros and empty strings. Commas are stripped
            ' from the price, so "1,250,000" becomes 1250000.
            If grp.Enabled = True Then
                ' An empty dollar price is sent as 0. Non-numeric text makes Convert.ToInt32
                ' throw, which the Catch below logs.
                If txtBoxPriceInDollar.Text.Length = 0 Then
                    sResult = sql.Update(iUserId, sConnect, TNode.Tag, sName, iNewParentId, iType, CType(nGTime.Value, Int16), CType(Val(Replace(txtPrice.Text, ",", "")), Integer), CType(nDiscount.Value, Integer), IIf(chkService.Checked = True, 1, 0), Trim(txtDes.Text), Trim(txtNote.Text), IIf(chkWeb.Checked = True, 1, 0), 0)
                Else
                    sResult = sql.Update(iUserId, sConnect, TNode.Tag, sName, iNewParentId, iType, CType(nGTime.Value, Int16), CType(Val(Replace(txtPrice.Text, ",", "")), Integer), CType(nDiscount.Value, Integer), IIf(chkService.Checked = True, 1, 0), Trim(txtDes.Text), Trim(txtNote.Text), IIf(chkWeb.Checked = True, 1, 0), Convert.ToInt32(txtBoxPriceInDollar.Text))
                End If
            Else
                sResult = sql.Update(iUserId, sConnect, TNode.Tag, sName, iNewParentId, iType, 0, 0, 0, 0, "", "", IIf(chkWeb.Checked = True, 1, 0), 0)
            End If
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z"
                    ' cmbGroupCd.Tag holds the group set by btnNew_Click. If the selected parent
                    ' differs from it, the node may have moved, so the whole tree is rebuilt.
                    ' Otherwise only the node's text, image and colour are patched in place.
                    If cmbGroupCd.Tag <> cmbGroupCd.SelectedItem Then
                        Fill_tv1()
                        Exit Sub
                    Else
                        ' BeginUpdate and EndUpdate wrap the in-place changes so the tree redraws
                        ' once. Afterwards btnNew_Click clears the editor for the next entry.
                        tv1.BeginUpdate()
                        TNode.Text = sName
                        TNode.ImageIndex = iType
                        TNode.ForeColor = cColor
                        If TNode.Level > 0 Then cmbGroupCd.SelectedItem = TNode.Parent.Tag Else cmbGroupCd.SelectedItem = 0
                        tv1.EndUpdate()
                        btnNew_Click(sender, e)

                    End If
                Case "Z1"
                    msg.ShowMessage(0, ". مورد جستجو یافت نشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z2"
                    msg.ShowMessage(0, ". این نام قبلا وارد شده است", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End Select
            txtName.Focus()
        Catch ex As Exception
            ' Every exception is logged through bug.Save with the form title and handler name, and
            ' is not shown to the user.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnUpdate_Click", "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim acc As New DalteZa.clsPersonnelAccess
        If acc.AccessType(sUserAccess, Name, 2) = False Then Exit Sub
        ' With the product type checked, the product panel opens in add mode instead of the group
        ' or component add.
        If rbProduct.Checked = True Then btnPAdd.Visible = True : btnPUpdate.Visible = False : grpProduct.Visible = True : Exit Sub
        Call Add_GroupComponent()
    End Sub

    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpand.Click
        ' btnRoot_Click runs first, and the whole tree is then expanded; btnClose_Click collapses
        ' it the same way.
        Call btnRoot_Click(sender, e)
        tv1.ExpandAll()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call btnRoot_Click(sender, e)
        tv1.CollapseAll()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call Fill_tv1()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim acc As New DalteZa.clsPersonnelAccess
            ' Delete needs access level 3. The type comes from the checked radio button, not from
            ' the node's colour.
            If acc.AccessType(sUserAccess, Name, 3) = False Then Exit Sub
            Dim TNode As TreeNode = tv1.SelectedNode
            If TNode Is Nothing Then Exit Sub
            Dim sMsg As String = ""
            Dim iType As Integer = 0
            Dim sG As String = " گروه "
            If rbComponent.Checked = True Then
                sG = " قطعه ' " : iType = 1
            ElseIf rbService.Checked = True Then
                sG = " خدمات ' " : iType = 2
            ElseIf rbProduct.Checked = True Then
                sG = " محصول ' " : iType = 3
            End If
            Select Case iType 'delete group
                Case 0
                    ' GetNodeCount(True) counts descendants at every depth, so a group with any
                    ' child cannot be deleted. Components, services and products get no extra
                    ' check here.
                    If TNode.GetNodeCount(True) <> 0 Then
                        msg.ShowMessage(0, ".لطفاً ابتدا شاخه های این گروه را حذف نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Exit Sub
                    End If
                Case 1 'delete component

                Case 3 'delete porduct

            End Select

            If msg.ShowMessage(0, "آيا براي حذف " & sG & TNode.Text & " '  اطمينان داريد ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then Exit Sub
            Dim iGroupComponent As Integer = CType(TNode.Tag, Integer)
            Dim Com As New DalteZa.clsGroupComponentProduct
            ' Items that other products still use are refused before Delete is called. The "Z2"
            ' result below reports the same case if the server side detects it.
            If Com.Use_ComponentProduct(iUserId, sConnect, iGroupComponent, iType) = True Then
                msg.ShowMessage(0, ".بدلیل استفاده شدن در سایر محصولات قابل حذف نمی باشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            sResult = Com.Delete(iUserId, sConnect, iGroupComponent, iType)
            Select Case sResult
                Case "Z"
                    ' On success the node is removed from the tree locally, Root() runs, and the
                    ' type selection returns to group.
                    TNode.Remove()
                    Call Root()
                    rbGroup.Checked = True
                Case "Z4"
                    msg.ShowMessage(0, ".لطفاً ابتدا زیرشاخه های این شاخه را حذف نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z2"
                    msg.ShowMessage(0, ".بدلیل استفاده شدن در سایر محصولات قابل حذف نمی باشد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnDelete_Click", "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnAddComponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddComponent.Click
        Try

            ' An empty or zero count becomes 1 for every part added in this batch.
            If Val(txtCount.Text) = 0 Then txtCount.Text = 1
            ' sC holds picked items as "~"-separated records of "|"-separated fields. The loop
            ' stops one element short of the split, so the text after the last "~" is skipped.
            ' Example: "12|Bolt|a|1|b~" splits into two elements and only the first is processed.
            Dim sArrPers() As String = Split(sC, "~")

            Dim sArr() As String
            Dim i, j As Integer

            For j = 0 To UBound(sArrPers) - 1
                sArr = Split(sArrPers(j), "|")
                ' Only records with exactly five fields (UBound 4) are used. Field 0 is the id, 1
                ' the name, 3 the type, and 4 is copied into the list unchanged.
                If UBound(sArr) = 4 Then

                    ' A product (type 3) cannot be added as a part when it already contains the
                    ' current item as a component. Any result other than "Z1" (not found) or
                    ' "Error" means a matching row exists, and the batch stops.
                    If CType(sArr(3), Double) = 3 Then
                        Dim sql As New DalteZa.clsGenaral
                        sResult = sql.GeneralQuery_asM(iUserId, sConnect, "select iCount M from tblIMS_ProductComponentR where iProductId=" & Val(sArr(0)) & " and iComponentId=" & Val(lblId.Text))
                        If sResult <> "Z1" And sResult <> "Error" Then
                            msg.ShowMessage(0, sArr(1) & ".این محصول خود قطعه ای از محصول مورد نظر می باشد و لذا قابل اضافه شدن نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        End If
                    End If

                    ' Columns after the empty first one are id, name, count, type and the fifth
                    ' field. The type then sets the icon and colour: 1 blue, 3 red, 4 gray, 5
                    ' orange. Any other type keeps the defaults.
                    Dim itmx As New ListViewItem("", 0)
                    itmx.SubItems.Add(sArr(0))
                    itmx.SubItems.Add(sArr(1))
                    itmx.SubItems.Add(txtCount.Text)
                    itmx.SubItems.Add(sArr(3))
                    itmx.SubItems.Add(sArr(4))
                    lvComponent.Items.Add(itmx)
                    i = lvComponent.Items.Count - 1
                    Select Case sArr(3)
                        Case 1
                            lvComponent.Items(i).ImageIndex = 1
                            lvComponent.Items(i).ForeColor = Color.Blue
                        Case 3
                            lvComponent.Items(i).ImageIndex = 3
                            lvComponent.Items(i).ForeColor = Color.Red
                        Case 4
                            lvComponent.Items(i).ImageIndex = 1
                            lvComponent.Items(i).ForeColor = Color.Gray
                        Case 5
                            lvComponent.Items(i).ImageIndex = 3
                            lvComponent.Items(i).ForeColor = Color.Orange
                    End Select
                End If
            Next
            ' sC is cleared so the next click starts with a fresh selection, and the last row
            ' added is selected.
            sC = ""
            Dim iCount As Integer = lvComponent.Items.Count
            If iCount > 0 Then lvComponent.Items(iCount - 1).Selected = True

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnAddComponent_Click", "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnDeleteP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteP2.Click
        Try
            ' A DialogResult.Yes from this dialog cancels the delete. If P2 holds no image,
            ' nothing is deleted.
            If msg.ShowMessage(0, "آيا براي حذف تصویر شماره 2 اطمينان داريد؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then Exit Sub
            If P2.Image Is Nothing Then Exit Sub
            ' The image is disposed before its file is deleted, so the picture box no longer holds
            ' the file open. The chPic2 column for the record in txtName.Tag is then cleared.
            P2.Image.Dispose()
            P2.Image = Nothing
            System.IO.File.Delete(sImagePath & sImageName2)
            Dim sql As New DalteZa.clsGenaral
            sql.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set chPic2='' where iId=" & Val(txtName.Tag))
            PicSmall.Visible = True
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnDeleteP2_Click", "", "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnChangePlace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePlace.Click
        Try
            ' Opens the swap panel and resets both slots, with tags at 0 and texts empty.
            ' btnChange_Click later requires both names to be filled.
            grpChangePlace.Visible = True
            lblParentId1.Tag = 0
            lblParentId2.Tag = 0
            lblN1.Text = ""
            lblN2.Text = ""
            lblId1.Text = ""
            lblId1.Tag = 0
            lblId2.Text = ""
            lblId2.Tag = 0
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnChangePlace_Click", "", "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Try

            Dim sql As New DalteZa.clsGenaral
            ' The swap runs only while grpChangePlace.Tag is 0.
            If grpChangePlace.Tag = 0 Then
                If lblN1.Text = "" Or lblN2.Text = "" Then
                    msg.ShowMessage(0, "لطفآً هر دو مورد را وارد نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
                ' Swaps the positions of two records. Record 2 (lblId2.Text) takes the parent and
                ' tree id of record 1, then record 1 takes those of record 2. The second update
                ' runs only if the first returns "Z".
                Dim s As String = sql.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set iParentId=" & Val(lblParentId1.Tag) & ",iTreeId=" & Val(lblId1.Tag) & " where iId=" & Val(lblId2.Text))
                Select Case s
                    Case "Error"
                        msg.ShowMessage(0, "بروز خطا", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Exit Sub
                    Case "Z"
                        ' Example: A is id 10 with parent 3 and tree 7, and B is id 20 with parent
                        ' 5 and tree 8. After both updates, B has parent 3 and tree 7, and A has
                        ' parent 5 and tree 8.
                        s = sql.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set iParentId=" & Val(lblParentId2.Tag) & ",iTreeId=" & Val(lblId2.Tag) & " where iId=" & Val(lblId1.Text))
                        Select Case s
                            Case "Error"
                                msg.ShowMessage(0, "بروز خطا", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                Exit Sub
                        End Select
                        msg.ShowMessage(0, "عمل انتقال با موفقیت انجام شد", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        grpChangePlace.Visible = False
                        ' After a successful swap the panel closes and the tree is reloaded from
                        ' the database.
                        btnRefresh_Click(sender, e)
                End Select
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnChange_Click", "", "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        grpChangePlace.Visible = False
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' txtName.Tag is read before Clear() runs, so the group of the record just edited can
            ' be preselected again. Storing it in cmbGroupCd.Tag gives btnUpdate_Click its
            ' reference for detecting a parent change.
            Dim iGroupCd As String = txtName.Tag
            Call Clear()
            If iGroupCd <> 0 Then cmbGroupCd.SelectedItem = iGroupCd : cmbGroupCd.Tag = iGroupCd
            lblId.Text = ""
            ' In new-record mode only Add is enabled, and txtName.Tag = 0 marks that no record is
            ' loaded.
            btnDelete.Enabled = False
            btnUpdate.Enabled = False
            btnAdd.Enabled = True
            txtName.Tag = 0
            txtName.Focus()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnNew_Click", "", "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnProductCode_Click(sender As System.Object, e As System.EventArgs) Handles btnProductCode.Click
        Try
            ' The selected node's Tag must be an integer id. Any exception here is logged,
            ' not shown to the user.
            Dim productCode = GetProductCodeList(CInt(tv1.SelectedNode.Tag.ToString()))
            ' The code editor dialog gets the connection, the selected node's id and its text. It
            ' runs modally and is disposed afterwards, and the product codes are then reloaded.
            Dim frmMain As New NorvivexProducCodeDefine.frmMain(sConnect, Convert.ToInt32(tv1.SelectedNode.Tag), tv1.SelectedNode.Text)
            frmMain.ShowDialog()
            frmMain.Dispose()
            LoadProductCode()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnProductCode_Click", "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub

#End Region

End Class
