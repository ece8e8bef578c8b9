' Saves the company or person being edited on this form and keeps the tree, the company lists and
' the result grid in step with it. The form's toolbar buttons reset the form, expand or collapse
' the tree, export, import, open daily work or resize the two grids. Save_Mode checks the name and
' phones, copies any newly chosen attachment into a folder named after the record, and removes the
' file it replaced. It then calls clsCompanyPerson.Save or Update, depending on whether lblId is
' empty. Coded replies stop with a message, and any other reply is treated as the record id.
' bChange is shared with btnNew_Click, which may call Save_Mode before it resets the form.
Imports System.IO
Imports DalteZa
Imports DalteZa.clsPersonnelAccess

Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form

#Region "Save_Mode and Refresh_dgNo()"

    Private Sub Save_Mode()
        Dim bSave As Boolean = True
        Try
            ' bChange is cleared before the access check, so even a denied or failed save keeps
            ' btnNew_Click from asking again.
            bChange = False
            Dim clAccess As New clsPersonnelAccess
            ' Users without Change rights for this form leave here silently, with no message.
            If Not clAccess.AccessType(sUserAccess, "frmCompanyPerson", enumAccess.Change) Then Exit Sub

            ' check for correction company name  
            Dim sNewName As String = Trim(txtName.Text)
            ' Collapses runs of spaces one pair at a time until none remain, so "A   B" becomes "A
            ' B". The collapsed name is what gets checked, stored and shown.
            While InStr(sNewName, "  ")
                sNewName = Replace(sNewName, "  ", " ")
            End While
            ' Only the message differs here: a company asks for the company name, a person for the
            ' family name.
            If sNewName = "" Then
                If rbC.Checked Then
                    msg.ShowMessage(0, ".لطفاًً نام شرکت را وارد نماييد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Else
                    msg.ShowMessage(0, ".لطفاًً نام خانوادگی را وارد نماييد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                End If
                txtName.Focus()
                Exit Sub
            End If

            ' All ten phone boxes empty blocks saving only for a company. A person may be saved
            ' with no phone.
            If tTel1.Text = "" And tTel2.Text = "" And tTel3.Text = "" And tTel4.Text = "" And tTel5.Text = "" And _
               tTel6.Text = "" And tTel7.Text = "" And tTel8.Text = "" And tTel9.Text = "" And tTel10.Text = "" Then
                If rbC.Checked Then
                    msg.ShowMessage(0, ".لطفاًً شماره تلفن شرکت را وارد نماييد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    tTel1.Focus()
                    Exit Sub
                End If
            End If

            ' check for correction File name and Save file  in folder 
            Dim iVal As String = lblA.Text
            ' lblA holds the attachment path now chosen and lblATemp the stored file name. They
            ' differ only when a new file was picked or the attachment was cleared.
            Dim iValTemp As String = lblATemp.Text
            ' Attachments live in one folder per record, built from the raw txtName text (not the
            ' collapsed name) plus the second name.
            Dim sFolder_Name As String = Trim(txtName.Text & " " & txtPFName.Text)

            Dim cg As New clsGenaral

            If iVal <> iValTemp Then
                If iVal <> "" Then
                    Dim sNames As String() = Split(iVal, "\")
                    ' Keeps only the file name after the last backslash.
                    iVal = sNames(UBound(sNames))
                    Try
                        If Not File.Exists(Me.sFilePath & sFolder_Name) Then
                            Directory.CreateDirectory(Me.sFilePath & sFolder_Name)
                        End If
                        ' The stored name gets a user and date prefix, and underscores in the
                        ' original name become hyphens, e.g. scan_1.pdf turns into
                        ' user__date_scan-1.pdf.
                        iVal = sLatinUserName & "__" & iFarsiDate & "_" & Replace(iVal, "_", "-")
                        ' The copy overwrites a same-named file. Both labels are then set to the
                        ' stored name, so a later save finds them equal and skips this whole step.
                        File.Copy(lblA.Text, Me.sFilePath & sFolder_Name & "\" & iVal, True)
                        lblA.Text = iVal
                        lblATemp.Text = iVal
                    Catch ex As Exception
                        ' A failed copy is logged and the record is not saved at all.
                        bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSave_Click-File.Copy", "", "", 7, 0, "", True, 0)
                        Exit Sub
                    End Try
                End If

                ' Delete File on System.(Delete File oF Database By Save Routine)
                If iValTemp <> "" And iValTemp <> iVal Then
                    ' Runs when the attachment was replaced or cleared (iVal is "" then). It
                    ' counts active tblIMS_Work rows using the old name; a reply of "0", "1" or
                    ' "Z1" lets the file be deleted, so a file used by two or more active rows
                    ' stays on disk.
                    sResult = cg.GeneralQuery_asM(iUserId, sConnect, "SELECT COUNT(*) as M FROM tblIMS_Work where chFilePath='" & Replace(iValTemp, "'", "''") & "' and bDelete=0 ")
                    If sResult = "1" Or sResult = "0" Or sResult = "Z1" Then
                        File.Delete(Me.sFilePath & sFolder_Name & "\" & iValTemp)
                    End If
                End If
            End If

            Dim clCPerson As New clsCompanyPerson

            ' Two letter variants are mapped to one form, so the name is stored with a single
            ' spelling whichever variant was typed.
            sNewName = Replace(sNewName, "ی", "ي")
            sNewName = Replace(sNewName, "ك", "ک")
            ' An empty lblId means a new record. Save and Update take the same arguments, except
            ' that Update also gets the id.
            If lblId.Text = "" Then 'new person
                ' Unselected combos are sent as -1, and the company link is sent as 0 when cmbC is
                ' hidden. rbC becomes 1 for a company and 0 for a person, and a non-numeric
                ' customer number becomes 0 through Val. cmbCType sends its index as it stands.
                sResult = clCPerson.Save(iUserId, sConnect, sNewName, Trim(txtPFName.Text), IIf(cmbCJobGroupCd.SelectedIndex = -1, -1, cmbCJobGroupCd.SelectedItem), cmbCType.SelectedIndex, IIf(cmbCityCd.SelectedIndex = -1, -1, cmbCityCd.SelectedItem), txtFax.Text, _
                                         txtMobile.Text, txtE_Mail.Text, txtWeb_Page.Text, txtPostalCode.Text, txtAddress.Text, txtNote.Text, _
                                         iFarsiDate, tTel1.Text, tTel2.Text, tTel3.Text, tTel4.Text, tTel5.Text, tTel6.Text, tTel7.Text, _
                                         tTel8.Text, tTel9.Text, tTel10.Text, IIf(rbC.Checked, 1, 0), IIf(cmbC.Visible, cmbCCd.SelectedItem, 0), _
                                         IIf(cmbPJobTitleCd.SelectedIndex = -1, -1, cmbPJobTitleCd.SelectedItem), Val(txtCustNo.Text), _
                                         IIf(cmbCustLevelCd.SelectedIndex = -1, -1, cmbCustLevelCd.SelectedItem), iVal)
            Else ' modify
                sResult = clCPerson.Update(iUserId, sConnect, Val(lblId.Text), sNewName, Trim(txtPFName.Text), IIf(cmbCJobGroupCd.SelectedIndex = -1, -1, cmbCJobGroupCd.SelectedItem), cmbCType.SelectedIndex, IIf(cmbCityCd.SelectedIndex = -1, -1, cmbCityCd.SelectedItem), txtFax.Text, _
                                           txtMobile.Text, txtE_Mail.Text, txtWeb_Page.Text, txtPostalCode.Text, txtAddress.Text, txtNote.Text, _
                                            iFarsiDate, tTel1.Text, tTel2.Text, tTel3.Text, tTel4.Text, tTel5.Text, tTel6.Text, tTel7.Text, _
                                            tTel8.Text, tTel9.Text, tTel10.Text, IIf(rbC.Checked, 1, 0), IIf(cmbC.Visible, cmbCCd.SelectedItem, 0), _
                                            IIf(cmbPJobTitleCd.SelectedIndex = -1, -1, cmbPJobTitleCd.SelectedItem), Val(txtCustNo.Text), _
                                            IIf(cmbCustLevelCd.SelectedIndex = -1, -1, cmbCustLevelCd.SelectedItem), iVal)
            End If

            ' check the result
            ' message for this CellPhoneNo
            If InStr(sResult, "Z3|") Then
                ' A "Z3|" reply carries the owner of a phone number already in use. The prefix is
                ' stripped, the rest is shown, and the save path ends.
                sResult = Replace(sResult, "Z3|", "")
                msg.ShowMessage(0, " این شماره تلفن متعلق به  " & sResult & " می باشد", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If

            Select Case sResult
                ' "Error" ends the routine with no message from here.
                Case "Error"
                    Exit Sub
                ' "Z2" reports that the company or person already exists.
                Case "Z2"
                    If rbC.Checked Then
                        msg.ShowMessage(0, ".اطلاعات اين شرکت  قبلا وارد شده است", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Else
                        msg.ShowMessage(0, ".اطلاعات اين فرد قبلا وارد شده است", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    End If
                    txtName.Focus()
                    Exit Sub
                ' Any other reply falls through and is used as the record id, which becomes the
                ' Tag of a new tree node.
                Case Else
            End Select

            msg.ShowMessage(0, ".اطلاعات با موفقيت ذخيره شد", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            ' After a save in the ownership view, the tree switches to the search-result view and
            ' is emptied before the node is placed.
            If cmbTBase.SelectedItem = "ایجاد ها و مالکیت مشتری ها" Then
                cmbTBase.SelectedItem = "نتیجه جستجو"
                tv.Nodes.Clear()
            End If

            ' A count taken before Add is the index the new node gets; with 4 root nodes, the new
            ' one is Nodes(4).
            Dim pNodeCount As Integer = tv.Nodes.Count
            ' sBaseName keeps the name without the second name or job title, for Refresh_dgNo.
            Dim sBaseName As String = sNewName
            ' Case False handles persons. Case bSave, which is always True, handles companies.
            Select Case rbC.Checked
                Case False 'No company type 
                    ' Person nodes show the name, second name and job title in brackets, e.g. "X
                    ' Y(Title)", with no brackets when no title is chosen.
                    sNewName = Trim(sNewName & " " & txtPFName.Text) & IIf(cmbPJobTitle.SelectedItem = "", "", "(" & cmbPJobTitle.SelectedItem & ")")
                    If lblId.Text = "" Then 'This is new one
                        If tv.SelectedNode IsNot Nothing Then
                            ' A new person goes under the selected node only when that node's text
                            ' equals the chosen company. The early Exit keeps that node selected
                            ' for the next person and skips the grid refresh below.
                            If Trim(tv.SelectedNode.Text) = cmbC.SelectedItem Then
                                pNodeCount = tv.SelectedNode.Nodes.Count
                                tv.SelectedNode.Nodes.Add(New TreeNode(sNewName))
                                tv.SelectedNode.Nodes(pNodeCount).Tag = sResult
                                tv.SelectedNode.Nodes(pNodeCount).ForeColor = Color.Blue
                                tv.SelectedNode.Nodes(pNodeCount).ImageIndex = 0
                                Clear_gCP(False)
                                txtName.Focus()
                                Exit Sub
                            End If
                        End If
                        ' Otherwise the person becomes a new root node.
                        tv.Nodes.Add(New TreeNode(sNewName))
                        tv.Nodes(pNodeCount).Tag = sResult
                        tv.Nodes(pNodeCount).ForeColor = Color.Blue
                        tv.Nodes(pNodeCount).ImageIndex = 0
                    Else 'This is modify
                        If tv.SelectedNode IsNot Nothing Then
                            tv.SelectedNode.Text = sNewName
                        End If
                    End If
                    tv.Refresh()
                Case bSave 'Company type
                    If lblId.Text = "" Then
                        Dim bAdd As Boolean = False
                        If tv.SelectedNode IsNot Nothing Then
                            ' A new company goes under the selected node only when that node is
                            ' the group matching the company's own value for the grouping in
                            ' cmbTBase: job group, type, city or creating user.
                            Select Case cmbTBase.SelectedItem
                                Case "گروه شغلی شرکت ها"
                                    If tv.SelectedNode.Text = cmbCJobGroup.SelectedItem Then bAdd = True
                                Case "نوع شرکت ها"
                                    If tv.SelectedNode.Text = cmbCType.SelectedItem Then bAdd = True
                                Case "شهر شرکت ها"
                                    If tv.SelectedNode.Text = cmbCity.SelectedItem Then bAdd = True
                                Case "پرسنل ایجاد کننده شرکت ها"
                                    If tv.SelectedNode.Text = chUserName Then bAdd = True
                                Case Else
                                    bAdd = False
                            End Select
                        End If
                        ' The name and id are added to cmbC and cmbCCd together, so the same index
                        ' in both refers to the same company.
                        cmbC.Items.Add(sNewName)
                        cmbCCd.Items.Add(sResult)
                        If bAdd Then
                            pNodeCount = tv.SelectedNode.Nodes.Count
                            tv.SelectedNode.Nodes.Add(New TreeNode(sNewName))
                            tv.SelectedNode.Nodes(pNodeCount).Tag = sResult
                            tv.SelectedNode.Nodes(pNodeCount).ForeColor = Color.Black
                            tv.SelectedNode.Nodes(pNodeCount).ImageIndex = 3
                        Else
                            tv.Nodes.Add(New TreeNode(sNewName))
                            tv.Nodes(pNodeCount).Tag = sResult
                            tv.Nodes(pNodeCount).ForeColor = Color.Black
                            tv.Nodes(pNodeCount).ImageIndex = 3
                        End If
                    Else
                        ' On edit, the node is renamed and the company list is reloaded through
                        ' Fill_Company, unless the selected node already shows this name.
                        If tv.SelectedNode Is Nothing OrElse tv.SelectedNode.Text <> sNewName Then
                            If tv.SelectedNode IsNot Nothing Then tv.SelectedNode.Text = sNewName
                            Fill_Company()
                        End If
                    End If
            End Select

            ' Only edits update the grid row. New records reset the form and clear the tree
            ' selection, ready for the next entry.
            If lblId.Text <> "" And dgNo.SelectedRows.Count > 0 Then Refresh_dgNo(sBaseName)
            If lblId.Text = "" Then
                Clear_gCP(False)
                tv.SelectedNode = Nothing
                txtName.Focus()
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Mode", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the form's current values into the selected dgNo row instead of reloading the grid.
    ''' The row changes only when its "شماره" cell equals lblId, so a row selected for a different
    ''' record is left alone. The caller checks first that a row is selected.
    ''' </summary>
    Private Sub Refresh_dgNo(ByVal sName As String)
        Try
            If dgNo.SelectedRows(0).Cells("شماره").Value = lblId.Text Then
                dgNo.SelectedRows(0).Cells("نام").Value = sName & " " & Trim(txtPFName.Text)
                dgNo.SelectedRows(0).Cells("Name").Value = sName
                dgNo.SelectedRows(0).Cells("PFName").Value = Trim(txtPFName.Text)
                dgNo.SelectedRows(0).Cells("نام شرکت").Value = IIf(cmbC.Visible, cmbC.SelectedItem, "")
                ' The company type column receives the combo index, not its text.
                dgNo.SelectedRows(0).Cells("نوع شرکت").Value = cmbCType.SelectedIndex

                dgNo.SelectedRows(0).Cells("سمت").Value = cmbPJobTitle.SelectedItem
                dgNo.SelectedRows(0).Cells("گروه شغلی").Value = cmbCJobGroup.SelectedItem
                dgNo.SelectedRows(0).Cells("شهر").Value = cmbCity.SelectedItem

                dgNo.SelectedRows(0).Cells("فکس").Value = txtFax.Text
                dgNo.SelectedRows(0).Cells("موبایل").Value = txtMobile.Text
                dgNo.SelectedRows(0).Cells("E_Mail").Value = txtE_Mail.Text
                dgNo.SelectedRows(0).Cells("WebPage").Value = txtWeb_Page.Text
                ' Phones are joined with single spaces, empty boxes included, so blank numbers
                ' leave repeated spaces.
                dgNo.SelectedRows(0).Cells("تلفن ها").Value = tTel1.Text & " " & tTel2.Text & " " & _
                                                            tTel3.Text & " " & tTel4.Text & " " & _
                                                            tTel5.Text & " " & tTel6.Text & " " & _
                                                            tTel7.Text & " " & tTel8.Text & " " & _
                                                            tTel9.Text & " " & tTel10.Text
                dgNo.SelectedRows(0).Cells("کد پستی").Value = txtPostalCode.Text
                dgNo.SelectedRows(0).Cells("آدرس").Value = txtAddress.Text
                dgNo.SelectedRows(0).Cells("توضیحات").Value = txtNote.Text
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Refresh_dgNo", _
                     "sName::" & sName, "", 7, 0, "", True, 0)
        End Try
    End Sub

#End Region

#Region "Click Routines Without Timer Photo View"

    ''' <summary>
    ''' Puts the form in blank-entry mode: it clears the search, the fields and the company link and
    ''' deselects the tree. bChange is set, so btnNew_Click will ask about saving.
    ''' </summary>
    Private Sub btnRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoot.Click
        Try
            txtAdvanceSearch.Text = ""
            bChange = True
            Clear_gCP(False)
            tv.SelectedNode = Nothing
            btnDelete.Enabled = False

            lblCId.Text = ""
            cmbC.SelectedIndex = -1
            cmbC.Text = ""
            btnDelete.Enabled = False

            txtName.Focus()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnRoot_Click", _
                     "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Root + Expand All Node.
    ''' </summary>
    Private Sub btnExpandTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpandTree.Click
        btnRoot_Click(sender, e)
        tv.ExpandAll()
    End Sub

    ''' <summary>
    ''' Root + CloseALL Node. 
    ''' </summary>
    Private Sub btnCloseTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseTree.Click
        btnRoot_Click(sender, e)
        tv.CollapseAll()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            txtName.Enabled = True
            ' With pending changes, a DialogResult.No answer saves the record and skips the reset.
            ' Save_Mode clears bChange, so pressing New again goes straight to the blank form.
            If bChange Then
                If msg.ShowMessage(0, "تغییرات شما ذخیره نشده .آیا می خواهید عمل ذخیره انجام شود ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.No Then
                    Save_Mode()
                    Exit Sub
                End If
            End If

            If tv.SelectedNode IsNot Nothing Then
                ' A level-1 node is a child of a root node. Selection moves to its parent while
                ' bNew is raised, and bNew is lowered again further down.
                If tv.SelectedNode.Level = 1 Then
                    bNew = True
                    tv.SelectedNode = tv.SelectedNode.Parent
                End If
            End If

            Dim iComboRecord As Integer = 0
            ' The cmbCCd index is saved and restored around Clear_gCP, so the company id selection
            ' survives the reset.
            bChange = True : iComboRecord = cmbCCd.SelectedIndex
            Clear_gCP(False)
            cmbCCd.SelectedIndex = iComboRecord

            bNew = False
            cmbC.Items.Clear()
            cmbC.Text = ""
            txtName.Focus()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnNew_Click", _
                     "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub btnExort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExort.Click
        Try
            ' Opens the export wizard as a separate window, given the application folder and the
            ' server from WabServer().
            Call New EvmeRix.ExportWizard(Application.StartupPath, WabServer()).Show()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnExort_Click", _
                     "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            ' The import wizard also receives the current user id.
            Call New EvmeRix.ImportWizard(Application.StartupPath, WabServer(), iUserId).Show()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnImport_Click", _
                     "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub

    Private Sub btnWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWork.Click
        Try
            ' Daily work needs a saved record; lblId is empty for one not yet saved.
            If lblId.Text = "" Then
                msg.ShowMessage(0, ".لطفاً شرکتی را که می خواهید برایش کار روزانه بنویسید انتخاب نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If

            Dim frm As New BrataTra.frmDailyWork(sConnect, iUserId, sUserAccess, dgWork, ImageList1)
            ' A daily work form that disposed itself while being built is closed and never shown.
            If frm.IsDisposed Then
                frm.Close()
                Exit Sub
            End If
            With frm
                ' Developer && Regis User
                If bFullAccess = True Or iUserId = Val(lblQ.Tag) Or iUserId = Val(lblPersonnel.Tag) Or _
                    InStr(sGroup, "|" & Val(lblQ.Tag) & "|") <> 0 Or InStr(sGroup, "|" & Val(lblPersonnel.Tag) & "|") <> 0 Then
                    .bVoiceEnabled = True
                Else
                    .bVoiceEnabled = False
                End If
                .Name = "CP"
                .sCPName = txtName.Text
                ' The lblId text is passed as the record id, and the form opens under the same MDI
                ' parent.
                .iCPId = lblId.Text
                .MdiParent = Me.MdiParent
                .Show()
            End With
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnWork_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

#End Region

#Region "Click Routine With VPhoto View"

    ''' <summary>
    ''' MiniSize of DgNo, And MaxSize of DgWork.
    ''' </summary>
    Private Sub btnSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSub.Click
        ' Each click moves the border between dgNo and dgWork up 18 pixels. dgWork's bottom edge
        ' stays fixed because its top rises by the same amount its height grows. Clicks stop
        ' having effect once dgNo's height is 0.
        If dgNo.Height = 0 Then Exit Sub
        dgNo.Height -= 18
        dgWork.Top -= 18
        dgWork.Height += 18
    End Sub

    ''' <summary>
    ''' MinSize Of DgWork, And MaxSize Of DgNo.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The reverse step moves the border down 18 pixels, until dgWork's height reaches 0.
        If dgWork.Height = 0 Then Exit Sub
        dgNo.Height += 18
        dgWork.Top += 18
        dgWork.Height -= 18
    End Sub

#End Region

End Class
