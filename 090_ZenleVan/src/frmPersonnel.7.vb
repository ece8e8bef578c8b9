' Event handlers for the personnel form: they keep the salary grid (dgSalary), the description
' grid (dg2), the access grid and the trees in step with the database for the person selected in
' lvP. Changing tabs reads that person's id and loads only the page being shown. Each page's
' control Tag records which id it last loaded, so returning to a page for the same person does
' nothing. Salary edits are written one cell at a time, new rows through clsPersonnel and existing
' rows through direct UPDATE statements. The salary handlers depend on tab 1 having set
' dgSalary.Tag, which they use to reload the grid after a failure.
Imports DalteZa
Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

    Private Sub dg_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSalary.CellValueChanged
        Try
            ' Header-row events (index -1) and edits in the first column are ignored. Or does not
            ' short-circuit, but both tests are only comparisons.
            If e.RowIndex = -1 Or e.ColumnIndex = 0 Then Exit Sub
            Dim dt As Date = Nothing
            ' Default date value that is saved when the date cell is DBNull. Only a real date
            ' replaces it.
            Dim iShortDate As String = "-6221008"
            Dim Row As DataGridViewRow = dgSalary.Rows(e.RowIndex)
            ' Val returns 0 for an empty or non-numeric id, so a row whose id cell is blank is
            ' treated as a new, unsaved row.
            Dim iId As Integer = Val(Row.Cells("coliId").Value)
            If iId = 0 Then
                Dim objPerson As New clsPersonnel
                ' The personnel id comes from the first subitem of the selected lvP item. With
                ' nothing selected this line throws, and the Catch below logs the error.
                Dim iPersonnelId As Integer = lvP.SelectedItems(0).SubItems(0).Text
                Dim sDate As Date = Nothing
                If TypeOf (Row.Cells("coliDate").Value) Is System.DBNull Then

                Else
                    sDate = Row.Cells("coliDate").Value
                    ' A Date compared with Nothing matches only the default Date value, so an
                    ' unset date stops the insert. The grid is then cleared and refilled for the
                    ' person id held in dgSalary.Tag, which drops the half-entered row.
                    If sDate = Nothing Then
                        msg.ShowMessage(0, "لطفاً ابتدا تاریخ را وارد نمایید ", "خطا", "تاًييد", "", " ", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                        dgSalary.Rows.Clear()
                        objFill.Fill_Salary(dgSalary.Tag, sConnect, dgSalary)
                        Exit Sub
                    Else
                        iShortDate = objFill.sFarsiDate(iUserId, sDate)
                    End If
                End If
                ' Check-box cells are passed as 1 or 0 and the numeric cells go through Val, so
                ' blanks become 0. Every column is saved together because the row does not exist
                ' in the table yet.
                sResult = objPerson.Save_PersonnelSalary(iPersonnelId, sConnect, iFarsiDate, iShortDate, Val(Row.Cells("coliFix").Value), Val(Row.Cells("coliHour").Value), Val(Row.Cells("coliIncreaseHour").Value), Val(Row.Cells("coliByLawGeneral").Value), Val(Row.Cells("coliByLawUnit").Value), IIf(Row.Cells("bInsurance").Value, 1, 0), IIf(Row.Cells("bBenefit").Value, 1, 0), Row.Cells("colDes").Value)
                Select Case sResult
                    Case "Error"
                        msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                    Case "Z2"
                        msg.ShowMessage(0, ".اين اطلاعات تكراري مي باشد. لطفاًً آنرا تغيير دهيد", "خطا", "تاًييد", "", "", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                        ' Unselecting SelectedRows(0) removes it from the collection, so the loop
                        ' ends once no row is selected. Focus then moves to the coliFix cell of
                        ' the rejected row.
                        While (dgSalary.SelectedRows.Count <> 0)
                            dgSalary.SelectedRows(0).Selected = False
                        End While
                        Row.Cells("coliFix").Selected = True
                    Case Else
                        ' Any other result is taken as the new record id. Writing it raises
                        ' CellValueChanged again, but with a non-zero id that call reaches the
                        ' Select below, which has no case for coliId, so no query runs.
                        Row.Cells("coliId").Value = sResult
                End Select
            Else
                Dim sSql As String = ""
                ' For an existing row only the edited column is updated, keyed by iId. Numeric
                ' cells use CInt(Val(value & "")), so a blank or DBNull cell becomes 0 and "12abc"
                ' becomes 12.
                Select Case dgSalary.Columns(e.ColumnIndex).Name.ToString
                    Case "coliDate"
                        If TypeOf (Row.Cells("coliDate").Value) Is System.DBNull Then

                        Else
                            dt = Row.Cells("coliDate").Value
                            If dt = Nothing Then
                            Else
                                iShortDate = objFill.sFarsiDate(iUserId, dt)
                            End If
                        End If
                        ' If the date cell is DBNull or holds the default Date, iShortDate keeps
                        ' its initial value and that value is written.
                        sSql = "Update tblIMS_PersonnelSalary set iDate=" & iShortDate & " where iId=" & iId
                    Case "coliFix"
                        sSql = "Update tblIMS_PersonnelSalary set iFix=" & CInt(Val(Row.Cells("coliFix").Value & "")) & " where iId=" & iId
                    Case "coliHour"
                        sSql = "Update tblIMS_PersonnelSalary set iHour=" & CInt(Val(Row.Cells("coliHour").Value & "")) & " where iId=" & iId
                    Case "coliIncreaseHour"
                        sSql = "Update tblIMS_PersonnelSalary set iIncreaseHour=" & CInt(Val(Row.Cells("coliIncreaseHour").Value & "")) & " where iId=" & iId
                    Case "coliByLawGeneral"
                        sSql = "Update tblIMS_PersonnelSalary set iByLawGeneral=" & CInt(Val(Row.Cells("coliByLawGeneral").Value & "")) & " where iId=" & iId
                    Case "coliByLawUnit"
                        sSql = "Update tblIMS_PersonnelSalary set iByLawUnit=" & CInt(Val(Row.Cells("coliByLawUnit").Value & "")) & " where iId=" & iId
                    Case "bInsurance"
                        sSql = "Update tblIMS_PersonnelSalary set bInsurance=" & IIf(Row.Cells("bInsurance").Value, 1, 0) & " where iId=" & iId
                    Case "bBenefit"
                        sSql = "Update tblIMS_PersonnelSalary set bBenefit=" & IIf(Row.Cells("bBenefit").Value, 1, 0) & " where iId=" & iId
                    Case "colDes"
                        ' Single quotes are doubled so the trimmed description stays a valid SQL
                        ' string literal. For example, O'Neil is sent as 'O''Neil'.
                        sSql = "Update tblIMS_PersonnelSalary set chDes='" & Replace(Trim(Row.Cells("colDes").Value), "'", "''") & "' where iId=" & iId
                End Select
                ' Columns with no matching case leave sSql empty and send nothing to the database.
                If Not sSql = "" Then
                    Dim objGeneral As New clsGenaral
                    sResult = objGeneral.ExecuteQuery(iUserId, sConnect, sSql)
                    If sResult = "Error" Then
                        msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                        ' On a failed update the grid is reloaded from the database, which
                        ' discards the value the user typed.
                        dgSalary.Rows.Clear()
                        objFill.Fill_Salary(dgSalary.Tag, sConnect, dgSalary)
                        Exit Sub
                    End If
                End If
            End If
            Row = Nothing
        Catch ex As Exception
            ' The error is only logged. The grid keeps whatever the user entered.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "dg_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub dg_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgSalary.DataError
        ' Only errors raised while committing a cell value are handled. The exception text is
        ' shown on the row, and e.Cancel keeps the rejected value from being committed.
        If (e.Context = DataGridViewDataErrorContexts.Commit) Then
            dgSalary.Rows(e.RowIndex).ErrorText = e.Exception.ToString
            e.Cancel = True
        End If
    End Sub

    Private Sub dg2_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dg2.DefaultValuesNeeded
        Try
            ' A new row has no id yet. An unset cell compares equal to "" here, so new rows get
            ' today's values as defaults.
            If e.Row.Cells("coliId2").Value = "" Then
                ' The ####/##/## format places the digits from the right, so 12345678 is shown as
                ' 1234/56/78.
                e.Row.Cells("coliDate2").Value = iFarsiDate.ToString("####/##/##")
                e.Row.Cells("colchDay2").Value = chDay
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "dg2_DefaultValuesNeeded", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub dg2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dg2.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    Dim objPersonnelAccess As New clsPersonnelAccess
                    ' Access level 3 is the same level that the access grid on tab 0 maps to Read,
                    ' Write and Delete all set. Without it the key press is marked handled and
                    ' nothing is removed.
                    If objPersonnelAccess.AccessType(sUserAccess, "frmPersonnel", 3) = False Then
                        e.Handled = True
                        Exit Sub
                    Else
                        ' Only the row of the first selected cell is deleted, even when several
                        ' rows are selected.
                        If dg2.SelectedCells.Count = 0 Then Exit Sub
                        Dim i As Integer = dg2.SelectedCells(0).RowIndex
                        ' The delete goes ahead only when ShowMessage returns something other than
                        ' vbYes.
                        If msg.ShowMessage(0, "آيا براي حذف    ' " & dg2.Rows(i).Cells("colchDes2").Value & " ' " & "   اطمينان داريد ؟  ", "حذف", "خير", "بلي", "", vbYesNo, vbQuestion, vbDefaultButton1, vbMsgBoxRight) = vbYes Then Exit Sub
                        Dim objPerson As New clsPersonnel
                        ' The table name and the row's coliId2 value decide what is removed. This
                        ' handler does not remove the grid row itself in any result branch.
                        sResult = objPerson.Delete_DesSalary(iUserId, sConnect, "tblIMS_PersonnelDes", dg2.Rows(i).Cells("coliId2").Value)
                        Select Case sResult
                            Case "Error"
                            Case "Z3"
                                msg.ShowMessage(0, ".بدليل استفاده  قابل حذف نمي باشد", "خطا", "تاًييد", "", "", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                            Case "Z"
                        End Select
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "dg2_KeyDown", "Sender:" & sender.ToString & " e:" & e.ToString, "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub dg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgSalary.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    Dim objPersonnelAccess As New clsPersonnelAccess
                    If objPersonnelAccess.AccessType(sUserAccess, "frmPersonnel", 3) = False Then
                        e.Handled = True
                        Exit Sub
                    Else
                        ' Same flow as dg2_KeyDown, applied to tblIMS_PersonnelSalary, with the id
                        ' taken from coliId.
                        If dgSalary.SelectedCells.Count = 0 Then Exit Sub
                        Dim i As Integer = dgSalary.SelectedCells(0).RowIndex
                        If msg.ShowMessage(0, " آيا براي حذف این سطر اطمينان داريد ؟", "حذف", "خير", "بلي", "", vbYesNo, vbQuestion, vbDefaultButton1, vbMsgBoxRight) = vbYes Then Exit Sub
                        Dim objPerson As New clsPersonnel
                        sResult = objPerson.Delete_DesSalary(iUserId, sConnect, "tblIMS_PersonnelSalary", dgSalary.Rows(i).Cells("coliId").Value)
                        Select Case sResult
                            Case "Error"
                            Case "Z3"
                                msg.ShowMessage(0, ".بدليل استفاده  قابل حذف نمي باشد", "خطا", "تاًييد", "", "", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                            Case "Z"
                        End Select
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "dg_KeyDown", "Sender:" & sender.ToString & " e:" & e.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub Tab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab.SelectedIndexChanged
        Try
            ' Every tab except the first needs a selected person. Switching back to tab 0 raises
            ' this handler again, and that call exits at once because the index is then 0.
            If lvP.SelectedItems.Count = 0 Then
                If Not Tab.SelectedIndex = 0 Then
                    Tab.SelectedTab = Tab.TabPages.Item(0)
                    msg.ShowMessage(0, ".لطفاً ابتدا پرسنل مورد نظر خود را انتخاب نمائید", "خطا", "تاًييد", "", " ", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                End If
                Exit Sub
            End If
            Dim iId As Integer = lvP.SelectedItems(0).SubItems(0).Text
            ' lblId keeps the selected id for later calls such as Search_IdType and
            ' btnFilltree_Click.
            lblId.Text = iId
            LoadKeyboardLayout("00000429", 1)
            Select Case Tab.SelectedIndex
                Case 5
                    If tvCartabl.Tag = iId Then Exit Sub
                    lblCartablId.Text = "|"
                    Dim objCartabl As New clsCartabl
                    objCartabl.Fill_tvCartablAccess(iId, sConnect, tvCartabl)
                    tvCartabl.Tag = iId
                Case 4
                    If tvUserAccess.Tag = iId Then Exit Sub
                    Fill_tvUserAccess(iId)
                    tvUserAccess.Tag = iId
                Case 0
                    ' The Tag is set before loading, so a failed load is not tried again until a
                    ' different person is selected.
                    If dgAccess.Tag = iId Then Exit Sub
                    dgAccess.Tag = iId
                    Select Case CStr(Fill_Person())
                        Case "Z1"
                            msg.ShowMessage(0, ".چنین فردی یافت نشد", "جستجو", "تاًييد", "", "", vbOKOnly, vbInformation, vbDefaultButton1, vbMsgBoxRight)
                            picUser.Visible = True
                        Case "Error"
                            picUser.Visible = True
                        Case Else
                            picUser.Visible = False
                            Select Case Fill_Personnel()
                                Case "Z1"
                                    msg.ShowMessage(0, ".چنین فردی یافت نشد", "جستجو", "تاًييد", "", "", vbOKOnly, vbInformation, vbDefaultButton1, vbMsgBoxRight)
                                Case "Error"

                                Case Else
                                    Dim objPersonnelAccess As New clsPersonnelAccess
                                    Dim sAccess As String = objPersonnelAccess.Search_IdType(lblId.Text, sConnect)
                                    Select Case sAccess
                                        Case "Z1"

                                        Case "Error"
                                            msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                                        Case Else
                                            Dim sTemp As String = ""
                                            Dim iFrom As Integer = 1
                                            Dim i As Integer
                                            Dim sName As String
                                            ' The leading "~" lets every entry, the first one
                                            ' included, be matched as "~name|level~". For example,
                                            ' "A|1~B|3~" becomes "~A|1~B|3~": row A gets Read
                                            ' only, row B gets all three. An entry without a
                                            ' trailing "~" never matches.
                                            sAccess = "~" & sAccess
                                            Dim bChkAll As Boolean = True
                                            Dim bWrite As Boolean = True
                                            Dim bRead As Boolean = True
                                            With dgAccess
                                                For i = 0 To .Rows.Count - 1
                                                    sName = .Rows(i).Cells("colId").Value
                                                    If InStr(sAccess, "~" & sName & "|1~") <> 0 Then
                                                        .Rows(i).Cells("colRead").Value = 1
                                                        .Rows(i).Cells("colWrite").Value = 0
                                                        .Rows(i).Cells("colDelete").Value = 0
                                                        ' The flags sum up all rows. bChkAll stays True only
                                                        ' if every row is at level 3. bWrite stays True if
                                                        ' every row is at level 2 or 3. bRead stays True if
                                                        ' every row has some level.
                                                        bChkAll = False
                                                        bWrite = False
                                                    ElseIf InStr(sAccess, "~" & sName & "|2~") <> 0 Then
                                                        .Rows(i).Cells("colRead").Value = 1
                                                        .Rows(i).Cells("colWrite").Value = 1
                                                        .Rows(i).Cells("colDelete").Value = 0
                                                        bChkAll = False
                                                    ElseIf InStr(sAccess, "~" & sName & "|3~") <> 0 Then
                                                        .Rows(i).Cells("colRead").Value = 1
                                                        .Rows(i).Cells("colWrite").Value = 1
                                                        .Rows(i).Cells("colDelete").Value = 1
                                                    Else
                                                        bRead = False
                                                        bWrite = False
                                                        bChkAll = False
                                                        .Rows(i).Cells("colRead").Value = 0
                                                        .Rows(i).Cells("colWrite").Value = 0
                                                        .Rows(i).Cells("colDelete").Value = 0
                                                    End If
                                                Next
                                            End With
                                            ' Only the widest check box that applies is ticked,
                                            ' and none is cleared here. When dgAccess has no rows,
                                            ' all flags stay True and chkAllDel is ticked.
                                            If bChkAll = True Then
                                                chkAllDel.Checked = True
                                            ElseIf bWrite = True Then
                                                chkAllWrite.Checked = True
                                            ElseIf bRead = True Then
                                                chkAllRead.Checked = True
                                            End If
                                            ' Both change flags are cleared after loading, so the
                                            ' person just loaded starts with no pending changes.
                                            bChangePersonnel = False
                                            bChangePerson = False
                                    End Select
                            End Select
                    End Select
                Case 1
                    If dgSalary.Tag = iId Then Exit Sub
                    dgSalary.Tag = iId
                    dgSalary.Rows.Clear()
                    objFill.Fill_Salary(iId, sConnect, dgSalary)
                Case 2
                    If dg2.Tag = iId Then Exit Sub
                    dg2.Tag = iId
                    dg2.Rows.Clear()
                    Dim objPerson As New clsPersonnel
                    sResult = objPerson.Load_PersonnelDes(iId, sConnect)
                    Select Case sResult
                        Case "Z1"
                            Exit Sub
                        Case "Error"
                            msg.ShowMessage(0, "Error in Load_PersonnelDes for User Id: " & iId, "خطا", "تاًييد", "", " ", vbOKOnly, vbExclamation, vbDefaultButton1, vbMsgBoxRight)
                            Exit Sub
                    End Select
                    ' Records are separated by "~" and fields by "|". The loop stops before the
                    ' last element, which is empty when the string ends with "~". For example,
                    ' "7|a|12345678|b~" gives one row: 7, a, 1234/56/78, b.
                    Dim sTempFrom() As String = Split(sResult, "~")
                    Dim sTemp() As String
                    Dim sdate As String
                    For i As Integer = 0 To UBound(sTempFrom) - 1
                        sTemp = Split(sTempFrom(i), "|")
                        sdate = Val(sTemp(2)).ToString("####/##/##")
                        Dim drDer As String() = {sTemp(0), sTemp(1), sdate, sTemp(3)}
                        dg2.Rows.Add(drDer)
                    Next
                Case 3
                    If tv1.Tag = iId Then Exit Sub
                    tv1.Tag = iId
                    tv1.Nodes.Clear()
                    ' The tree is cleared first, so nodes from the previous person are not kept.
                    objFill.FillMyTreeView(iId, sConnect, tv1, tblName)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "Tab_SelectedIndexChanged", "Sender:" & sender.ToString & " e:" & e.ToString, "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub nEmployId_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nEmployId.ValueChanged
        ' Marks the personnel data as edited. The flag is reset to False when tab 0 finishes
        ' loading a person.
        bChangePersonnel = True
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnFilltree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilltree.Click
        Dim objFilltree As New clsIMS_Module
        ' The tree is refilled for the id in lblId.Text, which the last tab change set. Nodes are
        ' not cleared and tv1.Tag is not updated here.
        objFilltree.FillMyTreeView(lblId.Text, sConnect, tv1, tblName)
    End Sub

End Class
