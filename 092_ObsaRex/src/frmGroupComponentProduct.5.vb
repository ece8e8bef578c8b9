' Backs the product-group form's web notes, pictures, group list and small panel buttons, reading
' and writing SQL Server tables through the form-level connection cn and command cmd. The two note
' grids save each edited row at once: a row with no stored id is inserted under a new id from
' MaxNo, and that id is written back into the row so later edits update it. SavePic, fill_dg and
' the picture-delete button all need txtName.Tag to hold the current record's id. The picture file
' names are kept in sImageName1 and sImageName2, shared by Fill_grpInfo, SavePic and the delete
' button.
#Region "Imports"
Imports System.Data.SqlClient
Imports DalteZa.clsMain
Imports BrataTra.clsFunctions
Imports NorvivexProducCodeDefine.clsProduct
Imports NorvivexProducCodeDefine.GroupComponentProduct
Imports DalteZa.clsGenaral
Imports DalteZa.clsGroupComponentProduct
Imports DalteZa.clsBug
Imports DalteZa.clsPersonnelAccess
Imports System.Windows.Forms.Form


#End Region

Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

#Region "Procedure"

    ''' <summary>
    ''' Saves an edited first-grid note straight to tblIMS_WebInf1 for the product in the selected
    ''' tree node. It does nothing for the header row, with no node selected, or without access
    ''' level 2, and only the chNote column is handled. Writing the new id into c1iId raises this
    ''' event again, but that column matches no case, so nothing more runs.
    ''' </summary>
    Private Sub dgW1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgW1.CellValueChanged
        Try
            If e.RowIndex = -1 Then Exit Sub
            If tv1.SelectedNode Is Nothing Then Exit Sub
            Dim clsACC As New clsPersonnelAccess
            If Not clsACC.AccessType(sUserAccess, Me.Name, 2) Then Exit Sub
            Select Case dgW1.Columns(e.ColumnIndex).Name.ToString
                Case "chNote"
                    Dim clsG As New clsGenaral, sql As String
                    With dgW1.Rows(e.RowIndex)
                        ' A c1iId of 0 or empty marks a row not yet stored. A blank note on such a
                        ' row is dropped silently, while blanking a stored note shows a message
                        ' and leaves the table as it was.
                        If Val(.Cells("c1iId").Value) = 0 Then
                            If Trim(.Cells("chNote").Value) = "" Then Exit Sub
                            ' MaxNo supplies the next iId, and a result of 0 is treated as
                            ' failure, so no row is inserted.
                            Dim iId As Integer = clsG.MaxNo(iUserId, sConnect, "iId", "tblIMS_WebInf1")
                            If iId = 0 Then msg.ShowMessage(0, "بروز خطا", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) : Exit Sub
                            cn = Connect.ConnectDB(sConnect)
                            sql = "insert into tblIMS_WebInf1 (iId,iProductId,chNote) values (" & iId & "," & tv1.SelectedNode.Tag & ",@chNote)"
                            cmd = New SqlCommand(sql, cn)
                            cmd.Parameters.AddWithValue("@chNote", Trim(.Cells("chNote").Value))
                            cmd.ExecuteNonQuery()
                            cn.Close()
                            ' Keeps the new id in the row, so the next edit takes the update
                            ' branch and does not insert a duplicate.
                            .Cells("c1iId").Value = iId
                        Else
                            If Trim(.Cells("chNote").Value) = "" Then msg.ShowMessage(0, "نام راوارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) : Exit Sub
                            cn = Connect.ConnectDB(sConnect)
                            sql = "update tblIMS_WebInf1 set chNote=@chNote where iId=" & Val(.Cells("c1iId").Value)
                            cmd = New SqlCommand(sql, cn)
                            cmd.Parameters.AddWithValue("@chNote", Trim(.Cells("chNote").Value))
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        End If
                    End With
            End Select
        Catch ex As Exception
            ' The shared connection may have been opened before the failure, so it is closed here
            ' before the error is logged.
            If cn IsNot Nothing Then cn.Close()
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgW1_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Keyboard delete for a stored web note in the first grid.
    ''' </summary>
    Private Sub dgW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgW1.KeyDown
        ' Only the first selected row is used, and a row with no stored id has nothing to delete
        ' in the table.
        If dgW1.SelectedRows.Count = 0 Then Exit Sub
        If Convert.ToString(dgW1.SelectedRows.Item(0).Cells("c1iId").Value) = "" Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            Dim clsAcc As New clsPersonnelAccess
            ' Deleting needs access level 3, one higher than the level 2 needed for editing.
            ' Marking the key as handled stops the grid from acting on it.
            If Not clsAcc.AccessType(sUserAccess, Me.Name, 3) Then e.Handled = True : Exit Sub
            If msg.ShowMessage(0, "آيا براي حذف " & dgW1.SelectedRows.Item(0).Cells("chNote").Value & " اطمينان داريد ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) <> Windows.Forms.DialogResult.Yes Then
                Dim clsG As New clsGenaral
                clsG.ExecuteQuery(iUserId, sConnect, "Delete  from tblIMS_WebInf1 where iId=" & Val(dgW1.SelectedRows.Item(0).Cells("c1iId").Value))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves second-grid rows to tblIMS_WebInf2 the same way the first grid is saved. Both note
    ''' columns are written together whichever one was edited, and the row counts as blank only when
    ''' both are empty.
    ''' </summary>
    Private Sub dgW2_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgW2.CellValueChanged
        Try
            If e.RowIndex = -1 Then Exit Sub
            If tv1.SelectedNode Is Nothing Then Exit Sub
            Dim clsACC As New clsPersonnelAccess
            If Not clsACC.AccessType(sUserAccess, Me.Name, 2) Then Exit Sub
            Select Case dgW2.Columns(e.ColumnIndex).Name.ToString
                Case "chNote1", "chNote2"
                    Dim clsG As New clsGenaral, sql As String
                    With dgW2.Rows(e.RowIndex)
                        If Val(.Cells("c2iId").Value) = 0 Then
                            ' With And, a new row is stored once either note has text. For
                            ' example, chNote1 "size" with chNote2 empty is inserted, and the
                            ' empty column is saved as an empty string.
                            If Trim(.Cells("chNote1").Value) = "" And Trim(.Cells("chNote2").Value) = "" Then Exit Sub
                            Dim iId As Integer = clsG.MaxNo(iUserId, sConnect, "iId", "tblIMS_WebInf2")
                            If iId = 0 Then msg.ShowMessage(0, "بروز خطا", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) : Exit Sub
                            cn = Connect.ConnectDB(sConnect)
                            sql = "insert into tblIMS_WebInf2 (iId,iProductId,chNote1,chNote2) values (" & iId & "," & tv1.SelectedNode.Tag & ",@chNote1,@chNote2)"
                            cmd = New SqlCommand(sql, cn)
                            cmd.Parameters.AddWithValue("@chNote1", Trim(.Cells("chNote1").Value))
                            cmd.Parameters.AddWithValue("@chNote2", Trim(.Cells("chNote2").Value))
                            cmd.ExecuteNonQuery()
                            cn.Close()
                            ' Storing the id keeps a later edit of the other column from inserting
                            ' a second row.
                            .Cells("c2iId").Value = iId
                        Else
                            If Trim(.Cells("chNote1").Value) = "" And Trim(.Cells("chNote2").Value) = "" Then msg.ShowMessage(0, "شرح راوارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) : Exit Sub
                            cn = Connect.ConnectDB(sConnect)
                            sql = "update tblIMS_WebInf2 set chNote1=@chNote1, chNote2=@chNote2 where iId=" & Val(.Cells("c2iId").Value)
                            cmd = New SqlCommand(sql, cn)
                            cmd.Parameters.AddWithValue("@chNote1", Trim(.Cells("chNote1").Value))
                            cmd.Parameters.AddWithValue("@chNote2", Trim(.Cells("chNote2").Value))
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        End If
                    End With
            End Select
        Catch ex As Exception
            If cn IsNot Nothing Then cn.Close()
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgW2_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick an image file for picture slot iP (1 or 2), stores just its file name in
    ''' chPic1 or chPic2 of the current record, shows it, and copies the file into sImagePath. It
    ''' does nothing while txtName.Tag is 0, meaning no record is loaded.
    ''' </summary>
    Private Sub SavePic(ByVal iP As Integer)
        Try
            If txtName.Tag = 0 Then Exit Sub

            Dim strfileName As String = ""
            Dim strfileImage As String = ""
            Dim oDialog1 As New OpenFileDialog()
            oDialog1.InitialDirectory = sImagePath
            oDialog1.Filter = "Image Files(*.PNG;*.BMP;*.JPG;*.GIF;*.ICO)|*.PNG;*.BMP;*.JPG;*.GIF;*.ICO|All files (*.*)|*.*"
            oDialog1.FilterIndex = 1
            oDialog1.RestoreDirectory = True
            If oDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strfileName = oDialog1.FileName
                If strfileName <> "" Then
                    ' Keeps only the part after the last backslash. For example, C:\img\a.png
                    ' gives Temp = {"C:", "img", "a.png"}, and Temp(2) is "a.png".
                    If InStr(strfileName, "\") <> 0 Then
                        Dim Temp() As String
                        Dim Index As Integer
                        Temp = Split(strfileName, "\")
                        Index = UBound(Temp)
                        strfileImage = Temp(Index)
                    End If
                    Dim clsG As New clsGenaral
                    Select Case iP
                        Case 1
                            ' The old file is removed first, unless it is the file picked. If the new
                            ' file has the same name, the copy below puts it back.
                            If sImageName1 <> "" AndAlso String.Compare(IO.Path.GetFullPath(sImagePath & sImageName1), IO.Path.GetFullPath(strfileName), True) <> 0 Then IO.File.Delete(sImagePath & sImageName1)
                            sImageName1 = strfileImage
                            ' Only the bare file name is stored, so every stored picture is read
                            ' back relative to sImagePath. Single quotes are doubled so the name
                            ' fits inside the SQL literal.
                            clsG.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set chPic1='" & Replace(strfileImage, "'", "''") & "' where iId=" & txtName.Tag)
                            P1.ImageLocation = sImagePath & sImageName1
                        Case 2

                            If sImageName2 <> "" AndAlso String.Compare(IO.Path.GetFullPath(sImagePath & sImageName2), IO.Path.GetFullPath(strfileName), True) <> 0 Then IO.File.Delete(sImagePath & sImageName2)
                            sImageName2 = strfileImage
                            clsG.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set chPic2='" & Replace(strfileImage, "'", "''") & "' where iId=" & txtName.Tag)
                            P2.ImageLocation = sImagePath & sImageName2
                    End Select

                    ' Overwrite is allowed, so a file of the same name in sImagePath is replaced. A file
                    ' picked in sImagePath itself is already in place and is not copied onto itself.
                    If String.Compare(IO.Path.GetFullPath(sImagePath & strfileImage), IO.Path.GetFullPath(strfileName), True) <> 0 Then IO.File.Copy(oDialog1.FileName.ToString, sImagePath & strfileImage, True)
                End If
            End If
        Catch ex As Exception
            ' Failures in the dialog, delete, update or copy steps are logged, and any steps
            ' already done are not undone.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SavePic", "", "", 7, 1, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Second-grid counterpart of dgW1_KeyDown. The confirmation text shows both notes of the
    ''' selected row.
    ''' </summary>
    Private Sub dgW2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgW2.KeyDown
        Try
            If dgW2.SelectedRows.Count = 0 Then Exit Sub
            If Convert.ToString(dgW2.SelectedRows.Item(0).Cells("c2iId").Value) = "" Then Exit Sub
            If e.KeyCode = System.Windows.Forms.Keys.Delete Then
                Dim clsAcc As New clsPersonnelAccess
                If Not clsAcc.AccessType(sUserAccess, Me.Name, 3) Then e.Handled = True : Exit Sub
                If msg.ShowMessage(0, "آيا براي حذف " & dgW2.SelectedRows.Item(0).Cells("chNote1").Value & " , " & dgW2.SelectedRows.Item(0).Cells("chNote2").Value & " اطمينان داريد ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) <> Windows.Forms.DialogResult.Yes Then
                    Dim clsG As New clsGenaral
                    clsG.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_WebInf2 where iId=" & Val(dgW2.SelectedRows.Item(0).Cells("c2iId").Value))
                End If
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgW2_KeyDown", "", "", 7, 1, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' PicBig is a placeholder over the empty first picture, and clicking either one opens the
    ''' picker. The placeholder is hidden only once P1 actually holds an image.
    ''' </summary>
    Private Sub P1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P1.Click, PicBig.Click
        SavePic(1)
        If P1.Image IsNot Nothing Then PicBig.Visible = False
    End Sub

    ''' <summary>
    ''' Same as P1_Click for the second slot, where PicSmall is the placeholder.
    ''' </summary>
    Private Sub P2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P2.Click, PicSmall.Click
        SavePic(2)
        If P2.Image IsNot Nothing Then PicSmall.Visible = False
    End Sub

    ''' <summary>
    ''' Loads all groups into two parallel combo boxes: cmbGroup holds names and cmbGroupCd holds
    ''' ids at the same index. A blank name paired with id 0 is always placed first, so index 0
    ''' means no group.
    ''' </summary>
    Private Sub Fill_Group()
        Try
            cmbGroup.Items.Clear()
            cmbGroupCd.Items.Clear()
            Dim clsG As New clsGroupComponentProduct
            sResult = clsG.GCP_Load(iUserId, sConnect, -1, "", -1, 0)
            ' "Z1" and "Error" leave both combos empty. Any other result is read as records split
            ' by "~", each holding fields split by "|", with the id first and the name second.
            Select Case sResult
                Case "Z1"
                Case "Error"
                Case Else
                    Dim ARow() As String
                    Dim AField() As String
                    ARow = Split(sResult, "~")
                    Dim i As Integer
                    cmbGroup.Items.Add("")
                    cmbGroupCd.Items.Add(0)
                    ' The loop stops one before UBound because the result ends with "~". For
                    ' example, "3|A~5|B~" splits into {"3|A", "5|B", ""}, UBound is 2, and only
                    ' indexes 0 and 1 are read.
                    For i = 0 To UBound(ARow) - 1
                        AField = Split(ARow(i), "|")
                        cmbGroup.Items.Add(AField(1))
                        cmbGroupCd.Items.Add(AField(0))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_Group", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from scratch: Clear runs first, then Add_Node fills tv1 from the top level
    ''' (0, 0) between BeginUpdate and EndUpdate so the tree is not repainted per node, and Root
    ''' runs last.
    ''' </summary>
    Private Sub Fill_tv1()
        Clear()
        tv1.Nodes.Clear()
        Me.Cursor = Cursors.WaitCursor
        tv1.BeginUpdate()

        Add_Node(tv1, 0, 0)

        tv1.EndUpdate()
        Me.Cursor = Cursors.Default
        Root()
    End Sub
    ''' <summary>
    ''' Reads the notes of the product in txtName.Tag into the two grids over one connection. The
    ''' reader is closed between the two queries because the connection is reused for the second
    ''' one.
    ''' </summary>
    Private Sub fill_dg()
        Try
            If txtName.Tag = 0 Then Exit Sub


            cn = Connect.ConnectDB(sConnect)

            Dim sql As String = "select * from tblIMS_WebInf1 where iProductId=" & txtName.Tag
            cmd = New SqlCommand(sql, cn)
            Dim Dr1 As SqlDataReader = cmd.ExecuteReader()
            If Dr1.HasRows Then
                Dim Row() As String
                While Dr1.Read
                    Row = New String() {Dr1("iId"), Dr1("chNote")}
                    ' Rows are appended, so any rows already in the grid stay. The cell order (id,
                    ' then note) must match the grid's column order.
                    dgW1.Rows.Add(Row)
                End While
            End If
            Dr1.Close()

            sql = "select * from tblIMS_WebInf2 where iProductId=" & txtName.Tag
            cmd = New SqlCommand(sql, cn)
            Dr1 = cmd.ExecuteReader()
            If Dr1.HasRows Then
                Dim Row() As String
                While Dr1.Read
                    Row = New String() {Dr1("iId"), Dr1("chNote1"), Dr1("chNote2")}
                    dgW2.Rows.Add(Row)
                End While
            End If
            Dr1.Close()
            cn.Close()
        Catch ex As Exception
            If cn IsNot Nothing Then cn.Close()
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\fill_dg", "", "", 7, 1, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the detail controls from Load_Info, which returns one record as "|"-separated fields
    ''' read by position from 0 to 10. On "Z1" or "Error" it shows a message and changes nothing.
    ''' </summary>
    Private Sub Fill_grpInfo(ByVal iId As Integer)
        Dim clsG As New clsGroupComponentProduct
        sResult = clsG.Load_Info(iUserId, sConnect, iId)
        Select Case sResult
            Case "Z1", "Error"
                msg.ShowMessage(0, "بروز خطا ، در هنگام آوردن اطلاعات خطا رخ داده لطفاً مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
        End Select
        Dim Arg As String() = Split(sResult, "|")
        nGTime.Value = Arg(0)
        ' The "###,###" format groups thousands, so "1500000" shows as 1,500,000. A price of 0
        ' formats as an empty string.
        txtPrice.Text = Val(Arg(1)).ToString("###,###")
        ' The dollar price is shown only when it is not "0", so a zero leaves any earlier text in
        ' the box.
        If Arg(10) <> "0" Then txtBoxPriceInDollar.Text = Arg(10)

        nDiscount.Value = Arg(2)
        txtDes.Text = Arg(3)
        txtNote.Text = Arg(4)
        If CBool(Arg(5)) Then chkService.Checked = True Else chkService.Checked = False
        If CBool(Arg(6)) Then chkWeb.Checked = True Else chkWeb.Checked = False

        ' A stored picture name is kept even if its file is missing, but it is shown, and its
        ' placeholder hidden, only when the file exists under sImagePath.
        If Arg(7) <> "" Then
            sImageName1 = Arg(7)
            If IO.File.Exists(sImagePath & sImageName1) Then
                P1.ImageLocation = sImagePath & sImageName1
                PicBig.Visible = False
            End If
        End If
        If Arg(8) <> "" Then
            sImageName2 = Arg(8)
            If IO.File.Exists(sImagePath & sImageName2) Then
                P2.ImageLocation = sImagePath & sImageName2
                PicSmall.Visible = False
            End If
        End If
        ' Field 9 is kept on lblId.Tag for use elsewhere in the form.
        lblId.Tag = Arg(9)
    End Sub
    ''' <summary>
    ''' Clears picture slot 1: it removes the image from P1, deletes the file from sImagePath,
    ''' blanks chPic1 for the current record and shows the PicBig placeholder again. It acts only
    ''' when P1 holds an image. sImageName1 is left as it was.
    ''' </summary>
    Private Sub btnDeleteP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteP1.Click
        Try
            If msg.ShowMessage(0, "آيا براي حذف تصویر شماره 1 اطمينان داريد؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) <> Windows.Forms.DialogResult.Yes Then
                If P1.Image IsNot Nothing Then
                    ' The image is disposed and detached before the file is deleted, which frees
                    ' the picture box's image object first.
                    P1.Image.Dispose() : P1.Image = Nothing
                    IO.File.Delete(sImagePath & sImageName1)
                    Dim clsG As New clsGenaral
                    clsG.ExecuteQuery(iUserId, sConnect, "update tblIMS_GroupComponentProduct set chPic1='' where iId=" & txtName.Tag)
                    PicBig.Visible = True
                End If
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnDeleteP1_Click", "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Checks for search text, upper-cases it unless case matching is on, and picks a search mode
    ''' from chkComplate.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim bMatch As Boolean = True, sName As String
        If Trim(txtName.Text) = "" Then
            msg.ShowMessage(0, ". لطفا موضوع جستجو را تعيين نماييد", "جستجو", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            txtName.Focus() : Exit Sub
        End If
        If chkMatchCase.Checked Then
            sName = Trim(txtName.Text)
        Else
            sName = UCase(Trim(txtName.Text))
        End If
        ' bMatch is always True, so the cases read as: unchecked (False equals Not True) runs the
        ' partial-word search, and checked runs the whole-word search.
        Select Case chkComplate.Checked
            Case Not bMatch
                Search_NotMatchWholeWord(sName)
            Case bMatch
                Search_MatchWholeWord(sName)
        End Select
    End Sub
    ''' <summary>
    ''' Removes only the first selected component from the list and clears the count box. It then
    ''' selects the last remaining item so a row stays selected for the next action.
    ''' </summary>
    Private Sub btnRemoveP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveP.Click
        Try
            If lvComponent.SelectedItems.Count > 0 Then
                lvComponent.SelectedItems(0).Remove()
                txtCCount.Text = ""
                If lvComponent.Items.Count > 0 Then lvComponent.Items(lvComponent.Items.Count - 1).Selected = True
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnRemoveP_Click", "Sender:" & sender.ToString, "", 7, 1, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the product panel after Update_Product returns.
    ''' </summary>
    Private Sub btnPUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPUpdate.Click
        Update_Product()
        grpProduct.Visible = False
    End Sub
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        grpProduct.Visible = False
    End Sub

    ''' <summary>
    ''' Both buttons close the half-search panel and show the main button group again.
    ''' </summary>
    Private Sub btnRe2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click, btnRe2.Click
        grpSearchHalf.Visible = False
        grpButton.Visible = True
    End Sub

    Private Sub btnPAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPAdd.Click
        Add_Product()
    End Sub
    ''' <summary>
    ''' Shares the form's main delete logic by passing the same sender and arguments to
    ''' btnDelete_Click.
    ''' </summary>
    Private Sub btnPDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDelete.Click
        btnDelete_Click(sender, e)
    End Sub

    Private Sub btnRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoot.Click
        Root()
    End Sub

#End Region

End Class
