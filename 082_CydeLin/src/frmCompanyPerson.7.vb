' Code-behind for the company-person form, part of the partial class. It toggles permanent
' customer ownership against a per-user limit that is cached in module-level variables, and shows
' the work history grid only to permitted users. It folds reply results back into that grid and
' opens finance, license, employment, invoice and support forms for the current record. Most
' handlers stop early when lblId is empty, since the record id in lblId keys every query. Database
' helpers report success with the string "Z", and errors go to bug.Save.
Imports System.IO
Imports System.Data.OleDb

Imports DalteZa.clsIMS_Module
Imports TFLicenceGeneralTools

Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form

    Private Sub chkQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQ.CheckedChanged
        'اگر چکدونه ست شده است مالکیت را برای ئمان فرد مینویسد
        '------------------------------------------------------
        Dim bTrue As Boolean = True
        Dim g As DalteZa.clsGenaral
        Dim iQNo As Integer
        Dim aMsg() As String
        Dim iQUserId As Integer

        Try

            If Me.lblId.Text = "" Then Exit Sub

            ' chkQ.Tag holds the last saved ownership state: 2 means owned and 1 means not owned.
            ' When the new checked value already matches that state, the handler does no database
            ' work, so a repeated event cannot change the count twice.
            If (Me.chkQ.Tag = 2 And Me.chkQ.Checked = True) Or (Me.chkQ.Tag = 1 And Me.chkQ.Checked = False) Then Exit Sub

            g = New DalteZa.clsGenaral

            ' The limit and the admin list live in shared module variables, so this options query
            ' runs only while both are still unset. That is usually the first toggle of the run.
            If sQAdminUserId = "" And iMaxFixQNo = 0 Then
                'اگر هنوز یوزر آی دی های مدیر را نگرفته باشم
                sResult = g.GeneralQuery_asM(iUserId, sConnect, "select iMaxFixQNo M1,sQAdminUserId M2  from tblIMS_Options where iId=(select Max(iId) from tblIMS_Options)", 2)
                If sResult = "Z1" Or sResult = "Error" Then

                    msg.ShowMessage(0, " در هنگام دسترسی به جدول تنظیمات سیستم خطا رخ داده است ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
                ' The result splits rows on "~" and columns on "|". Only the first row is used:
                ' column 0 holds the limit and column 1 holds the admin id list.
                aMsg = Split(sResult, "~")
                aMsg = Split(aMsg(0), "|")
                iMaxFixQNo = aMsg(0)

                ' The leading comma lets the ",id," search below match the first entry. The last
                ' entry matches only if the stored list ends with a comma. For example, "5,9,"
                ' becomes ",5,9,", which contains ",9,".
                sQAdminUserId = "," + aMsg(1)
            End If

            ' lblQ.Tag holds the owner's user id, and only that owner may toggle ownership here.
            ' For any other user the handler does nothing.
            iQUserId = CInt(lblQ.Tag)
            If iUserId = iQUserId Then
                Dim sRe As String = ""
                ' This call has no column-count argument, and its result is converted to Integer
                ' as the owner's current count of permanent customers.
                iQNo = g.GeneralQuery_asM(iUserId, sConnect, "select iFixQNo M from tblIMS_Personnel where iUserId=" & CStr(iQUserId))
                ' bTrue stands in for True as the second case label.
                Select Case chkQ.Checked
                    Case False
                        If Me.chkQ.Tag = 1 Then Exit Sub
                        iQNo = iQNo - 1
                        Me.chkQ.Tag = 1
                    Case bTrue
                        If Me.chkQ.Tag = 2 Then Exit Sub
                        'اگر مدیر سیستم نیست و حد مجاز مالکیت را پر کرده است
                        If InStr(sQAdminUserId, "," & CStr(iQUserId) & ",") = 0 And iQNo >= iMaxFixQNo Then
                            msg.ShowMessage(0, "  حداکثر تعداد مالکیت مشتری های دائم  " & CStr(iMaxFixQNo) & "  می باشد . ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                        End If

                        iQNo = iQNo + 1
                        Me.chkQ.Tag = 2

                End Select
                ' The new Tag value (1 or 2) is stored as iQ. The personnel count is updated only
                ' after this update returns "Z", so the count is never changed on its own.
                sRe = g.ExecuteQuery(iUserId, sConnect, "update tblIMS_Quarantine set iQ=" & Me.chkQ.Tag & " where iCPId=" & CLng(Val(Me.lblId.Text)) & " and iPId=" & CStr(iQUserId))
                'بروز رسانی جدول شرکت- شخص
                If sRe = "Z" Then
                    'و آپدیت تعداد شرکت های فرد در جدول شخصی
                    sRe = g.ExecuteQuery(iUserId, sConnect, "update tblIMS_Personnel set iFixQNo =" & iQNo & " where iUserId=" & CStr(iQUserId))
                    If sRe = "Z" Then
                        If Me.chkQ.Tag = 1 Then
                            msg.ShowMessage(0, "  این شرکت از مالکیت مشتری دائم خارج شد  ", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Else
                            msg.ShowMessage(0, "  این شرکت به مالکیت مشتری دائم شما درآمد  ", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        End If
                    End If
                Else
                    msg.ShowMessage(0, " .بروز خطا ، لطفا مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                End If
            End If

        Catch ex As Exception
            ' Any exception, including a non-numeric lblQ.Tag, is logged with the handler name and
            ' nothing is shown to the user.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\chkQ_CheckedChanged", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
#Region " Show Contact Record  "
    ''' <summary>
    ''' Handlers of this signature receive a SQL where-clause fragment, not an id.
    ''' </summary>
    Public Delegate Sub m_evtShowCantactRecordEventHandler(ByVal strWhere As String)
    Private Sub btnCallInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallInfo.Click
        If txtName.Text.Length > 0 Then
            ' The fragment filters contact records by PhoneBookID equal to the shown record id. It
            ' is raised only while a name is filled in.
            RaiseEvent m_evtShowCantactRecord("   i.PhoneBookID=" & lblId.Text & "   ")
        End If

    End Sub
#End Region

    Private Sub btnListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListen.Click
        a.Show_AtachFile(iUserId, sConnect, dgWork)
    End Sub
    Private Sub dgWork_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgWork.SelectionChanged
        ' فعال بودن دکمه گوش کردن با نوع کار تماس گیرنده
        '-----------------------------------------------
        Try
            If dgWork.SelectedRows.Count = 0 Then Exit Sub

            ' Listen is shown and enabled only when the selected work row has a non-empty
            ' txtFilePath.
            btnListen.Visible = IIf(dgWork.SelectedRows(0).Cells("txtFilePath").Value <> "", True, False)
            btnListen.Enabled = btnListen.Visible

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgWork_SelectionChanged", "", "", 7, 0, "", True, 0)

        End Try

    End Sub
    Private Sub Fill_dgWork(ByVal sQ As String)
        Dim sR As String, sNewQ As String

        Try

            If Me.lblId.Text <> "" Then
                ' Access is granted to users with full access, to the owner (lblQ.Tag), and to the
                ' assigned personnel (lblPersonnel.Tag). It is also granted when the owner's id or
                ' the current user's id appears in sGroup delimited as "|id|".
                If bFullAccess = True Or iUserId = Val(Me.lblQ.Tag) Or iUserId = Val(Me.lblPersonnel.Tag) _
                    Or InStr(sGroup, "|" & Val(Me.lblQ.Tag) & "|") <> 0 Or InStr(sGroup, "|" & iUserId & "|") <> 0 Then
                    btnCallInfo.Enabled = True
                Else
                    btnCallInfo.Enabled = False
                    ' Denied users see no work rows, not those of the customer shown before.
                    dgWork.Rows.Clear()
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' The query is kept in sWorkQ before loading.
            sWorkQ = sQ
            dgWork.Rows.Clear()

            Dim w As DalteZa.clsWork
            w = New DalteZa.clsWork

            ' Load answers "Z1", "Error", "" or the row data. Only row data fills the grid; "Z1"
            ' and "" leave it empty without a message.
            sR = w.Load(iUserId, "", sConnect, 0, -1, sWorkQ)
            Select Case sR
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                Case ""
                Case Else
                    ' The fixed label prefix is removed from lblQ.Text, so only the owner's name
                    ' is passed to the grid filler.
                    sNewQ = Replace(Me.lblQ.Text, "مالکیت مشتری : ", "")
                    a.Fill_dgWork_iUId(iUserId, sConnect, dgWork, sR, sNewQ, ImageList1)
                    ' The first selected row after filling decides whether Listen starts enabled.
                    With Me.dgWork.SelectedRows(0)
                        btnListen.Enabled = IIf(.Cells("txtFilePath").Value <> "", True, False)
                    End With
            End Select
            ' The wait panel is hidden only on the normal path; the catch hides grpWorkWait
            ' instead.
            Me.grpWait.Visible = False
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Me.grpWorkWait.Visible = False
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dgWork", "", "", 7, 0, "", True, 0)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub
    ''' <summary>
    ''' sresult is a pipe-separated record of at least 19 fields. Field 0 is the action code: 0
    ''' inserts a new row at the top, 2 inserts a reply below the selected row, and 1 rewrites the
    ''' selected row in place. Fields 1 to 18 map in order to the grid columns named in case 1,
    ''' after the image column.
    ''' </summary>
    Sub UpdateReplySave(ByVal sresult As String)
        Dim aMsg() As String, iLoc As Integer, iCase As Integer, cRow As Color

        Try
            aMsg = Split(sresult, "|")
            iLoc = 0
            iCase = 0
            cRow = Color.White


            Select Case aMsg(0)
                Case 0, 2
                    Select Case aMsg(0)
                        Case 2
                            ' A reply under a light green row (192,255,192) gets the darker green
                            ' and image 1. A reply under any other row gets cyan and image 3.
                            If dgWork.SelectedRows(0).DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192) Then
                                cRow = Color.FromArgb(100, 250, 100)
                                iCase = 1
                            Else
                                cRow = Color.FromArgb(200, 255, 255)
                                iCase = 3
                            End If
                            ' The reply is placed directly below its parent, so a parent at index
                            ' 4 puts the reply at index 5.
                            iLoc = dgWork.SelectedRows(0).Index + 1
                            Dim drow2 As Object() = {ImageList1.Images(iCase), aMsg(1), aMsg(2), aMsg(3), aMsg(4), aMsg(5), aMsg(6), aMsg(7), aMsg(8), aMsg(9), aMsg(10), aMsg(11), aMsg(12), aMsg(13), aMsg(14), aMsg(15), aMsg(16), aMsg(17), aMsg(18)}
                            dgWork.Rows.Insert(iLoc, drow2)
                        Case 0
                            iCase = 0
                            cRow = Color.White
                            ' A new top row has fields 6 and 7 blanked, a white background and
                            ' image 0.
                            Dim drow2 As Object() = {ImageList1.Images(iCase), aMsg(1), aMsg(2), aMsg(3), aMsg(4), aMsg(5), "", "", aMsg(8), aMsg(9), aMsg(10), aMsg(11), aMsg(12), aMsg(13), aMsg(14), aMsg(15), aMsg(16), aMsg(17), aMsg(18)}
                            dgWork.Rows.Insert(0, drow2)
                            iLoc = 0
                    End Select
                    ' The inserted row becomes the selection, so a later code-1 update targets it.
                    dgWork.Rows(iLoc).DefaultCellStyle.BackColor = cRow
                    dgWork.Rows(iLoc).Selected = True
                    dgWork.Refresh()

                Case 1
                    Dim i As Integer
                    i = dgWork.SelectedRows(0).Index

                    With dgWork.Rows(i)
                        ' Color and image change only when fields 6 and 7 differ; otherwise they
                        ' stay white and image 0. Example: fields 6 and 7 are "3" and "5" and
                        ' field 2 is "0", which gives green (100,200,100) and image 1. A non-zero
                        ' field 2 gives cyan and image 3.
                        If aMsg(6) <> aMsg(7) Then

                            ' CDbl throws on a non-numeric field 2, and the catch then logs it
                            ' with the row left unchanged.
                            If CDbl(aMsg(2)) = 0 Then
                                cRow = Color.FromArgb(100, 200, 100)
                                iCase = 1
                            Else
                                cRow = Color.FromArgb(200, 255, 255)
                                iCase = 3

                            End If

                        End If

                        .Cells("colImage").Value = ImageList1.Images(iCase)
                        .Cells("txtId").Value = aMsg(1)
                        .Cells("txtRow").Value = aMsg(2)
                        .Cells("txtDay").Value = aMsg(3)
                        .Cells("txtDate").Value = aMsg(4)
                        .Cells("txtTime").Value = aMsg(5)
                        .Cells("txtPId").Value = aMsg(6)
                        .Cells("txtP").Value = aMsg(7)
                        .Cells("txtDes").Value = aMsg(8)
                        .Cells("txtCPName").Value = aMsg(9)
                        .Cells("txtAlarmDate").Value = aMsg(10)
                        .Cells("txtAlarmTime").Value = aMsg(11)
                        .Cells("txtiUserId").Value = aMsg(12)
                        .Cells("txtiPId").Value = aMsg(13)
                        .Cells("txtbSee").Value = aMsg(14)
                        .Cells("txtFilePath").Value = aMsg(15)
                        .Cells("CallId").Value = aMsg(16)
                        .Cells("Cartabl").Value = aMsg(17)
                        .Cells("CartablId").Value = aMsg(18)
                        .DefaultCellStyle.BackColor = cRow
                    End With
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\UpdateReplySave", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub btnEmploy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmploy.Click
#If PelsaRio Then
        Dim frm As PelsaRio.frmEmploy

        ' Zero opens a new application; any other id opens that one.
        frm = New PelsaRio.frmEmploy(sConnect, iUserId, sUserAccess, nEmployId.Value)
        ' The new form shares this form's MDI parent instead of opening as a separate window.
        frm.MdiParent = Me.MdiParent
        frm.Show()
#End If

    End Sub
    Private Sub btnCartablVoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartablVoice.Click
        SaveFile()
    End Sub
    ''' <summary>
    ''' The chosen file's path is only shown in lblA; nothing is copied or uploaded here.
    ''' </summary>
    Private Sub SaveFile()
        Try
            Dim sA As String = ""
            Dim sLocation As String = ""

            Dim OpenFileDialog1 = New OpenFileDialog()
            OpenFileDialog1.Filter = "All Files (*.*)|*.*|mp3 File (*.mp3)|*.mp3|*.wav;*.mp3|"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.RestoreDirectory = True

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                lblA.Text = OpenFileDialog1.FileName
                ' Apostrophes are stripped from the stored path text.
                lblA.Text = Replace(lblA.Text, "'", "")
                btnListenVoice.Enabled = True
            End If
            ' The form is marked changed even when the dialog is cancelled.
            Me.bChange = True
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SaveFile", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub btnListenVoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListenVoice.Click
        Try
            ' An empty lblATemp means lblA holds a full path picked in this session. Otherwise
            ' lblA holds only a file name inside a per-person folder under sFilePath. Example:
            ' sFilePath "D:\V\", name "A", family "B" and file "x.mp3" give "D:\V\A B\x.mp3". Trim
            ' drops the space when the family name is empty.
            If lblATemp.Text = "" Then
                ' Process.Start opens the file with whatever program the shell associates with it.
                System.Diagnostics.Process.Start(lblA.Text)
            Else
                System.Diagnostics.Process.Start(sFilePath & Trim(txtName.Text & " " & txtPFName.Text) & "\" & lblA.Text)
            End If
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Sub
    Private Sub btnClearPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPath.Click
        Me.lblA.Text = ""
        Me.btnListenVoice.Enabled = False
    End Sub

    Private Sub lblA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA.Click

    End Sub

    Private Sub cmbCJobGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCJobGroup.Click
        ' The list is refilled on every click, so newly added entries appear without reopening the
        ' form.
        Fill_CJobGroup()
    End Sub

    Private Sub cmbPJobTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPJobTitle.Click
        Fill_PJobTitle()
    End Sub

    Private Sub cmbCity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCity.Click
        Fill_City()
    End Sub

    Private Sub cmbCustLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCustLevel.Click
        Fill_CustLevel()
    End Sub

    Private Sub cmbC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbC.Click

    End Sub

    Private Sub btnVIPSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVIPSupport.Click
        Dim TFPointer As String = ""

        ' Val of an empty lblId gives 0, so the lookup finds no row and the pointer stays empty.
        Dim sql As String = String.Format("select TF_Id from [dbo].[tblIMS_CompanyPerson] where iid={0}", Val(lblId.Text))
        Dim msg As String = ""
        Dim dtCurrDS As New DataTable
        ' FillDataTable reports success as its Boolean result. On failure the pointer stays empty,
        ' and the table opens with an empty filter.
        If BRADATEC.clsGeneralTools.FillDataTable(sConnect, sql, dtCurrDS, msg, "") Then
            If dtCurrDS.Rows.Count > 0 Then
                TFPointer = dtCurrDS.Rows(0)(0).ToString
            End If
        End If
#If TFUITable Then
        Dim insum As New List(Of TFUITable.clsInput)
        If TFPointer.Length > 0 Then
            ' With a pointer, the table is filtered to rows whose CompanyPersonPointer equals it.
            insum.Add(New TFUITable.clsInput("e07eb834-0ef4-4d97-bf84-12c71090fb32", String.Format("CompanyPersonPointer='{0}'", TFPointer)))
        Else
            insum.Add(New TFUITable.clsInput("e07eb834-0ef4-4d97-bf84-12c71090fb32", ""))
        End If
        Dim frm As New TFUITable.frmShowTable(sConnect, insum)
        frm.ShowDialog()
#End If

    End Sub

    Private Sub btnLicenseMng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicenseMng.Click
        Try


            ' Convert.ToInt32 throws on an empty or non-numeric id, which is swallowed below. The
            ' manager therefore opens only while a numeric id is shown.
            Dim iCpId As Integer = Convert.ToInt32(lblId.Text)

            Dim _frm As New TFLicenceGeneralTools.frmAllLicenceDisplayManager(sConnect, -1)
            _frm.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCall.Click
        ' Using disposes the dialog once ShowDialog returns.
        Using frm As New frmCallInfo(sConnect, iUserId, Val(Me.lblId.Text))
            frm.ShowDialog()
        End Using
    End Sub
    Private Sub ToolStripMenuItemCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCopy.Click
        Dim x As String = ""
        For Each row As DataGridViewRow In dgWork.SelectedRows
            ' Cell 8 holds the description column (txtDes), matching the order used in
            ' UpdateReplySave. Each selected row contributes one line.
            x = x & dgWork.Rows(row.Index).Cells(8).FormattedValue.ToString + vbNewLine
        Next
        Clipboard.SetText(x)
    End Sub

    Private Sub gCP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gCP.Enter

    End Sub

    Private Sub lblNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNote.Click

    End Sub

    Private Sub lblPersonnel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPersonnel.Click

    End Sub

    Private Sub lblTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTime.Click

    End Sub

    Private Sub grpSearch_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpSearch.Enter

    End Sub

    Private Sub lblP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblP.Click

    End Sub

    Private Sub lblCustNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustNo.Click

    End Sub

    Private Sub txtCustNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustNo.TextChanged

    End Sub

    Private Sub lblName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblName.Click

    End Sub

    Private Sub lblCType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCType.Click

    End Sub

    Private Sub lblPJobTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPJobTitle.Click

    End Sub

    Private Sub bwRefresh_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwRefresh.DoWork

    End Sub

    Private Sub bwOffLineCallInfo_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwOffLineCallInfo.DoWork

    End Sub

    Private Sub btnFinance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinance.Click
        If Me.lblId.Text = "" Then
            Me.msg.ShowMessage(0, ".لطفاً ابتدا شرکت را انتخاب نمائید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
#If NorreMex Then
        ' The insert statement creating an undone finance row for this record is passed as text to
        ' the finance form.
        Dim aFrmFinance = New NorreMex.FormFinance(sConnect, iUserId, sUserPasswordDll, "insert into tblSTORE_FinanceForm (IsDone,CPID)values (0," & CLng(Val(lblId.Text)) & ")", "")
        aFrmFinance.MdiParent = Me.MdiParent
        aFrmFinance.Show()
#End If

    End Sub

    Private Sub btnRepFinance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepFinance.Click
        If Me.lblId.Text = "" Then
            Me.msg.ShowMessage(0, ".لطفاً ابتدا شرکت را انتخاب نمائید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
#If ElviZa Then
        Dim objRepFinance As ElviZa.repFinance = New ElviZa.repFinance(sConnect, iUserId, sUserAccess, lblId.Text)

        objRepFinance.MdiParent = Me.MdiParent
        objRepFinance.Show()
#End If
    End Sub

    Private Sub dgNo_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgNo.CellContentClick

    End Sub

    Private Sub btnFinanceDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinanceDetail.Click
        If Me.lblId.Text = "" Then
            Me.msg.ShowMessage(0, ".لطفاً ابتدا شرکت را انتخاب نمائید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        Dim aFrmFinanceTransactionDetail = New ObraRix.frmAccountHistory(sConnect, iUserId, sUserPasswordDll, lblId.Text)
        aFrmFinanceTransactionDetail.MdiParent = Me.MdiParent
        aFrmFinanceTransactionDetail.Show()
    End Sub

    Private Sub dgWork_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgWork.CellContentClick

    End Sub

    Private Sub btnFactur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFactur.Click

        Dim objPAccess As DalteZa.clsPersonnelAccess = New DalteZa.clsPersonnelAccess
        ' Access returns False when the user lacks the SellFacture permission, and the invoice
        ' form is not opened.
        If Not objPAccess.Access(iUserId, sConnect, sUserAccess, "SellFacture", "فاکتور فروش") Then
            Exit Sub
        End If
#If ZalreVan Then
        Dim aFrmFactur = New ZalreVan.FormSellFacture(sConnect, iUserId, sUserPasswordDll, "", Me.txtName.Text, ZalreVan.FormSellFacture.EFactureType.Sell)
        ' A form that disposed itself during construction is closed rather than shown.
        If aFrmFactur.IsDisposed Then
            aFrmFactur.Close()
        Else
            aFrmFactur.Show()
        End If

#End If
    End Sub
End Class
