' Loads and saves the tabs of an employment-applicant form. Two fillers turn delimited result
' strings (records split on "~", fields on "|") into the personal grid and the two-reviewer
' opinion panel, and five save routines write each tab to the database. Save_PersonInfo comes
' first: when its result begins with "Z" it copies txtId.Text into txtId.Tag, and every other save
' routine returns at once while txtId.Tag is -1. All save routines share the form-level sResult,
' bChange and bSave, and Save_Personal and Save_Opinion also share the cn and cmd fields, closing
' them in Finally blocks. Failures are caught and logged through bug.Save with the method name.
Imports DalteZa.clsSecurity
Imports DalteZa.clsEmploy
Imports DalteZa.clsPersonnel
Imports DalteZa.clsCell
Imports DalteZa.clsGenaral
Imports DalteZa.clsUtility
Imports DalteZa.clsPersonnelAccess
Imports DalteZa.clsStorage
Imports System.Data.SqlClient
Imports DalteZa.clsAmargar
Imports DalteZa.clsMatChart
Imports DalteZa.clsProjectWBS
Imports DalteZa.clsWorkShop
Imports LandaLio.clsGeneralCd
Imports DalteZa.clsCompanyPerson
Imports DalteZa.clsReport
Imports DalteZa.clsAccounting
Imports DalteZa.clsImp_Exp
Imports DalteZa.clsPurchasing
Imports JalvoBex.clsGeneralTree
Imports DalteZa.clsProject

Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fill group personal 
    ''' </summary>
    Private Sub Fill_grpPersonal(ByVal sRes As String)
        Try
            ' The loop runs only to UBound - 1, so the element after the last "~" is never shown.
            ' With a trailing "~" that element is empty: "a|b|c|d|e|f~g|h|i|j|k|l~" splits into
            ' three elements and adds two rows.
            Dim sAllRecord() As String = Split(sRes, "~")
            Dim sOneRecord() As String
            Dim i As Integer
            ' Clearing first makes the grid show only the records of the current result string,
            ' not rows left from an earlier load.
            dgPersonal.Rows.Clear()
            For i = 0 To UBound(sAllRecord) - 1
                sOneRecord = Split(sAllRecord(i), "|")
                ' Field 0 of each record is skipped and fields 1 to 5 fill the five columns. A
                ' record with fewer than six fields raises an index error that the Catch logs,
                ' keeping the rows already added.
                dgPersonal.Rows.Add(sOneRecord(1), sOneRecord(2), sOneRecord(3), sOneRecord(4), sOneRecord(5))
            Next
        Catch ex As Exception
            ' The raw input string is logged so that a malformed record can be examined later.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_grpPersonal", "sRes:" & sRes, "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Fill group opinion form
    ''' </summary>
    Private Sub Fill_grpOpinion(ByVal sRes As String)
        Try
            ' Only the first two records are used: record 0 fills the U1 reviewer controls and
            ' record 1 the U2 controls. Any further records are split but fall through the Select
            ' unused.
            Dim sAllRecord() As String = Split(sRes, "~")
            Dim sOneRecord() As String
            Dim i As Integer
            Dim sName As String
            Dim obj As New clsPersonnel

            sName = ""
            ' Same rule as the personal grid: the last element after the final "~" is never read.
            For i = 0 To UBound(sAllRecord) - 1
                sOneRecord = Split(sAllRecord(i), "|")
                Select Case i
                    Case 0
                        ' Field 0 is the reviewer's numeric id kept in Tag, field 1 the shown
                        ' name, fields 2 to 9 the eight item scores and field 10 the opinion text.
                        ' Val turns a non-numeric score into 0, and a score outside a control's
                        ' Minimum to Maximum raises an exception that the Catch logs.
                        lblU1.Tag = Val(sOneRecord(0))
                        lblU1.Text = sOneRecord(1)
                        nU1Item1.Value = Val(sOneRecord(2))
                        nU1Item2.Value = Val(sOneRecord(3))
                        nU1Item3.Value = Val(sOneRecord(4))
                        nU1Item4.Value = Val(sOneRecord(5))
                        nU1Item5.Value = Val(sOneRecord(6))
                        nU1Item6.Value = Val(sOneRecord(7))
                        nU1Item7.Value = Val(sOneRecord(8))
                        nU1Item8.Value = Val(sOneRecord(9))

                        txtU1Opinion.Text = sOneRecord(10)
                    Case 1
                        lblU2.Tag = Val(sOneRecord(0))
                        lblU2.Text = sOneRecord(1)
                        nU2Item1.Value = Val(sOneRecord(2))
                        nU2Item2.Value = Val(sOneRecord(3))
                        nU2Item3.Value = Val(sOneRecord(4))
                        nU2Item4.Value = Val(sOneRecord(5))
                        nU2Item5.Value = Val(sOneRecord(6))
                        nU2Item6.Value = Val(sOneRecord(7))
                        nU2Item7.Value = Val(sOneRecord(8))
                        nU2Item8.Value = Val(sOneRecord(9))
                        txtU2Opinion.Text = sOneRecord(10)
                End Select
            Next i
            ' When no second record was loaded and the current user is not reviewer 1, the current
            ' user is placed in the U2 slot. Example: only record 0 with id 5 and iUserId 7 gives
            ' lblU2 the text sUserName and Tag 7.
            If lblU2.Text = "" And iUserId <> lblU1.Tag Then
                lblU2.Text = sUserName
                lblU2.Tag = iUserId
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_grpOpinion", "sRes:" & sRes, "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Save person information
    ''' </summary>
    Private Sub Save_PersonInfo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' First and last names are required. A value that is blank after Trim stops the save,
            ' shows a message and moves focus to that field.
            If Trim(txtFName.Text) = "" Then
                msg.ShowMessage(0, ".لطفاًً نام را وارد نماييد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtFName.Focus()
                Exit Sub
            End If

            If Trim(txtLName.Text) = "" Then
                msg.ShowMessage(0, ".لطفاًً نام خانوادگي را وارد نماييد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtLName.Focus()
                Exit Sub
            End If

            ' The save also stops when Check_msk rejects the birth date mask.
            If Not Check_msk(mskBirthDate) Then
                Exit Sub
            End If

            Dim obj As New clsEmploy
            ' Slashes are stripped from both masked dates before sending. Radio buttons become 1/0
            ' flags, soldier state and religion pass SelectedIndex, and the city passes
            ' SelectedItem. Val makes a blank child count 0.
            sResult = obj.Save_PersonInfo(iUserId, sConnect, Replace(mskDate.Text, "/", ""), IIf(rbFemail.Checked, 1, 0), IIf(rbEmploy.Checked, 1, 0), cmbSoldierState.SelectedIndex, Trim(txtFName.Text), Trim(txtLName.Text), Replace(mskBirthDate.Text, "/", ""), cmbCityCd.SelectedItem, Trim(txtDadName.Text), Trim(txtShNo.Text), Trim(txtMeliCd.Text), Trim(txtNationality.Text), cmbReligion.SelectedIndex, IIf(rbSingle.Checked, 1, 0), Val(txtChildNo.Text), Trim(txtHomeTel.Text), Trim(txtMobileTel.Text), Trim(txtEmergencyTel.Text), Trim(txtE_Mail.Text), Trim(txtHomeAddress.Text), txtItem1.Text, txtItem2.Text, txtItem3.Text, txtItem4.Text, txtItem5.Text, txtItem6.Text, txtItem7.Text, txtItem8.Text)
            ' Only the exact result "Error" aborts. Any other result is treated as saved and
            ' clears bChange.
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
            End Select
            bChange = False
            bSave = True
            Dim sRes() As String
            sRes = Split(sResult, "|")
            ' A result whose first "|" field is "Z" marks success. Copying txtId.Text into
            ' txtId.Tag is what lets the other tab saves run, since each of them exits while Tag
            ' is -1.
            If sRes(0) = "Z" Then txtId.Tag = txtId.Text

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_PersonInfo", "Sender:" & sender.ToString(), "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Save knowledge form
    ''' </summary>
    Private Sub Save_Knowledge()
        Try

            ' With no saved person there is no row to attach the knowledge data to, so nothing is
            ' sent.
            If txtId.Tag = -1 Then
                Exit Sub
            End If
            ' Get_sKnowledge packs the knowledge controls into one string, and txtA to txtG are
            ' passed alongside it.
            Dim sKnowledge As String = Get_sKnowledge()
            Dim obj As New clsEmploy
            sResult = obj.Save_Knowledge(iUserId, sConnect, txtId.Tag, sKnowledge, txtA.Text, txtB.Text, txtC.Text, txtD.Text, txtE.Text, txtF.Text, txtG.Text)
            ' The flags are updated before the result is examined, so the form counts as saved
            ' even when the result is "Error" or "Z1".
            bSave = True
            bChange = False
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                ' "Z1" reports that no row matched the id in txtId.Tag. "Z" is success and shows
                ' nothing.
                Case "Z1"
                    msg.ShowMessage(0, "Record not found", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z"
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Knowledge", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Save Tab Page Cooperation
    ''' </summary>
    Private Sub Save_Cooperation()
        Try


            If txtId.Tag = -1 Then
                Exit Sub
            End If
            Dim obj As New clsEmploy
            Dim iJobIntend As Integer = 0
            Dim iFindJobBy As Integer = 0
            ' Only one job-intent value is stored. If several boxes are checked, the first in
            ' chk1, chk2, chk3 order wins, and none checked sends 0.
            If chk1.Checked Then
                iJobIntend = 1
            ElseIf chk2.Checked Then
                iJobIntend = 2
            ElseIf chk3.Checked Then
                iJobIntend = 3
            End If
            ' Same priority rule for the four find-job radio buttons, with 0 sent when none is
            ' selected.
            If rb1.Checked Then
                iFindJobBy = 1
            ElseIf rb2.Checked Then
                iFindJobBy = 2
            ElseIf rb3.Checked Then
                iFindJobBy = 3
            ElseIf rb4.Checked Then
                iFindJobBy = 4
            End If
            ' Val turns a blank or non-numeric salary into 0, and rbHYes becomes a 1/0 flag.
            sResult = obj.Save_Cooperation(iUserId, sConnect, txtId.Tag, iJobIntend, Val(txtSalaryPrice.Text), txtPNote.Text, IIf(rbHYes.Checked, 1, 0), txtPresentMan.Text, iFindJobBy)
            ' As in Save_Knowledge, the flags change before the result is checked.
            bChange = False
            bSave = True
            Select Case sResult
                Case "Z"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z1"
                    msg.ShowMessage(0, "Record not found", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Cooperation", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Save Tab page personal
    ''' </summary>
    Private Sub Save_Personal()
        Try


            If txtId.Tag = -1 Then
                Exit Sub
            End If
            Dim obj As New clsEmploy
            Dim iRecordCount As Integer
            ' This tab writes directly with its own SqlCommand on the shared cn and cmd fields,
            ' which the Finally block disposes and closes.
            cn = Connect.ConnectDB(sConnect)
            ' Combo indexes and radio flags are integers concatenated into the SQL text. The free
            ' text from rich1 to rich3 and the row id go in as parameters.
            Dim sSql As String = "update tblIMS_Employ set iLikeGroupWork=" & cmbLikeGroupWork.SelectedIndex & ",iLikeReligion=" & cmbLikeReligion.SelectedIndex & ",bPenalHistory=" & IIf(rbYes2.Checked, 1, 0) & _
            ",bSmooking=" & IIf(rbYes3.Checked, 1, 0) & ",ch1=@ch1,ch2=@ch2,ch3=@ch3 where iId=@iId"
            cmd = New SqlClient.SqlCommand(sSql, cn)
            cmd.Parameters.AddWithValue("@ch1", rich1.Text)
            cmd.Parameters.AddWithValue("@ch2", rich2.Text)
            cmd.Parameters.AddWithValue("@ch3", rich3.Text)
            cmd.Parameters.AddWithValue("@iId", txtId.Tag)
            ' ExecuteNonQuery returns the number of rows updated. A result of 0 means no
            ' tblIMS_Employ row has iId equal to txtId.Tag.
            iRecordCount = cmd.ExecuteNonQuery()
            ' sResult is set to "Z" so the Select below shows nothing more. The not-found case is
            ' reported right after this, from the row count.
            sResult = "Z"
            If iRecordCount = 0 Then
                msg.ShowMessage(0, "Record not found", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End If
            bChange = False
            bSave = True
            Select Case sResult
                Case "Z"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z1"
                    msg.ShowMessage(0, "Record not found", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Personal", "", "", 7, 0, "", True, 0)
        Finally
            ' Runs after success and after failure, so the command and connection are released
            ' either way.
            If cmd IsNot Nothing Then cmd.Dispose()
            If cn IsNot Nothing Then cn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Save tab page Opinion
    ''' </summary>
    Private Sub Save_Opinion()
        Try

            Dim Access As New clsPersonnelAccess
            ' Saving opinions needs the access right that AccessType checks for the form name plus
            ' "2" at level 2. Without it the method returns without a message.
            If Not Access.AccessType(sUserAccess, Name & "2", 2) Then
                Exit Sub
            End If
            If txtId.Tag = -1 Then
                Exit Sub
            End If
            ' iInProcess stays -1 unless the company/person save below returns a new personnel
            ' user id.
            Dim iInProcess As Integer = -1


            Dim iBackPerson As Integer = 0
            ' Same priority rule as the other radio groups: the first checked of rbEmploy1 to
            ' rbEmploy4 gives 1 to 4, and none checked gives 0.
            If rbEmploy1.Checked Then
                iBackPerson = 1
            ElseIf rbEmploy2.Checked Then
                iBackPerson = 2
            ElseIf rbEmploy3.Checked Then
                iBackPerson = 3
            ElseIf rbEmploy4.Checked Then
                iBackPerson = 4
            End If
            Dim iCompanyUnitCd As Integer = -1

            ' -1 is sent when no company unit is selected.
            If cmbCompanyUnitCd.SelectedIndex <> -1 Then
                iCompanyUnitCd = cmbCompanyUnitCd.SelectedItem
            End If
            ' Get_sOpinion packs the opinion panel, and the txtItem1 to txtItem8 values are passed
            ' with it.
            Dim sOpinion As String = Get_sOpinion()
            Dim obj As New clsEmploy
            sResult = obj.Save_Opinion(iUserId, sConnect, txtId.Tag, sOpinion, txtItem1.Text, txtItem2.Text, txtItem3.Text, txtItem4.Text, txtItem5.Text, txtItem6.Text, txtItem7.Text, txtItem8.Text, iBackPerson, iCompanyUnitCd, iInProcess)
            bChange = False
            bSave = True
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z1"
                    msg.ShowMessage(0, "Record not found", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                ' On success, any choice other than back-person option 1 ends with a saved
                ' message. Option 1 goes on to register the applicant as a company person and then
                ' as a personnel record.
                Case "Z"
                    If iBackPerson <> 1 Then
                        msg.ShowMessage(0, ".اطلاعات با موفقيت ذخيره شد", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Exit Sub
                    End If
                    Dim obj2 As New clsCompanyPerson
                    ' The applicant's last and first name, city (-1 when none is selected),
                    ' mobile, e-mail, address, home phone and iFarsiDate are copied in. The
                    ' remaining arguments are fixed blanks and codes.
                    sResult = obj2.Save(iUserId, sConnect, Trim(txtLName.Text), Trim(txtFName.Text), -1, -1, IIf(cmbCityCd.SelectedIndex = -1, -1, cmbCityCd.SelectedItem), "", Trim(txtMobileTel.Text), Trim(txtE_Mail.Text), "", "", Trim(txtHomeAddress.Text), "", iFarsiDate, Trim(txtHomeTel.Text), "", "", "", "", "", "", "", "", "", 0, 2, -1, -1, -1, "")
                    Select Case sResult
                        Case "Error"
                            msg.ShowMessage(0, ".بروز خطا،هنگام پر کردن اطلاعات در جدول شرکت ها و افراد خطا رخ داده لطفاًً فایل خطا را ببینید", "ذخیره اطلاعات پرسنلی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        ' "Z2" reports that a person with the same details already exists, so
                        ' nothing more is written.
                        Case "Z2"
                            msg.ShowMessage(0, ".اطلاعات فردی با همین مشخصات در بانک اطلاعاتی موجود می باشد لطفاً پس از بررسی مساله مجدداً اقدام نمایید", "ذخیره اطلاعات پرسنلی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Case Else
                            ' A result containing "Z3|" anywhere counts as a phone number already
                            ' in use. The prefix is removed and the remaining text is named in the
                            ' message; for example, "Z3|X" shows X.
                            If InStr(sResult, "Z3|") Then
                                sResult = Replace(sResult, "Z3|", "")
                                msg.ShowMessage(0, " این شماره تلفن متعلق به   " & sResult & " . می باشد لذا نمی توان اطلاعات پرسنلی را مجدد وارد نمود", "ذخیره اطلاعات پرسنلی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Else
                                ' Any other result is taken as the new personnel user id. A
                                ' non-numeric string here fails the conversion, and the outer
                                ' Catch logs it.
                                iInProcess = sResult
                                ' The personnel row for that user id is linked back to this
                                ' applicant through iEmployId and given fixed starting values:
                                ' iKartNo 0, blank chBime, iBimeDate 13, iEmploy 0 and bOn 0.
                                Dim sSQL As String = "update tblIMS_Personnel set chDadName=@chDadName,chShNo=@chShNo,chMeliCd=@chMeliCd,iBirthDate=@iBirthDate" & _
                                ",iEmployId=@iEmployId,iCompanyUnitCd=@iCompanyUnitCd,iKartNo=0,chBime='',iBimeDate=13,iEmploy=0,bOn=0 where iUserId=@iUserId"
                                ' The inner Try turns a database failure into sResult "Error", so
                                ' the user still gets the personnel-table error message instead of
                                ' only the outer log entry.
                                Try
                                    cn = Connect.ConnectDB(sConnect)
                                    cmd = New SqlClient.SqlCommand(sSQL, cn)
                                    cmd.Parameters.AddWithValue("@chDadName", Trim(txtDadName.Text))
                                    cmd.Parameters.AddWithValue("@chShNo", Trim(txtShNo.Text))
                                    cmd.Parameters.AddWithValue("@chMeliCd", Trim(txtMeliCd.Text))
                                    cmd.Parameters.AddWithValue("@iBirthDate", Replace(mskBirthDate.Text, "/", ""))
                                    cmd.Parameters.AddWithValue("@iEmployId", txtId.Tag)
                                    cmd.Parameters.AddWithValue("@iCompanyUnitCd", iCompanyUnitCd)
                                    cmd.Parameters.AddWithValue("@iUserId", iInProcess)
                                    cmd.ExecuteNonQuery()
                                    sResult = "Z"
                                Catch exQuery As Exception
                                    bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Opinion", "", "", 7, 0, "", True, 0)
                                    sResult = "Error"
                                Finally
                                    If cmd IsNot Nothing Then cmd.Dispose()
                                    If cn IsNot Nothing Then cn.Close()
                                End Try
                                Select Case sResult
                                    Case "Error"
                                        msg.ShowMessage(0, ".بروز خطا،هنگام پر کردن اطلاعات در جدول پرسنل خطا رخ داده لطفاًً فایل خطا را ببینید", "ذخیره اطلاعات پرسنلی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                        Exit Sub
                                    Case "Z"
                                End Select
                                ' Reached only after the personnel update succeeded. It tells the
                                ' user to complete the card number, insurance number and password
                                ' in the personnel form.
                                msg.ShowMessage(0, " اطلاعات پرسنلی بطور اتومات پر شد لطفاً برای وارد کردن شماره کارت شماره بیمه و بویژه کلمه رمز به فرم پرسنل مراجعه نمایید ", "ذخیره اطلاعات پرسنلی", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            End If
                    End Select
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Save_Opinion", "", "", 7, 0, "", True, 0)
        End Try

    End Sub


End Class
