' Handles the product part of a group/component/product editor: it switches entry modes, builds a
' product's component list from a checkable tree, saves that list, and turns web publishing on or
' off. Each mode radio button sets the name label, name colour, mode picture and panels. In
' tv1_BeforeCheck, node colour decides which nodes can be checked; checking adds a record to sC
' and unchecking removes that record and the matching lvComponent row. Add_Product and
' Update_Product turn lvComponent into an "id|count~" string for Product_Save and react to its
' string result codes, where "Z" hides grpProduct, reloads the tree and returns to group mode.
Imports System.IO
Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the access check and confirmation, updates the product's own row, then deletes its
    ''' stored components and saves the list rebuilt from lvComponent. The delete runs before the
    ''' save, so an empty lvComponent leaves the product with no components and is reported as
    ''' success ("Z").
    ''' </summary>
    Private Sub Update_Product()
        Try
            Dim clspa As New DalteZa.clsPersonnelAccess
            ' Access level 2 is required; without it the method returns with no message.
            If clspa.AccessType(sUserAccess, Me.Name, 2) = False Then
                Exit Sub
            End If
            ' If ShowMessage returns DialogResult.Yes, nothing is changed.
            If msg.ShowMessage(0, "آيا براي ویرایش این محصول اطمینان داريد؟", " ویرایش", "خير", "بلي") = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            Dim sCId, i As Integer
            Dim sNewC As String = ""
            ' Val returns 0 for an empty or non-numeric lblId.
            sCId = Val(lblId.Text)

            Dim clsGC As New DalteZa.clsGroupComponentProduct
            sResult = ""
            ' The two calls differ only in the last argument: 0 when the dollar box is empty,
            ' otherwise Convert.ToInt32 of its text. Text such as "1.5" or "abc" throws, and the
            ' Catch logs it. Commas are stripped from the price, so "1,250,000" is passed as
            ' 1250000.
            If txtBoxPriceInDollar.Text.Length = 0 Then
                sResult = clsGC.Update(iUserId, sConnect, sCId, txtName.Text, cmbGroupCd.SelectedItem, 3, nGTime.Value, Val(Replace(txtPrice.Text, ",", "")), nDiscount.Value, IIf(chkService.Checked, 1, 0), Trim(txtDes.Text), Trim(txtNote.Text), IIf(chkWeb.Checked, 1, 0), 0)
            Else
                sResult = clsGC.Update(iUserId, sConnect, sCId, txtName.Text, cmbGroupCd.SelectedItem, 3, nGTime.Value, Val(Replace(txtPrice.Text, ",", "")), nDiscount.Value, IIf(chkService.Checked, 1, 0), Trim(txtDes.Text), Trim(txtNote.Text), IIf(chkWeb.Checked, 1, 0), Convert.ToInt32(txtBoxPriceInDollar.Text))
            End If

            ' "Z" and any unlisted result go on to the component save; "Error", "Z1" and "Z2" stop
            ' the update after a message.
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد")
                    Exit Sub
                Case "Z"
                Case "Z1"
                    msg.ShowMessage(0, ". این محصول یافت نشد", "خطا", "تاًييد")
                    Exit Sub
                Case "Z2"
                    msg.ShowMessage(0, ". نام این محصول تکراری می باشد لطفآً آنرا تغییر دهید", "خطا", "تاًييد")
                    txtName.Focus()
                    Exit Sub
                Case Else
            End Select

            ' This result is replaced further down without being checked.
            sResult = clsGC.Delete_ComponentOfProduct(iUserId, sConnect, sCId)
            ' SubItems(1) holds the component id and SubItems(3) its count. Two rows (12, count 2)
            ' and (40, count 1) give "12|2~40|1~".
            For i = 0 To lvComponent.Items.Count - 1
                sNewC = sNewC & lvComponent.Items(i).SubItems(1).Text & "|" & lvComponent.Items(i).SubItems(3).Text & "~"
            Next i
            If sNewC = "" Then
                sResult = "Z"
            Else
                sResult = clsGC.Product_Save(iUserId, sConnect, sCId, sNewC)
            End If

            ' "Z" is the only success; any other string not listed is shown at the front of the
            ' message and stops the method.
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد")
                    Exit Sub
                Case "Z2"
                    msg.ShowMessage(0, ".اين قطعه قبلا به این محصول اضافه شده است . لطفا آنرا تغيير دهيد", "خطا", "تاًييد")
                    txtName.Focus()
                    Exit Sub
                Case "Z"
                    ' Hiding grpProduct raises grpProduct_VisibleChanged, which shows grpButton
                    ' again and turns off tree checkboxes. Fill_tv1 then reloads the tree, and
                    ' checking rbGroup moves the form to group mode.
                    grpProduct.Visible = False
                    Fill_tv1()
                    rbGroup.Checked = True
                Case Else
                    msg.ShowMessage(0, sResult & ".این محصول خود قطعه ای از محصول مورد نظر می باشد و لذا قابل اضافه شدن نمی باشد ", "خطا", "تاًييد")
                    Exit Sub
            End Select
        Catch ex As Exception
            ' Errors are logged with the form title and method name; no message is shown to the
            ' user.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Update_Product")
        End Try
    End Sub

    ''' <summary>
    ''' Group mode disables grp and hides grpProduct.
    ''' </summary>
    Private Sub rbGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGroup.CheckedChanged
        Try
            If rbGroup.Checked Then
                lblName.Text = "نام گروه"
                txtName.ForeColor = Color.Black
                btnAdd.Enabled = True
                Pic0.Visible = True
                Pic1.Visible = False
                Pic2.Visible = False
                Pic3.Visible = False
                grpProduct.Visible = False
                grp.Enabled = False
                txtName.Focus()
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\rbGroup_CheckedChanged")
        End Try
    End Sub

    Private Sub rbComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComponent.CheckedChanged
        Try
            If rbComponent.Checked Then
                lblName.Text = "نام قطعه"
                txtName.ForeColor = Color.Blue
                btnAdd.Enabled = True
                Pic0.Visible = False
                Pic1.Visible = True
                Pic2.Visible = False
                Pic3.Visible = False
                grpProduct.Visible = False
                grp.Enabled = True
                txtName.Focus()
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\rbComponent_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other modes, product mode leaves grpProduct as it is and disables btnUpdate and
    ''' btnDelete.
    ''' </summary>
    Private Sub rbProduct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProduct.CheckedChanged
        Try
            If rbProduct.Checked Then
                lblName.Text = "نام محصول"
                txtName.ForeColor = Color.Red
                btnAdd.Enabled = True
                btnUpdate.Enabled = False
                btnDelete.Enabled = False
                Pic0.Visible = False
                Pic1.Visible = False
                Pic2.Visible = False
                Pic3.Visible = True
                grp.Enabled = True
                txtName.Focus()
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\rbProduct_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Node ForeColor decides the outcome. Black, gray, orange and green nodes can never be
    ''' checked. Blue nodes are tracked as type 1. Red nodes are tracked as type 3, except the
    ''' product now open (Tag equals lblId), which cannot be added to itself. Any other colour is
    ''' neither cancelled nor tracked.
    ''' </summary>
    Private Sub tv1_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tv1.BeforeCheck
        Try
            Dim iSType As Integer = 1
            Select Case e.Node.ForeColor
                Case Color.Black, Color.Gray, Color.Orange, Color.Green
                    e.Cancel = True
                    Exit Sub
                Case Color.Blue

                Case Color.Red
                    If e.Node.Tag = lblId.Text Then
                        e.Cancel = True
                        Exit Sub
                    Else
                        iSType = 3
                    End If
                Case Else
                    Exit Sub
            End Select
            ' BeforeCheck sees the state before the change, so Checked = True means the user is
            ' unchecking.
            If e.Node.Checked Then
                ' Adding "~" in front means a match can only start at a record boundary. Example:
                ' with sC = "5|Bolt|1|1|0~9|Nut|2|1|3~", unchecking 9/Nut finds iP = 14. Left
                ' keeps "5|Bolt|1|1|0~", and Mid resumes after the "~" that ends the Nut record,
                ' so sC becomes "5|Bolt|1|1|0~".
                Dim iP As Integer = InStr("~" & sC, "~" & e.Node.Tag & "|" & e.Node.Text & "|")
                If iP > 0 Then sC = Strings.Left(sC, iP - 1) & Mid(sC, InStr(iP, sC, "~") + 1)
                Dim nC As Integer
                ' Only the first row with a matching id is removed. Selecting the last remaining
                ' row then moves txtCCount to that row through SelectedIndexChanged.
                For nC = 0 To lvComponent.Items.Count - 1
                    If lvComponent.Items(nC).SubItems(1).Text = e.Node.Tag Then
                        lvComponent.Items(nC).Remove()
                        If lvComponent.Items.Count > 0 Then
                            lvComponent.Items(lvComponent.Items.Count - 1).Selected = True
                        Else
                            txtCCount.Text = ""
                        End If
                        Exit Sub
                    End If
                Next
            Else
                'chek componetn twise in a product  
                Dim nC As Integer
                ' A component already in the list cannot be added twice, so the check is
                ' cancelled.
                For nC = 0 To lvComponent.Items.Count - 1
                    If lvComponent.Items(nC).SubItems(1).Text = e.Node.Tag Then
                        e.Cancel = True
                        msg.ShowMessage(0, ".این قطعه در این محصول وجود دارد", "خطا", "تاًييد")
                        Exit Sub
                    End If
                Next

                'check this product is component of selected productor not
                If iSType = 3 Then
                    Dim clsCC As New DalteZa.clsGenaral
                    sResult = clsCC.GeneralQuery_asM(iUserId, sConnect, "select iCount M from tblIMS_ProductComponentR where iProductId=" & Val(e.Node.Tag) & " and iComponentId=" & Val(lblId.Text))
                    If sResult <> "Z1" And sResult <> "Error" Then
                        msg.ShowMessage(0, ".این محصول خود قطعه ای از محصول مورد نظر می باشد و لذا قابل اضافه شدن نمی باشد ", "خطا", "تاًييد")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                ' Record layout is tag|text|count|type|node index~, with the count taken from
                ' txtCount when the node is checked.
                sC = sC & e.Node.Tag & "|" & e.Node.Text & "|" & txtCount.Text & "|" & iSType & "|" & e.Node.Index & "~"

            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\tv1_BeforeCheck", "Sender:" & sender.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves components for a new product. If lblId is empty, Add_GroupComponent runs first, and
    ''' sCId is then read straight from lblId. An empty or non-numeric value there makes the
    ''' implicit conversion throw, which the Catch logs.
    ''' </summary>
    Private Sub Add_Product()
        Try
            Dim clspa As New DalteZa.clsPersonnelAccess
            If clspa.AccessType(sUserAccess, Me.Name, 2) = False Then
                Exit Sub
            End If
            Dim sCId As Integer = 0
            Dim sNewC As String = ""
            If lblId.Text = "" Then 'this product is component of another component
                Add_GroupComponent()
                sCId = lblId.Text
            Else
                sCId = Val(lblId.Text)
            End If
            Dim i As Integer
            ' Uses the same "id|count~" layout as Update_Product.
            For i = 0 To lvComponent.Items.Count - 1
                sNewC = sNewC & lvComponent.Items(i).SubItems(1).Text & "|" & lvComponent.Items(i).SubItems(3).Text & "~"
            Next i
            If sNewC = "" Then
                sResult = "Z"
            Else
                Dim clsGC As New DalteZa.clsGroupComponentProduct
                sResult = clsGC.Product_Save(iUserId, sConnect, sCId, sNewC)
            End If
            ' Result codes are handled the same way as in the second Select of Update_Product.
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد")
                    Exit Sub
                Case "Z2"
                    msg.ShowMessage(0, ".اين قطعه قبلا به این محصول اضافه شده است . لطفا آنرا تغيير دهيد", "خطا", "تاًييد")
                    txtName.Focus()
                    Exit Sub
                Case "Z"
                    grpProduct.Visible = False
                    Fill_tv1()
                    rbGroup.Checked = True
                Case Else
                    msg.ShowMessage(0, sResult & ".این محصول خود قطعه ای از محصول مورد نظر می باشد و لذا قابل اضافه شدن نمی باشد ", "خطا", "تاًييد")
                    Exit Sub
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Add_Product")
        End Try
    End Sub

    Private Sub lvComponent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvComponent.SelectedIndexChanged
        If lvComponent.SelectedItems.Count > 0 Then
            ' txtCCount sits over the selected row's count cell, using 22 pixels of offset plus 17
            ' per row. The row at index 3 puts it at Top = 73.
            txtCCount.Top = 22 + (lvComponent.SelectedItems(0).Index * 17)
            txtCCount.Text = lvComponent.Items(lvComponent.SelectedItems(0).Index).SubItems(3).Text
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form. Up and Down first write the edited count to the current row and then
    ''' move the selection, which moves the box through SelectedIndexChanged. On the first or last
    ''' row nothing is written.
    ''' </summary>
    Private Sub txtCCount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCCount.KeyDown
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Escape
                    Me.Close()
                Case Windows.Forms.Keys.Up
                    If lvComponent.SelectedItems.Count > 0 Then
                        If lvComponent.SelectedItems(0).Index > 0 Then
                            ' Empty, zero or non-numeric text is stored as 1 (Val("") is 0).
                            lvComponent.SelectedItems(0).SubItems(3).Text = IIf(Val(txtCCount.Text) = 0, 1, txtCCount.Text)
                            lvComponent.Items(lvComponent.SelectedItems(0).Index - 1).Selected = True
                        End If
                    End If
                Case Windows.Forms.Keys.Down
                    If lvComponent.SelectedItems.Count > 0 Then
                        If lvComponent.SelectedItems(0).Index < lvComponent.Items.Count - 1 Then
                            lvComponent.SelectedItems(0).SubItems(3).Text = IIf(Val(txtCCount.Text) = 0, 1, txtCCount.Text)
                            lvComponent.Items(lvComponent.SelectedItems(0).Index + 1).Selected = True
                        End If
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\txtCCount_KeyDown", "Sender:" & sender.ToString)
        End Try
    End Sub

    Private Sub txtCCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCCount.LostFocus
        If lvComponent.SelectedItems.Count > 0 Then
            ' Writes the text exactly as typed, without the zero-to-one rule used by the arrow
            ' keys.
            lvComponent.Items(lvComponent.SelectedItems(0).Index).SubItems(3).Text = txtCCount.Text
        End If
    End Sub

    Private Sub txtCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCount.KeyPress, txtCCount.KeyPress
        ' Both count boxes share the IsNo key filter, given the key's character code.
        IsNo(Asc(e.KeyChar), e)
    End Sub

    Private Sub grpProduct_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpProduct.VisibleChanged
        Try
            ' Opening the component panel resets it: count defaults to 1, the list is cleared,
            ' txtCCount goes back to the first-row position, and tree checkboxes turn on.
            ' btnPDelete follows btnPUpdate's enabled state.
            If grpProduct.Visible Then
                lblProductName.Text = ""
                txtCount.Text = 1
                lvComponent.Items.Clear()
                txtCCount.Top = lvComponent.Location.Y + 22
                txtCCount.Text = ""
                tv1.CheckBoxes = True
                grpButton.Visible = False
                btnPDelete.Enabled = btnPUpdate.Enabled
            Else
                grpButton.Visible = True
                tv1.CheckBoxes = False
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\grpProduct_VisibleChanged", "Sender:" & sender.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' CheckBoxes is a TreeView-wide setting, so one node's colour switches checkboxes for the
    ''' whole tree: on for blue or red, off otherwise.
    ''' </summary>
    Private Sub Node_CheckBox(ByVal node As TreeNode)
        Select Case node.ForeColor
            Case Color.Blue, Color.Red
                node.TreeView.CheckBoxes = True
            Case Else
                node.TreeView.CheckBoxes = False
        End Select

    End Sub

    Private Sub cmbGroupCd_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroupCd.SelectedIndexChanged
        ' The code combo and the name combo stay on the same index. Each assignment raises the
        ' other handler once, and the echo stops because the index already matches.
        cmbGroup.SelectedIndex = cmbGroupCd.SelectedIndex
    End Sub

    Private Sub cmbGroup_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbGroup.KeyUp
        ' Search-as-you-type is delegated to ComboSearch on each key release.
        ComboSearch(sender, e)
    End Sub

    Private Sub cmbGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.SelectedIndexChanged
        cmbGroupCd.SelectedIndex = cmbGroup.SelectedIndex
    End Sub

    Private Sub rbService_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbService.CheckedChanged
        Try
            If rbService.Checked Then
                lblName.Text = "نام خدمات"
                txtName.ForeColor = Color.Green
                btnAdd.Enabled = True
                Pic0.Visible = False
                Pic1.Visible = False
                Pic2.Visible = True
                Pic3.Visible = False
                grpProduct.Visible = False
                grp.Enabled = True
                txtName.Focus()
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\rbService_CheckedChanged", "Sender:" & sender.ToString)
        End Try
    End Sub

    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrice.KeyPress
        IsNo(Asc(e.KeyChar), e)

    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        ' Reformats with thousands separators after each edit, for example "1250000" becomes
        ' "1,250,000", and puts the caret at the end. The custom format "###,###" turns 0 into an
        ' empty string, so typing "0" clears the box. The reassignment raises TextChanged again
        ' but produces the same text, so the formatting stops there.
        Dim sMoney As String = Trim(txtPrice.Text)
        If sMoney <> "" Then
            sMoney = Replace(sMoney, ",", "")
            txtPrice.Text = Val(sMoney).ToString("###,###")
            txtPrice.Select(txtPrice.Text.Length, 1)
        End If
    End Sub

    Private Sub chkWeb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWeb.CheckedChanged
        Try
            ' The web and image panels follow the checkbox every time. Database changes happen
            ' only when not loading (bLoad False) and txtName.Tag is non-zero.
            grpWeb.Enabled = chkWeb.Checked
            grpImage.Enabled = chkWeb.Checked
            If bLoad = False And txtName.Tag <> 0 Then
                If chkWeb.Checked = False Then
                    ' Choosing the DialogResult.Yes answer re-checks the box. That re-enters this
                    ' handler with Checked True, so the Else branch also runs.
                    If msg.ShowMessage(0, "آيا براي حذف اطلاعات سایت اطمينان داريد؟", "حذف", "خير", "بلي") = Windows.Forms.DialogResult.Yes Then
                        chkWeb.Checked = True
                        Exit Sub
                    End If
                    PicBig.Visible = True
                    PicSmall.Visible = True

                    Dim clg As New DalteZa.clsGenaral
                    ' Image files are deleted by joining sImagePath with the stored names; blank
                    ' names are skipped.
                    If Trim(sImageName1) <> "" Then File.Delete(sImagePath & sImageName1)
                    If Trim(sImageName2) <> "" Then File.Delete(sImagePath & sImageName2)
                    ' Clears the web flag and both picture names, then removes the product's rows
                    ' from both web info tables, all keyed by the id in txtName.Tag.
                    clg.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set bWebShow=0,chPic1='',chPic2='' where iId=" & Val(txtName.Tag))
                    clg.ExecuteQuery(iUserId, sConnect, "DELETE FROM tblIMS_WebInf1 where iProductId=" & Val(txtName.Tag))
                    clg.ExecuteQuery(iUserId, sConnect, "Delete  from tblIMS_WebInf2 where iProductId=" & Val(txtName.Tag))
                    dgW1.Rows.Clear()
                    dgW2.Rows.Clear()
                Else
                    Dim clg As New DalteZa.clsGenaral
                    clg.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set bWebShow=1 where iId=" & Val(txtName.Tag))
                    ' Adds twelve fixed specification labels to dgW2, each with empty first and
                    ' third cells for the user to fill.
                    dgW2.Rows.Add("", "سازنده", "")
                    dgW2.Rows.Add("", "مدل", "")
                    dgW2.Rows.Add("", "نوع دستگاه", "")
                    dgW2.Rows.Add("", "نوع جعبه", "")
                    dgW2.Rows.Add("", "ابعاد", "")
                    dgW2.Rows.Add("", "نوع ورودی", "")
                    dgW2.Rows.Add("", "تعداد ورودی", "")
                    dgW2.Rows.Add("", "نرم افزار کنترلی", "")
                    dgW2.Rows.Add("", "ملزومات سخت افزاری", "")
                    dgW2.Rows.Add("", "سیستم عامل", "")
                    dgW2.Rows.Add("", "قیمت", "")
                    dgW2.Rows.Add("", "گارانتی", "")
                End If
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\chkWeb_CheckedChanged", "Sender:" & sender.ToString)
        End Try
    End Sub

    Private Sub dgW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgW1.CellContentClick

    End Sub

End Class
