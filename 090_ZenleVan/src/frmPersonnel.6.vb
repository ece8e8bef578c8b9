' Edits and saves one staff member as two records: a person record (names, city, phones, contact
' details, job title) and a personnel record (identity numbers, dates, username, unit, status and
' per-row data-access levels). btnSave_Click runs Save_Person when bChangePerson is set and
' Update_Personnel when bChangePersonnel is set. Both report through the shared sResult string,
' whose codes ("Error", "Z", "Z1", "Z2", "Z3|…") decide whether the next step runs. Save_Person
' must go first, because for a new person it writes the returned id into lblId, which
' Update_Personnel then passes as the record id. Fill_lvP, Fill_Person and Fill_Personnel read
' "~"-separated records with "|"-separated fields back into the list and controls, and the change
' flags drive the unsaved-changes prompts on selection and New.
Imports ZenleVan.clsCheck
Imports System.IO

Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

#Region "Save && Update"
    ''' <summary>
    ''' Only the flagged parts are written. If neither flag is set, sResult stays "" and the success
    ''' message still appears.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim frm As New DalteZa.clsPersonnelAccess
            If Not frm.AccessType(sUserAccess, "frmPersonnel", 2) Then Exit Sub
            If Not Check() Then Exit Sub
            ' Captured before Save_Person runs, because that method fills lblId with the new id;
            ' read afterwards, the label would never be empty.
            Dim bFirstTime As Boolean = IIf(lblId.Text = "", True, False)
            ' Resetting sResult stops a code left over from an earlier call from ending this save
            ' when bChangePerson is false.
            sResult = ""
            If bChangePerson Then Save_Person()
            ' "Error" also covers a phone-number conflict, because Save_Person rewrites "Z3|"
            ' results to "Error" after showing its own message.
            If sResult = "Error" Or sResult = "Z2" Then Exit Sub
            ' In a single-line If, the statement after the colon belongs to the Then branch, so
            ' the "Z" test applies only when Update_Personnel ran. If that method leaves early (no
            ' access, end-date check), sResult still holds Save_Person's id or "", which is not
            ' "Z", so no success message is shown.
            If bChangePersonnel Then Update_Personnel() : If sResult <> "Z" Then Exit Sub

            msg.ShowMessage(0, ".اطلاعات با موفقيت ذخيره شد", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
                        MessageBoxOptions.RightAlign)
            ' A new record reloads the list through cmbP_SelectedIndexChanged and resets the form
            ' through btnNew_Click. An existing record just has its list selection cleared.
            If bFirstTime Then
                cmbP_SelectedIndexChanged(sender, e)
                btnNew_Click(sender, e)
            Else
                ' Index 0 is deselected repeatedly because each deselection shrinks SelectedItems,
                ' and a moving index would skip items.
                While lvP.SelectedItems.Count > 0
                    lvP.SelectedItems(0).Selected = False
                End While
            End If
        Catch ex As Exception
            ' Any exception is passed to bug.Save, tagged with the form caption and this method's
            ' name.
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "btnSave_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts when lblId is empty and updates that id otherwise. On success sResult holds the
    ''' record id; otherwise it holds "Error" or "Z2", or "Error" after the phone message.
    ''' </summary>
    Private Sub Save_Person()
        Try
            Dim sName As String = Trim(txtName.Text)
            Dim cls As New DalteZa.clsCompanyPerson
            If lblId.Text = "" Then
                ' An unselected combo is sent as -1. The *Cd combos supply the codes, and
                ' cmbPJobTitleCd is kept at cmbPJobTitle's index by that combo's handler.
                sResult = cls.Save(iUserId, sConnect, sName, Trim(txtPFName.Text), -1, -1, IIf(cmbCityCd.SelectedIndex = -1, -1, cmbCityCd.SelectedItem), txtFax.Text, txtMobile.Text, _
                                   txtE_Mail.Text, txtWeb_Page.Text, txtPostalCode.Text, txtAddress.Text, txtNote.Text, iFarsiDate, tTel1.Text, tTel2.Text, tTel3.Text, tTel4.Text, tTel5.Text, _
                                   tTel6.Text, tTel7.Text, tTel8.Text, tTel9.Text, tTel10.Text, 0, 2, IIf(cmbPJobTitleCd.SelectedIndex = -1, -1, cmbPJobTitleCd.SelectedItem), -1, -1, "")
            Else
                ' Val turns the label text into the numeric id. Update returns the same result
                ' codes as Save.
                sResult = cls.Update(iUserId, sConnect, Val(lblId.Text), sName, Trim(txtPFName.Text), -1, -1, IIf(cmbCityCd.SelectedIndex = -1, -1, cmbCityCd.SelectedItem), txtFax.Text, txtMobile.Text, txtE_Mail.Text, _
                                     txtWeb_Page.Text, txtPostalCode.Text, txtAddress.Text, txtNote.Text, iFarsiDate, tTel1.Text, tTel2.Text, tTel3.Text, tTel4.Text, tTel5.Text, tTel6.Text, tTel7.Text, tTel8.Text, _
                                     tTel9.Text, tTel10.Text, 0, 2, IIf(cmbPJobTitleCd.SelectedIndex = -1, -1, cmbPJobTitleCd.SelectedItem), -1, -1, "")
                ' With a list item selected, this renames it only if the full name changed.
                If lvP.SelectedItems.Count > 0 AndAlso lvP.SelectedItems(0).SubItems(1).Text <> sName & " " & Trim(txtPFName.Text) Then lvP.SelectedItems(0).SubItems(1).Text = sName & " " & Trim(txtPFName.Text)
            End If
            ' InStr returns 0 when the marker is absent, which the If treats as False. The text
            ' after "Z3|" is the owner shown to the user, e.g. "Z3|X" is displayed as "X". sResult
            ' is then set to "Error" so btnSave_Click stops.
            If InStr(sResult, "Z3|") Then
                sResult = Replace(sResult, "Z3|", "")
                msg.ShowMessage(0, " این شماره تلفن متعلق به  " & sResult & " می باشد", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                            MessageBoxOptions.RightAlign)
                sResult = "Error"
                Exit Sub
            End If
            ' "Error" needs no message here. "Z2" is reported and focus goes to the name box.
            Select Case sResult
                Case "Error"
                    'nothing
                Case "Z2"
                    msg.ShowMessage(0, ".اطلاعات اين فرد قبلا وارد شده است", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, _
                                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                                       MessageBoxOptions.RightAlign)
                    txtName.Focus()
                Case Else
                    ' Any other result is taken as the record id, so Update_Personnel uses it
                    ' through lblId.
                    lblId.Text = sResult
            End Select
            ' Reached after success, "Error" and "Z2" alike. Only the phone-conflict exit and
            ' exceptions leave the flag set.
            bChangePerson = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "Save_Person", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the personnel record keyed by lblId. "Z" means success, "Error" gets a generic
    ''' message, and any other text is shown as returned.
    ''' </summary>
    Private Sub Update_Personnel()
        Try
            Dim frm As New DalteZa.clsPersonnelAccess
            If Not frm.AccessType(sUserAccess, "frmPersonnel", 2) Then Exit Sub
            Dim iEndWDate As Integer = 0
            If chkEndWork.Checked Then
                ' Removing the slashes leaves digits that VB converts implicitly to Integer. Text
                ' that cannot convert raises and ends in the Catch.
                iEndWDate = Replace(mskEndWDate.Text, "/", "")
                ' When the converted value is 13, the method warns, focuses the end-date box and
                ' returns without saving, leaving sResult untouched.
                If iEndWDate = 13 Then
                    msg.ShowMessage(0, ".لطفاً تاریخ پایان کار را وارد نمایید", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                                MessageBoxOptions.RightAlign)
                    mskEndWDate.Focus()
                    Exit Sub
                End If
            End If
            Dim iBirthDate As Integer = Replace(mskBirthDate.Text, "/", "")
            Dim sDataAccess As String = ""
            ' Builds one "id|level~" entry per grid row that has any right. The level is the
            ' highest box ticked: Delete 3, Write 2, Read 1. For example, a row with id 5 and
            ' Write plus Read ticked adds "5|2~", and a row with nothing ticked adds nothing.
            With dgAccess
                Dim i As Integer
                Dim iPId As Integer
                Dim iAccess As Integer
                For i = 0 To .Rows.Count - 1
                    iPId = .Rows(i).Cells("colId").Value
                    iAccess = 0
                    If .Rows(i).Cells("colDelete").Value = 1 Then
                        iAccess = 3
                    ElseIf .Rows(i).Cells("colWrite").Value = 1 Then
                        iAccess = 2
                    ElseIf .Rows(i).Cells("colRead").Value = 1 Then
                        iAccess = 1
                    End If
                    ' A nonzero Integer counts as True here.
                    If iAccess Then sDataAccess &= iPId & "|" & iAccess & "~"
                Next i
            End With
            Dim sSequences As String = ""
            Dim cls As New DalteZa.clsPersonnel
            ' Arguments follow the parameter order listed in the comment below. Dates go as
            ' slash-free strings, check boxes as 1/0, cmbEmploy as its index, and the IP field as
            ' the Val of its text with the dots removed.
            sResult = cls.Update(lblId.Text, sConnect, Trim(txtDadName.Text), Trim(txtShNo.Text), Trim(txtMeliCd.Text), Replace(mskBirthDate.Text, "/", ""), UCase(Trim(txtUserName.Text)), cmbCompanyUnitCd.SelectedItem, IIf(chkActive.Checked, 1, 0), sDataAccess, 1, Replace(mskStartWDate.Text, "/", ""), nEmployId.Value, nKartNo.Value, Trim(txtBime.Text), IIf(chkFullAccess.Checked, 1, 0), iEndWDate, Replace(mskBimeDate.Text, "/", ""), cmbEmploy.SelectedIndex, Trim(txtAccountNo.Text), Val(Replace(mskIP.Text, ".", "")))
            'iId As Integer, sConnect As String, sFName As String, sShenaseNo As String, sMeliCd As String, iBirthDate As Integer, sUsername As String, iCompanyUnit As Integer, iActive As Integer, sDataAccess As String, iTypeProjectAccess As Integer, iStartWDate As Integer, iEmployId As Integer, iKartNo As Integer, sBime As String, iFullAccess As Integer, iEndWDate As Integer, iBimeDate As Integer, iEmploy As Integer, sAccountNo As String, sIP As String
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, _
                                      MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                                      MessageBoxOptions.RightAlign)
                ' "Z" is success and needs no message.
                Case "Z"
                Case Else
                    ' Any other text is a message from the data layer, shown as is, with focus
                    ' sent to the user name.
                    msg.ShowMessage(0, sResult, "خطا", "تاًييد", "", "", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                                MessageBoxOptions.RightAlign)
                    txtUserName.Focus()
            End Select
            ' Cleared on every non-exception path that reaches here, including "Error".
            bChangePersonnel = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "Update_Personnel", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The three identity boxes share one KeyPress filter, Check_Text, which comes in through the
    ''' clsCheck import.
    ''' </summary>
    Public Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMeliCd.KeyPress, txtDadName.KeyPress, txtShNo.KeyPress
        Check_Text(e)
    End Sub
    Private Sub lvCdDes_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvP.ColumnClick
        ' Assigning a new comparer sorts the list at once by the clicked column.
        lvP.ListViewItemSorter = New ListViewItemComparer(e.Column)
    End Sub
    ''' <summary>
    ''' Reloads the list for the given active filter and query text, resetting the form first.
    ''' </summary>
    Private Sub Fill_lvP(ByVal iActive As Integer, ByVal sQ As String)
        Try
            Dim cls As New DalteZa.clsPersonnel
            sResult = cls.Personnel(iUserId, sConnect, iActive, sQ)
            Clear_Form()
            lvP.Items.Clear()
            picUser.Visible = True
            Select Case sResult
                Case "Z1"
                    msg.ShowMessage(0, ".پرسنلی یافت نشد", "جستجو", "تاًييد", "", "", MessageBoxButtons.OK, _
                                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
                                               MessageBoxOptions.RightAlign)
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, _
                                              MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                                              MessageBoxOptions.RightAlign)
                Case Is <> ""
                    Dim i As Integer
                    Dim sTitle As String = ""
                    Dim sSplit() As String = Split(sResult, "~")
                    Dim sSplit1() As String
                    Dim clr As Color
                    ' Records end with "~", so Split leaves an empty last piece; stopping at
                    ' UBound - 1 skips it. For example, "a~b~" splits into three parts and two
                    ' items are added.
                    For i = 0 To UBound(sSplit) - 1
                        sSplit1 = Split(sSplit(i), "|")
                        ' Field 0 becomes the item text, field 11 the name column that the
                        ' selection handler later reads as SubItems(1), and i + 1 a running row
                        ' number.
                        Dim obj As New ListViewItem(sSplit1(0), 0)
                        ' Status is checked in priority order: a nonzero field 10 colours the row
                        ' red, otherwise field 8 colours it black when true and blue when false.
                        If sSplit1(10) <> 0 Then 'سابق
                            sTitle = "سابق"
                            clr = Color.Red
                        ElseIf sSplit1(8) Then 'active
                            sTitle = "فعال"
                            clr = Color.Black
                        Else
                            sTitle = "غیرفعال"
                            clr = Color.Blue
                        End If
                        obj.SubItems.Add(sSplit1(11))
                        obj.SubItems.Add(i + 1)
                        lvP.Items.Add(obj)
                        lvP.Items(lvP.Items.Count - 1).ForeColor = clr
                    Next i
                    ' Column 1 is 17 narrower when more than 41 items are listed. iSize is its
                    ' full width.
                    If lvP.Items.Count > 41 Then
                        lvP.Columns(1).Width = iSize - 17
                    Else
                        lvP.Columns(1).Width = iSize
                    End If
            End Select
            ' Both flags end false after a reload, so the next selection or New raises no
            ' unsaved-changes prompt.
            bChangePersonnel = False
            bChangePerson = False
        Catch ex As Exception
            ' The log also records iActive and sQ.
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "Fill_lvP", "iActive:" & iActive & "sQ:" & sQ, "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub btnCompanyUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanyUnit.Click
        Dim frm As New DalteZa.clsPersonnelAccess
        ' The unit editor opens only if Access allows it, and it opens as a sibling child of the
        ' same MDI parent.
        If frm.Access(iUserId, sConnect, sUserAccess, "CompanyUnit", "معرفي واحدهای شرکت") = False Then Exit Sub
        Dim frmCompanyUnit As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "CompanyUnit")
        frmCompanyUnit.MdiParent = Me.MdiParent
        frmCompanyUnit.Show()
    End Sub
    ''' <summary>
    ''' Ticking end-of-work forces the record inactive and locks the active and employment controls.
    ''' Unticking unlocks them but does not re-tick active.
    ''' </summary>
    Private Sub chkEndWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEndWork.CheckedChanged
        bChangePersonnel = True
        If chkEndWork.Checked Then
            mskEndWDate.Enabled = True
            chkActive.Checked = False
            chkActive.Enabled = False
            cmbEmploy.Enabled = False
        Else
            mskEndWDate.Enabled = False
            chkActive.Enabled = True
            cmbEmploy.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs one query per top-level node, using the node's Tag as iPId. Any answer other than "Z1"
    ''' or "Error" ticks the node and appends its text to lblUserAccess, which is not cleared here.
    ''' The label's Tag then records which user was loaded.
    ''' </summary>
    Private Sub Fill_tvUserAccess(ByVal iUId As Integer)
        Try
            Dim cls As New DalteZa.clsGenaral
            Dim sResults As String
            Dim i As Integer
            For i = 0 To tvUserAccess.Nodes.Count - 1
                sResults = cls.GeneralQuery_asM(iUserId, sConnect, "select iPId as M from tblIMS_UserAccess where iUserId=" & iUId & " and iPId=" & tvUserAccess.Nodes(i).Tag)
                Select Case sResults
                    Case "Z1", "Error"
                        'nothing
                    Case Else
                        tvUserAccess.Nodes(i).Checked = True
                        lblUserAccess.Text &= " " & tvUserAccess.Nodes(i).Text & " "

                End Select
            Next i
            lblUserAccess.Tag = iUId
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "Fill_tvUserAccess", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the person row for lblId into the controls and returns sResult. With several rows, the
    ''' last one wins.
    ''' </summary>
    Private Function Fill_Person()
        Try
            Dim cls As New DalteZa.clsCompanyPerson
            sResult = cls.LoadId(iUserId, sConnect, " where iId=" & lblId.Text)
            Select Case sResult
                Case "Z1", "Error"
                    'nothing
                Case Else
                    Dim sSplit() As String = Split(sResult, "~")
                    Dim sSplit1() As String
                    Dim i As Integer
                    For i = 0 To UBound(sSplit) - 1
                        sSplit1 = Split(sSplit(i), "|")
                        lblId.Text = sSplit1(1)
                        txtName.Text = sSplit1(2)
                        txtPFName.Text = sSplit1(3)
                        ' The visible combos are set by text. cmbPJobTitle then pushes its index
                        ' to cmbPJobTitleCd through its handler, which also sets bChangePerson.
                        cmbCity.SelectedItem = sSplit1(6)
                        txtFax.Text = sSplit1(7)
                        txtMobile.Text = sSplit1(8)
                        ' Field 9 holds the ten phones separated by commas. Fewer than ten parts
                        ' raise an IndexOutOfRange, which ends in the Catch with only some fields
                        ' filled.
                        Dim sSplit2() As String = Split(sSplit1(9), ",")
                        tTel1.Text = sSplit2(0)
                        tTel2.Text = sSplit2(1)
                        tTel3.Text = sSplit2(2)
                        tTel4.Text = sSplit2(3)
                        tTel5.Text = sSplit2(4)
                        tTel6.Text = sSplit2(5)
                        tTel7.Text = sSplit2(6)
                        tTel8.Text = sSplit2(7)
                        tTel9.Text = sSplit2(8)
                        tTel10.Text = sSplit2(9)
                        txtE_Mail.Text = sSplit1(10)
                        txtWeb_Page.Text = sSplit1(11)
                        txtPostalCode.Text = sSplit1(12)
                        txtAddress.Text = sSplit1(13)
                        txtNote.Text = sSplit1(14)
                        cmbPJobTitle.SelectedItem = sSplit1(18)
                    Next i
            End Select
            Return sResult
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "Fill_Person", "", "", 7, 0, "", True, 0)
            Return sResult
        End Try
    End Function
    ''' <summary>
    ''' Fills the building grid, then loads the single "|"-separated personnel record for lblId.
    ''' picUser is shown when no record exists.
    ''' </summary>
    Private Function Fill_Personnel()
        Try
            Fill_dgBuilding()
            Dim cls As New DalteZa.clsPersonnel
            sResult = cls.SearchiUserId(lblId.Text, sConnect, 1)
            Select Case sResult
                Case "Error", "Z1"
                    picUser.Visible = True
                Case Else
                    picUser.Visible = False
                    Dim sSplit() As String = Split(sResult, "|")
                    txtDadName.Text = sSplit(1)
                    txtShNo.Text = sSplit(2)
                    txtMeliCd.Text = sSplit(3)
                    ' A stored 0 is shown as an empty date. The same applies to the start and
                    ' insurance dates.
                    mskBirthDate.Text = IIf(sSplit(4) = 0, "", sSplit(4))
                    txtUserName.Text = sSplit(5)
                    cmbCompanyUnitCd.SelectedItem = sSplit(7)
                    ' SelectedItem matches by equality, so if the item list holds numbers, the
                    ' string form finds nothing and the retry uses Val.
                    If cmbCompanyUnitCd.SelectedIndex = -1 Then cmbCompanyUnitCd.SelectedItem = Val(sSplit(7))
                    chkActive.Checked = sSplit(8)
                    mskStartWDate.Text = IIf(sSplit(9) = 0, "", sSplit(9))
                    ' Changing chkEndWork here runs chkEndWork_CheckedChanged, which sets
                    ' bChangePersonnel and adjusts the active and employment controls.
                    If sSplit(10) = 0 Then
                        mskEndWDate.Text = ""
                        chkEndWork.Checked = False
                    Else
                        chkEndWork.Checked = True
                        mskEndWDate.Text = sSplit(10)
                    End If
                    nEmployId.Value = sSplit(11)
                    nKartNo.Value = sSplit(12)
                    txtBime.Text = sSplit(13)
                    mskBimeDate.Text = IIf(sSplit(14) = 0, "", sSplit(14))
                    cmbEmploy.SelectedIndex = sSplit(15)
                    chkFullAccess.Checked = sSplit(16)
                    If sSplit(17) <> "" Then
                        P2.Visible = False
                        sImageName = sSplit(17)
                        ' The image loads only when the file exists under sImagePath.
                        If File.Exists(sImagePath & sImageName) Then
                            image1 = New Bitmap(sImagePath & sImageName, True)
                            P1.BackgroundImage = image1
                        End If
                    End If
                    txtAccountNo.Text = sSplit(18)
                    mskIP.Text = sSplit(19)
            End Select
            Return sResult
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "Fill_Personnel", "", "", 7, 0, "", True, 0)
            Return sResult
        End Try
    End Function
    Private Sub cmbCompanyUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompanyUnit.SelectedIndexChanged
        bChangePersonnel = True
        ' Only the visible combo's handler marks a change. Setting the same index again raises no
        ' event, so the two handlers do not loop.
        cmbCompanyUnitCd.SelectedIndex = cmbCompanyUnit.SelectedIndex
    End Sub
    Private Sub cmbCompanyUnitCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompanyUnitCd.SelectedIndexChanged
        cmbCompanyUnit.SelectedIndex = cmbCompanyUnitCd.SelectedIndex
    End Sub
    Private Sub lvCdDes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvP.SelectedIndexChanged
        Try
            ' Deselecting below raises this handler again, and it exits here because nothing is
            ' selected.
            If lvP.SelectedItems.Count = 0 Then Exit Sub
            If lblId.Text <> "" And (bChangePerson Or bChangePersonnel) Then
                ' A No answer deselects the item and runs btnSave_Click. Any other answer drops
                ' the unsaved edits and loads the selected item.
                If msg.ShowMessage(0, "تغییرات شما ذخیره نشده .آیا می خواهید عمل ذخیره انجام شود ؟", "ذخیره", "خير", "بلي", "", MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
                                MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.No Then lvP.SelectedItems(0).Selected = False : btnSave_Click(sender, e) : Exit Sub
            End If
            Clear_Form()
            ' The flags are cleared after the tab refresh, because loading (e.g. chkEndWork in
            ' Fill_Personnel) sets them.
            Tab_SelectedIndexChanged(sender, e)
            bChangePersonnel = False
            bChangePerson = False
            ' SubItems(1) is the name column filled from field 11 in Fill_lvP.
            lblPN2.Text = lvP.SelectedItems(0).SubItems(1).Text
            lblPN.Text = "افراد زیر گروه خانم / آقای " & lblPN2.Text & " :"
            Text = "  پرسنل شرکت خانم/آقای " & lvP.SelectedItems(0).SubItems(1).Text & " نسخه :" & sVersion
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, (Me.Text) & "\" & "lvCdDes_SelectedIndexChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If bChangePerson Or bChangePersonnel Then
            ' A No answer runs btnUpdate_Click and leaves the form as it is.
            If msg.ShowMessage(0, "تغییرات شما ذخیره نشده .آیا می خواهید عمل ذخیره انجام شود ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
                            MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.No Then btnUpdate_Click(sender, e) : Exit Sub
        End If
        While lvP.SelectedItems.Count > 0
            lvP.SelectedItems(0).Selected = False
        End While
        Clear_Form()
        Dim cls As New DalteZa.clsGenaral
        ' The card number for the new entry comes from MaxNo over the iKartNo column of
        ' tblIMS_Personnel.
        nKartNo.Value = cls.MaxNo(iUserId, sConnect, "iKartNo", "tblIMS_Personnel")
        Tab.SelectedIndex = 0
        txtName.Focus()
    End Sub
    Private Sub cmbPJobTitle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPJobTitle.SelectedIndexChanged
        ' Job title belongs to the person record, so this marks bChangePerson rather than
        ' bChangePersonnel.
        bChangePerson = True
        cmbPJobTitleCd.SelectedIndex = cmbPJobTitle.SelectedIndex
    End Sub
    Private Sub txtP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus, txtPFName.GotFocus, txtNote.GotFocus, txtAddress.GotFocus
        ' Loads a fixed keyboard layout identifier through LoadKeyboardLayout, then selects the
        ' whole text. sender is Object, so its properties are reached by late binding.
        Dim s As String = "00000429"
        LoadKeyboardLayout(s, 1)
        sender.SelectionStart = 0
        sender.SelectionLength = sender.TextLength
    End Sub

End Class
