' Handles the personnel form's photo, per-form access rights, internal phone rows per building and
' cartable access, plus a password-change launcher and a list-view sort comparer. Most handlers
' act on the person whose id is in lblId. Several exchange data as delimited strings where each
' record ends in "~" and fields are split by "|", so splitting leaves an empty last element that
' the loops skip. btnSaveAccess builds an access string from the grid into lblAccess and enables
' btnCopyAccess, which writes it to the database; cartable choices collect in lblCartablId through
' tree check events until a button applies them. Errors are caught per handler and logged through
' bug.Save or shown in a message box.
Imports DalteZa

Imports BRADATEC

Partial Public Class frmPersonnel
    Inherits Form

    ''' <summary>
    ''' Copies a chosen image file into sImagePath, deletes the previously stored file, records only
    ''' the bare file name in chPic for the person, then loads it into P1's background.
    ''' </summary>
    Private Sub SavePic()
        Try
            ' آپلود عکس برای یک شخص

            If Val(lblId.Text) = 0 Then
                msg.ShowMessage(0, ".لطفاً ابتدا پرسنل مورد نظر را انتخاب نمایید", "تصویر پرسنل", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
                                   MessageBoxOptions.RightAlign)
                P2.Visible = True
                Exit Sub
            End If

            Dim file As String = ""
            Dim ff As String = ""

            Dim selectimage As New OpenFileDialog()

            selectimage.Filter = "Image Files(*.PNG;*.BMP;*.JPG;*.GIF;*.ICO)|*.PNG;*.BMP;*.JPG;*.GIF;*.ICO|All files (*.*)|*.*"
            selectimage.FilterIndex = 1
            selectimage.RestoreDirectory = True
            If selectimage.ShowDialog() = DialogResult.OK Then
                file = selectimage.FileName

                If file = "" Then Exit Sub
                ' The file name is the text after the last backslash; for "C:\pics\ali.jpg" Fields
                ' ends with "ali.jpg", which becomes ff.
                If InStr(file, "\") Then
                    Dim Fields() As String = Split(file, "\")
                    ff = Fields(UBound(Fields))
                End If

                ' The old file is removed before the copy so a person keeps only one picture file
                ' in the shared folder.
                If sImageName <> "" Then
                    System.IO.File.Delete(sImagePath & sImageName)
                End If
                If ff <> "" Then
                    ' Overwrite is True, so picking a file whose name already exists in sImagePath
                    ' replaces it instead of throwing.
                    System.IO.File.Copy(selectimage.FileName.ToString(), sImagePath & ff, True)
                End If
                sImageName = ff

                Dim x As New clsGenaral()
                ' Single quotes in the name are doubled so a name like "o'neil.jpg" stays inside
                ' the SQL string literal.
                x.ExecuteQuery(iUserId, sConnect, "update tblIMS_Personnel set chPic='" + Replace(ff, "'", "''") + "' where iUserId=" & Val(lblId.Text))

                image1 = New Bitmap(sImagePath & ff, True)
                P1.BackgroundImage = image1

            End If

        Catch ex As Exception
            ' Any failure, such as a locked or missing file, is logged with the form caption plus
            ' the method name as its location.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SavePic", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
    Private Sub P2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P1.Click

    End Sub

    ''' <summary>
    ''' P2 is hidden only when SavePic actually produced an image, so cancelling the dialog leaves
    ''' it visible.
    ''' </summary>
    Private Sub P2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P2.Click
        SavePic()
        If P1.BackgroundImage IsNot Nothing Then P2.Visible = False
    End Sub

    ''' <summary>
    ''' Clears the stored picture name, releases the displayed image and deletes its file, then
    ''' shows P2 again so a new picture can be added.
    ''' </summary>
    Private Sub btnDeleteP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteP1.Click
        Try
            If msg.ShowMessage(0, "آيا براي حذف تصویر شماره 1 اطمينان داريد؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
                                   MessageBoxOptions.RightAlign) = DialogResult.Yes Then Exit Sub
            ' Nothing is done when P1 has no image, so the database and folder are left untouched.
            If Not P1.BackgroundImage Is Nothing Then
                Dim x As New clsGenaral()
                x.ExecuteQuery(iUserId, sConnect, "update tblIMS_Personnel set chPic='' where iUserId=" & Val(lblId.Text))
                ' The Bitmap built from the file keeps that file open, so it is disposed before
                ' File.Delete, which would otherwise fail on a locked file.
                P1.BackgroundImage.Dispose()
                P1.BackgroundImage = Nothing
                System.IO.File.Delete(sImagePath & sImageName)
                P2.Visible = True
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnDeleteP1_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the access grid into a string of "formId|level~" entries, one per row that has any
    ''' right, and stores it in lblAccess without saving it to the database.
    ''' </summary>
    Private Sub btnSaveAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAccess.Click
        Try
            Dim i As Integer, a As Integer, iAccess As Integer
            Dim sAccess As String = ""

            With dgAccess
                For i = 0 To .Rows.Count - 1
                    a = .Rows.Item(i).Cells("colId").Value
                    iAccess = 0
                    ' The highest checked right wins: delete gives 3, write 2, read 1. A row with
                    ' write and read checked gets 2, and a row with nothing checked is left out.
                    If .Rows.Item(i).Cells("colDelete").Value = 1 Then
                        iAccess = 3
                    ElseIf .Rows.Item(i).Cells("colWrite").Value = 1 Then
                        iAccess = 2
                    ElseIf .Rows.Item(i).Cells("colRead").Value = 1 Then
                        iAccess = 1
                    End If
                    ' Example: form 5 with write and form 7 with delete give "5|2~7|3~".
                    If iAccess <> 0 Then sAccess = sAccess & a & "|" & iAccess & "~"
                Next
            End With
            lblAccess.Text = sAccess
            lblUA.Text = " ذخیره دسترسی " & Trim(txtName.Text) & " " & Trim(txtPFName.Text)
            btnCopyAccess.Enabled = True
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSaveAccess_Click", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Writes lblAccess to chAccessForms, saves it through Save_UserAccess, then redraws the grid
    ''' checkboxes from that same string so the grid shows exactly what was saved.
    ''' </summary>
    Private Sub btnCopyAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyAccess.Click
        Try
            Dim k As New clsGenaral
            sResult = k.ExecuteQuery(iUserId, sConnect, "update tblIMS_Personnel Set chAccessForms ='" + lblAccess.Text + "' where iUserId=" + lblId.Text)
            Dim h As New clsPersonnelAccess
            sResult = h.Save_UserAccess(CInt(lblId.Text), sConnect, lblAccess.Text)
            Dim i As Integer, a As String, HasAccess As Integer
            Dim sSel As String = ""
            With dgAccess
                HasAccess = 1
                ' A leading "~" puts a tilde before and after every entry, so the search for
                ' "~5|2~" in "~5|2~15|3~" cannot match inside "15|3~".
                sResult = "~" & lblAccess.Text
                Dim bDelAccess As Boolean = True
                Dim bWriteAccess As Boolean = True
                Dim bReadAccess As Boolean = True
                ' Each row's ticks follow its level. Level 1 clears the all-delete and all-write
                ' flags, level 2 clears only all-delete, and a missing row clears all three.
                ' Afterwards each flag is True only if every row reached that level.
                For i = 0 To .Rows.Count - 1
                    a = .Rows.Item(i).Cells("colId").Value
                    If InStr(sResult, "~" & a & "|1~") Then
                        .Rows.Item(i).Cells("colRead").Value = 1
                        .Rows.Item(i).Cells("colWrite").Value = 0
                        .Rows.Item(i).Cells("colDelete").Value = 0
                        bDelAccess = False
                        bWriteAccess = False
                    ElseIf InStr(sResult, "~" & a & "|2~") Then
                        .Rows.Item(i).Cells("colRead").Value = 1
                        .Rows.Item(i).Cells("colWrite").Value = 1
                        .Rows.Item(i).Cells("colDelete").Value = 0
                        bDelAccess = False
                    ElseIf InStr(sResult, "~" & a & "|3~") Then
                        .Rows.Item(i).Cells("colRead").Value = 1
                        .Rows.Item(i).Cells("colWrite").Value = 1
                        .Rows.Item(i).Cells("colDelete").Value = 1
                    Else
                        bReadAccess = False
                        bWriteAccess = False
                        bDelAccess = False
                        .Rows.Item(i).Cells("colRead").Value = 0
                        .Rows.Item(i).Cells("colWrite").Value = 0
                        .Rows.Item(i).Cells("colDelete").Value = 0
                    End If

                Next
                ' Only the strongest common level is checked. For rows at levels 3 and 2,
                ' bDelAccess is False and bWriteAccess is True, so only chkAllWrite is set. An
                ' empty grid leaves every flag True and checks chkAllDel.
                If bDelAccess Then
                    chkAllDel.Checked = True
                ElseIf bWriteAccess Then
                    chkAllWrite.Checked = True
                ElseIf bReadAccess Then
                    chkAllRead.Checked = True
                End If
                ' Both change flags are cleared once the access is saved.
                bChangePersonnel = False
                bChangePerson = False
            End With
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnCopyAccess_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the personnel record as edited.
    ''' </summary>
    Private Sub txtAccountNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccountNo.TextChanged
        bChangePersonnel = True
    End Sub

    Private Sub mskIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskIP.TextChanged
        bChangePersonnel = True
    End Sub


    ''' <summary>
    ''' Loads company buildings as "code|name~" records into three lists filled in the same order:
    ''' the code combo, the name combo and the grid column's choices. A building's index in one list
    ''' finds its code in another.
    ''' </summary>
    Public Sub Fill_CompanyBuilding()
        Try
            Dim F As New clsGenaral()
            Dim s As String = F.GeneralQuery_asM(iUserId, sConnect, "select iCd as M1,chName as M2 from tblIMS_CompanyBuilding", 2)
            ' A "Z1" result and an empty string both fill nothing; only "Error" shows a message.
            Select Case s
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Is <> ""
                    Dim i As Integer
                    Dim sData() As String = Split(s, "~")
                    Dim sD() As String
                    Dim CellCollection As DataGridViewComboBoxColumn = CType(dgBuilding.Columns("colCompanyBuilding"), DataGridViewComboBoxColumn)
                    CellCollection.Items.Clear()
                    ' The loop stops at UBound - 1 because the trailing "~" leaves an empty last
                    ' element.
                    For i = 0 To UBound(sData) - 1
                        sD = Split(sData(i), "|")
                        cmbCompanyBuildingCd.Items.Add(sD(0))
                        cmbCompanyBuilding.Items.Add(sD(1))
                        CellCollection.Items.Add(sD(1))

                    Next i

            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_CompanyBuilding", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Appends one dgBuilding row per record returned for the current person, taking the first four
    ''' "|" fields as the cell values in column order.
    ''' </summary>
    Private Sub Fill_dgBuilding()
        Try
            Dim i As New clsPersonnelInternalTel
            sResult = i.Load(iUserId, sConnect, " where I.iUserId=" & lblId.Text)
            Select Case sResult
                Case "Error"
                Case Else
                    Dim x As Integer
                    Dim aList() As String = Split(sResult, "~")
                    Dim aData() As String
                    For x = 0 To UBound(aList) - 1
                        aData = Split(aList(x), "|")
                        Dim Row0 As String() = {aData(0), aData(1), aData(2), aData(3)}
                        dgBuilding.Rows.Add(Row0)
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dgBuilding", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a phone row as soon as its phone or building cell changes, but only when a person is
    ''' loaded and the user has level-2 rights on this form.
    ''' </summary>
    Private Sub dgBuilding_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgBuilding.CellValueChanged
        Try
            If lblId.Text = "" Then Exit Sub
            ' RowIndex -1 is the header row, which holds no data to save.
            If e.RowIndex = -1 Then Exit Sub
            Dim pa As New clsPersonnelAccess
            If pa.AccessType(sUserAccess, "frmPersonnel", 2) Then
                Select Case dgBuilding.Columns(e.ColumnIndex).Name.ToString
                    Case "colTel", "colCompanyBuilding"
                        Dim I As New clsPersonnelInternalTel
                        With dgBuilding.Rows.Item(e.RowIndex)
                            cmbCompanyBuilding.SelectedItem = .Cells("colCompanyBuilding").Value
                            ' The building name in the cell is turned into its code through the
                            ' parallel combos. An unknown name gives index -1, and Save then
                            ' receives -1 as the building.
                            cmbCompanyBuildingCd.SelectedIndex = cmbCompanyBuilding.SelectedIndex
                            ' An empty id means the row is new, so it is inserted and the returned
                            ' id is stored. Later edits then go to Update. Writing the id cell
                            ' raises this event again, but colInternalTelId is not among the
                            ' handled columns, so nothing more is saved.
                            If .Cells("colInternalTelId").Value = "" Then
                                sResult = I.Save(CInt(lblId.Text), sConnect, .Cells("colTel").Value, IIf(cmbCompanyBuildingCd.SelectedIndex = -1, -1, cmbCompanyBuildingCd.SelectedItem))
                                .Cells("colInternalTelId").Value = sResult
                            Else
                                sResult = I.Update(CInt(lblId.Text), sConnect, .Cells("colInternalTelId").Value, .Cells("colTel").Value, CInt(cmbCompanyBuildingCd.SelectedItem))
                            End If
                        End With

                End Select
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgBuilding_CellValueChanged", "Sender:" & sender.ToString(), "", 7, 0, "", True, 0)

        End Try
    End Sub

    ''' <summary>
    ''' On errors raised while committing a cell, shows the exception text on that dg1 row and sets
    ''' Cancel instead of letting the error go further.
    ''' </summary>
    Private Sub dgBuilding_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dg1.DataError
        If e.Context = DataGridViewDataErrorContexts.Commit Then
            dg1.Rows(e.RowIndex).ErrorText = e.Exception.ToString()
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' On the Delete key, and only with level-3 rights on this form, deletes the stored phone
    ''' record for the first selected row by its colInternalTelId.
    ''' </summary>
    Private Sub dgBuilding_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgBuilding.KeyDown
        Try
            If lblId.Text = "" Then Exit Sub
            Dim pa As New clsPersonnelAccess
            If Not pa.AccessType(sUserAccess, "frmPersonnel", 3) Then Exit Sub
            If dgBuilding.SelectedRows.Count = 0 Then Exit Sub
            Dim iRow As Integer = dgBuilding.SelectedRows(0).Index
            Select Case e.KeyCode
                Case Keys.Delete
                    Dim pit As New clsPersonnelInternalTel
                    sResult = pit.Delete(iUserId, sConnect, dgBuilding.Rows.Item(iRow).Cells("colInternalTelId").Value)
                    Select Case sResult
                        Case "Error"
                        Case "Z"
                        Case Else
                    End Select
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "dgBuilding_KeyDown", "Sender:" & sender.ToString() & " e:" & e.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps lblCartablId as a "|"-wrapped list of checked node tags. From "|", checking tags 4 and
    ''' 9 gives "|4|9|", and unchecking 4 replaces "|4|" with "|" to give "|9|".
    ''' </summary>
    Private Sub tvCartabl_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCartabl.AfterCheck
        Try
            If e.Node.Checked = True Then
                lblCartablId.Text = lblCartablId.Text & e.Node.Tag & "|"
            Else
                ' Pipes on both sides keep tag 4 from matching inside "|14|".
                lblCartablId.Text = Replace(lblCartablId.Text, "|" & e.Node.Tag & "|", "|")
            End If
            ' Setting the children's Checked raises this event for each child in turn, so the
            ' whole subtree follows the node and all its tags are added or removed.
            NodeCheck(e.Node, e.Node.Checked)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Gives every direct child the parent's check state; deeper levels are reached through the
    ''' AfterCheck events this raises.
    ''' </summary>
    Private Sub NodeCheck(ByVal tvN As TreeNode, ByVal bCheck As Boolean)
        tvN.Expand()
        For Each TN As TreeNode In tvN.Nodes

            TN.Checked = bCheck
        Next
        tvN.Expand()

    End Sub

    ''' <summary>
    ''' Applies the radio-button level to every cartable in lblCartablId for the current person,
    ''' then clears the selection and reloads the tree.
    ''' </summary>
    Private Sub btnAccessDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessDone.Click
        Try
            If lblId.Text = "" Then
                MsgBox("لطفاً ابتدا پرسنلی را که می خواهید به او دسترسی های کارتابل را بدهید ، مشخص نمائید")
                Exit Sub
            End If
            ' A bare "|" is the starting value, meaning no cartable has been checked.
            If lblCartablId.Text = "|" Then
                MsgBox("لطفاً کارتابل هایی را که می خواهید دسترسی بدهید ، مشخص نمائید")
                Exit Sub
            End If

            Dim a As New clsGenaral()
            Dim aData() As String = Split(lblCartablId.Text, "|")
            Dim i As Integer
            Dim iPersonnelId As Integer = CInt(lblId.Text)
            Dim iAccessType As Integer = 0
            ' rb0 leaves the level at 0, which only removes access for the chosen cartables.
            If rb0.Checked Then

            ElseIf rb1.Checked Then
                iAccessType = 1
            ElseIf rb2.Checked Then
                iAccessType = 2
            ElseIf rb3.Checked Then
                iAccessType = 3
            End If

            ' Splitting "|4|9|" gives "", "4", "9", "", so running from 1 to UBound - 1 visits
            ' only the ids. Each id is deleted first so an insert never duplicates an existing
            ' row.
            For i = 1 To UBound(aData) - 1
                sResult = a.ExecuteQuery(iUserId, sConnect, "delete from tblIMS_PersonnelCartablAccess where iUserId=" & iPersonnelId & " and iCartablId=" & aData(i))
                If iAccessType <> 0 Then
                    sResult = a.ExecuteQuery(iUserId, sConnect, "insert into  tblIMS_PersonnelCartablAccess (iUserId,iCartablId,iAccessType) values(" & iPersonnelId & "," & aData(i) & "," & iAccessType & ")")
                End If
            Next
            lblCartablId.Text = "|"
            Dim c As New clsCartabl
            c.Fill_tvCartablAccess(iPersonnelId, sConnect, tvCartabl)
            tvCartabl.ExpandAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all of the current person's cartable access with a copy of the rows held by the
    ''' person chosen in cmbU.
    ''' </summary>
    Private Sub btnCartablAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartablAccess.Click
        Try
            If cmbU.SelectedIndex = -1 Then
                msg.ShowMessage(0, ".لطفاً ابتدا پرسنلی را که می خواهید دسترسی مطابق آن اعمال شود انتخاب نمائید ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                cmbU.Focus()
                Exit Sub
            End If

            Dim iP As Integer = CInt(lblId.Text)
            Dim a As New clsGenaral()
            ' The existing rows are deleted before the copy, so if the source has none the person
            ' ends up with no cartable access.
            a.GeneralQuery_asM(iUserId, sConnect, "Delete from tblIMS_PersonnelCartablAccess where iUserId=" & iP)
            sResult = a.GeneralQuery_asM(iUserId, sConnect, "select iCartablId M1,iAccessType M2 from tblIMS_PersonnelCartablAccess  where iUserId=" & cmbUCd.SelectedItem, 2)
            Select Case sResult
                Case "Z1"
                Case "Error"
                Case Else
                    Dim sData() As String = Split(sResult, "~")
                    Dim Fields() As String
                    Dim i As Integer
                    For i = 0 To UBound(sData) - 1
                        Fields = Split(sData(i), "|")
                        sResult = a.ExecuteQuery(iUserId, sConnect, "insert into tblIMS_PersonnelCartablAccess (iUserId,iCartablId,iAccessType) values(" & iP & "," & Fields(0) & "," & Fields(1) & ")")
                        ' A failed insert stops the loop, so the rows inserted before it stay in
                        ' place.
                        If sResult = "Error" Then
                            MsgBox("اعمال دسترسی با مشکل مواجه شد ، لطفاً مجدداً اقدام نمائید ")
                            Exit Sub
                        End If
                    Next
                    MsgBox("اعمال دسترسی با موفقیت انجام شد ")
                    lblCartablId.Text = "|"
                    Dim c As New clsCartabl
                    c.Fill_tvCartablAccess(iP, sConnect, tvCartabl)
                    tvCartabl.ExpandAll()
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmbU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        ' The code combo is kept at the same index so cmbUCd.SelectedItem gives the id of the name
        ' chosen in cmbU.
        cmbUCd.SelectedIndex = cmbU.SelectedIndex
    End Sub

    Private Sub btnCloseCartabl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseCartabl.Click
        tvCartabl.SelectedNode = Nothing
        tvCartabl.CollapseAll()
    End Sub

    Private Sub btnOpenCartabl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCartabl.Click
        tvCartabl.SelectedNode = Nothing
        tvCartabl.ExpandAll()
    End Sub
    ''' <summary>
    ''' Reloads the cartable tree for the person in the first selected lvP item, whose first column
    ''' is read as that person's id, and keeps the id in the tree's Tag.
    ''' </summary>
    Private Sub btnRefreshCartabl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshCartabl.Click
        If lvP.SelectedItems.Count = 0 Then Exit Sub
        Dim i As Integer = CInt(lvP.SelectedItems.Item(0).SubItems(0).Text)
        lblCartablId.Text = "|"
        Dim c As New clsCartabl
        c.Fill_tvCartablAccess(i, sConnect, tvCartabl)
        tvCartabl.Tag = i
    End Sub

#Region "PasswordTest"
    ''' <summary>
    ''' Opens the password form for the current person as a child of this form's MDI parent, and
    ''' refuses when no person is loaded.
    ''' </summary>
    Private Sub btnPas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPas.Click

        If Val(lblId.Text) = 0 Then
            MsgBox("اعمال دسترسی با مشکل مواجه شد ، لطفاً مجدداً اقدام نمائید ")
            Exit Sub
        End If

        Dim chp As New ObmeTro.frmChangePass(sConnect, CInt(Val(lblId.Text)), 0)
        ' The form may already be disposed after construction, in which case it is closed rather
        ' than shown.
        If chp.IsDisposed Then
            chp.Close()
        Else
            chp.MdiParent = Me.MdiParent
            chp.Show()
        End If

    End Sub
#End Region

#Region "Implements IComparer"

    ''' <summary>
    ''' Sorts ListView items by the text of one sub-item column. Comparison is by string, so "10"
    ''' sorts before "9".
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As _
           Integer Implements System.Collections.IComparer.Compare
            ' A column index beyond an item's sub-items throws here, so callers must pass a column
            ' that every item has.
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, _
                       CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class
#End Region

End Class
