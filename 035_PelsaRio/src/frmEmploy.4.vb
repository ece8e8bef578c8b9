' Collects and displays an employee (applicant) record on a tabbed form, and builds delimited
' strings from its controls for saving. The Get_ functions pack the checkbox, text box and
' numeric-control values into "|" and "~" separated strings. The button handlers choose between a
' new and an existing record through txtId.Tag, which is -1 for a new record and the loaded id
' after a successful search. Search loads each section in turn from clsEmploy and fills the form.
' The many change handlers set the shared bChange flag, which New and Search clear again once they
' finish filling controls.
Imports System.Data.SqlClient
Imports DalteZa.clsGenaral
Imports NorvivexShowVerion.clsShowVersion
Imports System.Object
Imports System.Drawing.Drawing2D

Partial Public Class frmEmploy

    ''' <summary>
    ''' Builds one "~"-terminated entry per checked box, as checkbox name, paired text box Text and
    ''' that text box's Tag joined by "|". For example, with only chkA1 checked, txtA1 holding "abc"
    ''' and Tag 2, the result is "chkA1|abc|2~". Order follows the A to F blocks, and unchecked
    ''' boxes add nothing, so no checks gives "".
    ''' </summary>
    Public Function Get_sKnowledge() As String
        Try
            Dim sTemp As String = ""
            If chkA1.Checked Then sTemp = sTemp & chkA1.Name & "|" & txtA1.Text & "|" & txtA1.Tag & "~"
            If chkA2.Checked Then sTemp = sTemp & chkA2.Name & "|" & txtA2.Text & "|" & txtA2.Tag & "~"
            If chkA3.Checked Then sTemp = sTemp & chkA3.Name & "|" & txtA3.Text & "|" & txtA3.Tag & "~"
            If chkA4.Checked Then sTemp = sTemp & chkA4.Name & "|" & txtA4.Text & "|" & txtA4.Tag & "~"
            If chkA5.Checked Then sTemp = sTemp & chkA5.Name & "|" & txtA5.Text & "|" & txtA5.Tag & "~"

            If chkB1.Checked Then sTemp = sTemp & chkB1.Name & "|" & txtB1.Text & "|" & txtB1.Tag & "~"
            If chkB2.Checked Then sTemp = sTemp & chkB2.Name & "|" & txtB2.Text & "|" & txtB2.Tag & "~"
            If chkB3.Checked Then sTemp = sTemp & chkB3.Name & "|" & txtB3.Text & "|" & txtB3.Tag & "~"
            If chkB4.Checked Then sTemp = sTemp & chkB4.Name & "|" & txtB4.Text & "|" & txtB4.Tag & "~"
            If chkB5.Checked Then sTemp = sTemp & chkB5.Name & "|" & txtB5.Text & "|" & txtB5.Tag & "~"

            If chkC1.Checked Then sTemp = sTemp & chkC1.Name & "|" & txtC1.Text & "|" & txtC1.Tag & "~"
            If chkC2.Checked Then sTemp = sTemp & chkC2.Name & "|" & txtC2.Text & "|" & txtC2.Tag & "~"
            If chkC3.Checked Then sTemp = sTemp & chkC3.Name & "|" & txtC3.Text & "|" & txtC3.Tag & "~"
            If chkC4.Checked Then sTemp = sTemp & chkC4.Name & "|" & txtC4.Text & "|" & txtC4.Tag & "~"
            If chkC5.Checked Then sTemp = sTemp & chkC5.Name & "|" & txtC5.Text & "|" & txtC5.Tag & "~"
            If chkC6.Checked Then sTemp = sTemp & chkC6.Name & "|" & txtC6.Text & "|" & txtC6.Tag & "~"
            If chkC7.Checked Then sTemp = sTemp & chkC7.Name & "|" & txtC7.Text & "|" & txtC7.Tag & "~"
            If chkC8.Checked Then sTemp = sTemp & chkC8.Name & "|" & txtC8.Text & "|" & txtC8.Tag & "~"
            If chkC9.Checked Then sTemp = sTemp & chkC9.Name & "|" & txtC9.Text & "|" & txtC9.Tag & "~"
            If chkC10.Checked Then sTemp = sTemp & chkC10.Name & "|" & txtC10.Text & "|" & txtC10.Tag & "~"

            If chkD1.Checked Then sTemp = sTemp & chkD1.Name & "|" & txtD1.Text & "|" & txtD1.Tag & "~"
            If chkD2.Checked Then sTemp = sTemp & chkD2.Name & "|" & txtD2.Text & "|" & txtD2.Tag & "~"
            If chkE1.Checked Then sTemp = sTemp & chkE1.Name & "|" & txtE1.Text & "|" & txtE1.Tag & "~"

            If chkE2.Checked Then sTemp = sTemp & chkE2.Name & "|" & txtE2.Text & "|" & txtE2.Tag & "~"
            If chkE3.Checked Then sTemp = sTemp & chkE3.Name & "|" & txtE3.Text & "|" & txtE3.Tag & "~"
            If chkE4.Checked Then sTemp = sTemp & chkE4.Name & "|" & txtE4.Text & "|" & txtE4.Tag & "~"
            If chkE5.Checked Then sTemp = sTemp & chkE5.Name & "|" & txtE5.Text & "|" & txtE5.Tag & "~"
            If chkE6.Checked Then sTemp = sTemp & chkE6.Name & "|" & txtE6.Text & "|" & txtE6.Tag & "~"

            If chkF1.Checked Then sTemp = sTemp & chkF1.Name & "|" & txtF1.Text & "|" & txtF1.Tag & "~"
            If chkF2.Checked Then sTemp = sTemp & chkF2.Name & "|" & txtF2.Text & "|" & txtF2.Tag & "~"
            If chkF3.Checked Then sTemp = sTemp & chkF3.Name & "|" & txtF3.Text & "|" & txtF3.Tag & "~"
            If chkF4.Checked Then sTemp = sTemp & chkF4.Name & "|" & txtF4.Text & "|" & txtF4.Tag & "~"


            ' Assigning to the function name sets the return value. Any exception is logged
            ' through bug.Save instead, and the function returns "".
            Get_sKnowledge = sTemp

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, MyBase.Text & "\Get_sKnowledge", "", "", 7, 0, "", True, 0)
            Get_sKnowledge = ""
        End Try
    End Function
    ''' <summary>
    ''' Declared without an As clause, so the caller receives the string as an Object.
    ''' </summary>
    Private Function Get_sOpinion()
        Try
            Dim sTemp As String = ""
            ' The first block is always written: the label's Tag, the eight numeric values and the
            ' trimmed opinion text, joined by "|" and closed with "~".
            sTemp = lblU1.Tag & "|" & nU1Item1.Value & "|" & nU1Item2.Value & "|" & nU1Item3.Value & "|" & nU1Item4.Value & "|" & nU1Item5.Value & "|" & nU1Item6.Value & "|" & nU1Item7.Value & "|" & nU1Item8.Value & "|" & Trim(txtU1Opinion.Text) & "~"
            ' The second block is added only when lblU2 shows text. It has no trailing "~", so a
            ' two-block result ends with the opinion text.
            If lblU2.Text <> "" Then sTemp = sTemp & lblU2.Tag & "|" & nU2Item1.Value & "|" & nU2Item2.Value & "|" & nU2Item3.Value & "|" & nU2Item4.Value & "|" & nU2Item5.Value & "|" & nU2Item6.Value & "|" & nU2Item7.Value & "|" & nU2Item8.Value & "|" & Trim(txtU2Opinion.Text)
            Get_sOpinion = sTemp

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, MyBase.Text & "\Get_sOpinion", "", "", 7, 0, "", True, 0)
            Get_sOpinion = ""
        End Try

    End Function
    ''' <summary>
    ''' The selected code is copied to lblCd before the access check, so it changes even when access
    ''' is refused.
    ''' </summary>
    Private Sub btnCompanyUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblCd.Text = cmbCompanyUnitCd.SelectedItem
        Dim u As New DalteZa.clsPersonnelAccess
        If u.Access(iUserId, sConnect, sUserAccess, "CompanyUnit", "معرفي واحدهای شرکت") = False Then Exit Sub
        ' Tag 0 marks the unit list for reloading. The next selection change in cmbCompanyUnit
        ' sees it and starts bwUnitRefresh, so units edited in the window opened below can be
        ' picked up.
        cmbCompanyUnit.Tag = 0
        Dim frm As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "CompanyUnit")
        frm.MdiParent = Me.MdiParent
        frm.Text = "معرفي واحدهای شرکت"
        frm.Show()
    End Sub

    ''' <summary>
    ''' Resets the form into new-record mode. txtId.Tag = -1 later makes btnSave_Click insert
    ''' instead of update.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblMessage.Visible = False
        Call SSTAB_Clear()
        Fill_dgSchoolDoc()
        ' The language grid gets five rows, and only the first has its first cell prefilled.
        dgLanguage.Rows.Add("انگلیسی", "", "", "")
        dgLanguage.Rows.Add("", "", "", "")
        dgLanguage.Rows.Add("", "", "", "")
        dgLanguage.Rows.Add("", "", "", "")
        dgLanguage.Rows.Add("", "", "", "")
        dgWorkHistory.Rows.Clear()
        dgPersonal.Rows.Clear()
        bChange = False
        SSTab.Tag = 6
        txtId.Tag = -1
        SSTab.SelectedIndex = 6
        ' Switches the input keyboard layout for the name fields that are focused next.
        LoadKeyboardLayout("00000429", 1)
        mskDate.Text = iFarsiDate
        Dim rs As New DalteZa.clsGenaral
        ' MaxNo's result fills txtId unless it is "0", in which case the cleared id stays.
        sResult = rs.MaxNo(iUserId, sConnect, "iId", "tblIMS_Employ")
        If sResult <> "0" Then txtId.Text = sResult
        btnDelete.Enabled = False
        txtFName.Focus()
        ' Filling the controls above fires the change handlers, which set bChange, so the flag is
        ' cleared again at the end.
        bChange = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' -1 comes from btnNew_Click or from a search that did not load a record, and it leads to
        ' an insert. Any other Tag is an id loaded by btnSearch_Click, and it leads to an update.
        If txtId.Tag = -1 Then
            Save_PersonInfo(sender, e)
        Else
            Update_PersonInfo()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim u As New DalteZa.clsPersonnelAccess
            ' Checks access type 3 for this form's name with "2" appended, and leaves without a
            ' message when the check fails.
            If u.AccessType(sUserAccess, Me.Name & "2", 3) = False Then Exit Sub
            If txtId.Tag = -1 Then Exit Sub
            ' The delete runs only when ShowMessage returns something other than DialogResult.Yes.
            ' Which button produces that depends on the captions passed here.
            If msg.ShowMessage(0, "آيا براي حذف اطمينان داريد؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then Exit Sub
            Dim cls As New DalteZa.clsEmploy
            ' Delete returns a code. "Error" and "Z3" only show a message and keep the record on
            ' screen. "Z" resets the form through btnNew_Click.
            sResult = cls.Delete(iUserId, sConnect, txtId.Tag)
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z3"
                    msg.ShowMessage(0, "بدلیل این که این فرد جزو پرسنل شرکت می باشد شما قادر به حذف نمی باشید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z"
                    btnNew_Click(sender, e)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, MyBase.Text & "\btnDelete_Click", "Sender:" & sender.ToString(), "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub btnBylaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim logout As New DalteZa.clsLogin
        logout.Save(iUserId, sConnect, My.User.Name, "tblIMS_ByLaw", "Load", "مشاهده آیین نامه")
        Dim frm As New JalvoBex.frmTree(sConnect, iUserId, sUserAccess, "tblIMS_ByLaw")
        frm.Text = "آیین نامه ها"
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grpRep.Visible = False
    End Sub

    ''' <summary>
    ''' An empty id lists every row of tblIMS_Employ in the dg1 panel. Otherwise the id is looked up
    ''' and every tab is filled.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If txtId.Text = "" Then
                grpRep.Visible = True
                grpRep.Width = Me.Width
                ' Clearing DataSource first lets Rows.Clear run, since a bound grid's rows cannot
                ' be cleared directly.
                dg1.DataSource = Nothing
                dg1.Rows.Clear()
                cn = Connect.ConnectDB(sConnect)
                Dim sSql As String = "select * from tblIMS_Employ order by iId"
                cmd = New SqlClient.SqlCommand(sSql, cn)
                Dim ds As New System.Data.DataSet
                Dim da As New SqlClient.SqlDataAdapter
                da.SelectCommand = cmd
                da.Fill(ds, "tbl1")
                dg1.DataSource = ds.Tables(0)
            Else
                ' Tag is set to -1 before the lookup, so a lookup that finds nothing leaves the
                ' form in new-record mode.
                txtId.Tag = -1
                Dim cls As New DalteZa.clsEmploy
                sResult = cls.Search_PersonInfo(iUserId, sConnect, txtId.Text)
                Select Case sResult
                    Case "Z1"
                        msg.ShowMessage(0, ".اطلاعات مورد نظر يافت نشد", "جستجو", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Case "Error"
                        msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Case Else
                        ' An empty result leaves the form unchanged. Tag stays -1 in that case.
                        If sResult = "" Then Exit Sub
                        Dim iPrimary As Integer = Val(txtId.Text)
                        txtId.Tag = iPrimary
                        ' The form is cleared only after a record is found. The id is then written
                        ' back because SSTAB_Clear empties txtId as well.
                        SSTAB_Clear()
                        txtId.Text = iPrimary
                        Fill_grpPersonInfo(sResult)
                        ' Each section is fetched with the same id, and its fill routine runs only
                        ' when the result is non-empty. Education is the exception: when it is
                        ' empty, the empty document grid is built instead.
                        sResult = cls.Search_SchoolDoc(iUserId, sConnect, iPrimary)
                        If sResult <> "" Then Fill_grpSchoolDoc(sResult) Else Fill_dgSchoolDoc()
                        sResult = cls.Search_WorkHistory(iUserId, sConnect, iPrimary)
                        If sResult <> "" Then Fill_grpWorkHistory(sResult)
                        sResult = cls.Search_Knowledge(iUserId, sConnect, iPrimary)
                        If sResult <> "" Then Fill_grpKnowledge(sResult)
                        sResult = cls.Search_Personal(iUserId, sConnect, iPrimary)
                        If sResult <> "" Then Fill_grpPersonal(sResult)
                        sResult = cls.Search_Opinion(iUserId, sConnect, iPrimary)
                        If sResult <> "" Then Fill_grpOpinion(sResult)
                        btnDelete.Enabled = True
                        ' Reset last, because the fill routines above set bChange through the
                        ' change handlers.
                        bChange = False
                End Select
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, MyBase.Text & "\btnSearch_Click", "Sender:" & sender.ToString(), "", 7, 0, "", True, 0)
        Finally
            ' State 1 is ConnectionState.Open. Only the list branch opens cn, and the id branch
            ' leaves it as it was.
            If cn.State = 1 Then cn.Close()
        End Try
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    Private Sub txtHomeAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadKeyboardLayout("00000429", 1)
    End Sub

    ''' <summary>
    ''' Military-status input is available only while rbMail is checked. Unchecking also clears its
    ''' selection.
    ''' </summary>
    Private Sub rbMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
        If rbMail.Checked = True Then
            cmbSoldierState.Enabled = True
        Else
            cmbSoldierState.Enabled = False
            cmbSoldierState.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The child count is kept only for married entries, and its text is cleared whenever the
    ''' option is unchecked.
    ''' </summary>
    Private Sub rbMarried_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rbMarried.Checked = True Then
            txtChildNo.Enabled = True
        Else
            txtChildNo.Text = ""
            txtChildNo.Enabled = False
        End If
        bChange = True
    End Sub
    Private Sub cmbLikeGroupWork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub
    ''' <summary>
    ''' The handlers from here on are shared by many controls. Each one only marks the record as
    ''' changed through bChange.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub
    Private Sub n_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub

    Private Sub rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub
    Private Sub rich_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub
    Private Sub msk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bChange = True
    End Sub
    ''' <summary>
    ''' The name and code combos are kept on the same index. Setting the other combo fires its
    ''' handler, which writes back the same index, so no further change event follows.
    ''' </summary>
    Private Sub cmbCity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbCityCd.SelectedIndex = cmbCity.SelectedIndex
        bChange = True
    End Sub

    ''' <summary>
    ''' Does not set bChange itself. A real change still reaches cmbCity_SelectedIndexChanged
    ''' through the index sync, and that handler does set it.
    ''' </summary>
    Private Sub cmbCityCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbCity.SelectedIndex = cmbCityCd.SelectedIndex
    End Sub

    Private Sub cmbCompanyUnitCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbCompanyUnit.SelectedIndex = cmbCompanyUnitCd.SelectedIndex
    End Sub

    ''' <summary>
    ''' While Tag is 0, each selection change starts the background unit reload with a wait cursor
    ''' and picture. btnCompanyUnit_Click is the handler here that sets Tag to 0.
    ''' </summary>
    Private Sub cmbCompanyUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cmbCompanyUnit.Tag = 0 Then
            Me.Cursor = Cursors.WaitCursor
            picWait.Visible = True
            bwUnitRefresh.RunWorkerAsync()
        End If
        cmbCompanyUnitCd.SelectedIndex = cmbCompanyUnit.SelectedIndex
        bChange = True
    End Sub

    ''' <summary>
    ''' txtPresentMan is editable only while rb1 is checked, and its text is cleared when rb1 is
    ''' unchecked.
    ''' </summary>
    Private Sub rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rb1.Checked = True Then
            txtPresentMan.Enabled = True
        Else
            txtPresentMan.Enabled = False
            txtPresentMan.Text = ""
        End If
        bChange = True
    End Sub
End Class
