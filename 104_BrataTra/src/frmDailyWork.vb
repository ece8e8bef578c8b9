' Collects one work entry (a description, optional company, alarm date and time, attached file,
' cartable folder, product, serial number and recipients) and saves it once per recipient. Load
' reads the form's Name to pick the mode: "CP" or "WDailywork" start a new entry, "WReply" answers
' the selected row of the caller's grid, and "WUpdate" edits that row. The mode is kept in
' grpWork.Tag as 0 for new, 1 for update and 2 for reply. Checking people in tv1 builds the
' parallel comma lists iPIdString and sPIdString. btnSave_Click_1 copies the attached file under
' sFilePath, saves a record for each listed recipient and passes each result to
' imsModule.Work_UpdateReplySave so the caller's grid is refreshed.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb.OleDbException
Imports DalteZa
Imports Norvivex3CallInfo
Imports Norvivex5WeekHour

Public Class frmDailyWork
    ''' <summary>
    ''' Opened again in txtCP_TextChanged for each company search, and closed in that method's
    ''' Finally block.
    ''' </summary>
    Dim cn As New SqlConnection
    Dim cmd As SqlCommand
    Dim Connect As New clsConnectDB
    Dim msg As New clsConvertButton
    Dim bug As New clsBug
    ''' <summary>
    ''' Ids of the chosen recipients, wrapped in commas, for example ",12,34,". Because every entry
    ''' has a comma on both sides, Replace can remove a single entry by matching ",12,". sPIdString
    ''' holds the names in the same order, so position i in one list matches position i in the
    ''' other.
    ''' </summary>
    Dim iPIdString As String = ","
    Dim sPIdString As String = ","
    ''' <summary>
    ''' Caption shown in lPId. At save, btnSave_Click_1 compares lPId with the reply caption to
    ''' decide whether the recipient comes from lblPIdString instead of the tree.
    ''' </summary>
    Dim slPIdText As String
    ''' <summary>
    ''' Root folder for attached files. The cartable path and the file name are added directly after
    ''' it, so the value is expected to end with a separator.
    ''' </summary>
    Dim sFilePath As String
    Dim sFarsidate As String
    Dim chDay As String
    Dim sLatinUserName As String
    Dim chUserName As String

    Dim imsModule As New clsIMS_Module
    ''' <summary>
    ''' These public fields are read in Load for the "CP" mode, so the caller must set them before
    ''' the form is shown.
    ''' </summary>
    Public bVoiceEnabled As Boolean
    Public sCPName As String
    Public iCPId As Integer
    ''' <summary>
    ''' iWId and iWRow identify the work record being replied to or edited. iWRow is also used for a
    ''' short time as a grid index in WUpdate mode.
    ''' </summary>
    Public iWId As Integer
    Public iWRow As Integer
    Public iPIdStringTag As Integer
    ''' <summary>
    ''' Mode code copied into grpWork.Tag: 0 for new, 1 for update, 2 for reply.
    ''' </summary>
    Public igrpWorkTag As Integer

    Dim dg As DataGridView
    Private ImageList1 As ImageList
    Dim iUserId As Integer
    Dim sConnect As String
    Dim sUserAccess As String
    ''' <summary>
    ''' Keeps the grid and image list passed in by the caller. For the WReply and WUpdate modes,
    ''' dgWork must have a selected row when the form loads.
    ''' </summary>
    Public Sub New(ConnectionString As String, iUId As Integer, UserAccess As String, dgWork As DataGridView, ImageList As ImageList)
        ImageList1 = ImageList
        dg = dgWork
        iUserId = iUId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        InitializeComponent()
    End Sub
    Private Sub frmDailyWork_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub frmDailyWork_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Enter is caught but does nothing. Escape closes the form without saving.
            Case Keys.Enter

            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
    'Farsi Message  ....
    Private Sub frmDailyWork_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        imsModule.Check_Text(e)
    End Sub

    ''' <summary>
    ''' Fill_User and Fill_tv1 must run first: the combos need their items before one can be
    ''' selected, and WUpdate mode looks for nodes in tv1 to check the original recipient.
    ''' </summary>
    Private Sub frmDailyWork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim versionInfo As New NorvivexShowVerion.Version
        Me.Text = Me.Text & " نسخه :" & versionInfo.VersionCaption("BrataTra")
        Call Fill_User()
        cmbBoxReqFromUserId.Text = iUserId.ToString()
        Call Fill_tv1()
        Dim sqlHelper As New DalteZa.clsSQL
        sFarsidate = sqlHelper.SQLDateP(iUserId, sConnect)
        chDay = sqlHelper.SQLDateDay(iUserId, sConnect)
        Dim ge As New clsGenaral
        ' Takes the storage root from the tblIMS_Version row with the highest iId. For the "Error"
        ' and "Z1" results a message is shown, but loading still continues.
        sFilePath = ge.GeneralQuery_asM(iUserId, sConnect, "SELECT chFilePath as M FROM tblIMS_Version WHERE iId = (SELECT MAX(iId) FROM tblIMS_Version)")
        Select Case sFilePath
            Case "Error"
                msg.ShowMessage(0, ".بدلیل بروز خطا لطفاً فرم را بسته و مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
            Case "Z1"
                msg.ShowMessage(0, ".لطفاً ابتدا در قسمت تنظیمات مسیر ذخیره فایل را تعیین کرده و سپس فرم را مجدداً باز نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
        End Select
        chUserName = ge.GeneralQuery_asM(iUserId, sConnect, "SELECT chName + ' ' + chPFName M from tblIMS_CompanyPerson where iId=" & iUserId)
        sLatinUserName = ge.GeneralQuery_asM(iUserId, sConnect, "select chUserName as M from tblIMS_Personnel where iUserId=" & iUserId)
        Dim sTime As String = sqlHelper.SQLTime(iUserId, sConnect)
        igrpWorkTag = 0
        slPIdText = "درخواست از"
        ' The caller sets Name before showing the form; any other name leaves the defaults of a
        ' new entry.
        Select Case Me.Name
            Case "CP"
                Me.Tag = 1
                btnVoice.Enabled = bVoiceEnabled
                txtCP.Tag = 1
                txtCP.Text = sCPName
                lblCPId.Text = iCPId
                txtCP.Enabled = False
                mskAlarmDate.IsNull = True
                NewModePicture.Visible = True
            Case "WDailywork"
                Me.Tag = 2
                mskAlarmDate.IsNull = True
                NewModePicture.Visible = True
            Case "WReply"
                ' Reply mode always uses the first selected row of the caller's grid.
                Dim rnew As Integer = dg.SelectedRows(0).Index
                sPIdString = dg.Rows(rnew).Cells("txtPId").Value
                ' The reply goes to the other party of the row. For example, if the row has iPId =
                ' 5 and iUserId = 9 and the current user is 5, the reply goes to 9; otherwise it
                ' goes to iPId.
                iPIdStringTag = IIf(dg.Rows(rnew).Cells("txtiPId").Value = iUserId, dg.Rows(rnew).Cells("txtiUserId").Value, dg.Rows(rnew).Cells("txtiPId").Value)
                iWId = dg.Rows(rnew).Cells("txtId").Value
                ' A reply gets the row number one higher than the row it answers.
                iWRow = dg.Rows(rnew).Cells("txtRow").Value + 1
                igrpWorkTag = 2
                slPIdText = ": پاسخ به"
                lblPIdString.Text = sPIdString
                lblPIdString.Tag = iPIdStringTag
                ' The replied-to name is kept only in lblPIdString. The list is reset here so tree
                ' clicks start from empty, and at save it is rebuilt from the label.
                sPIdString = ","
                mskAlarmDate.IsNull = True
                grpReq.Enabled = False
                ReplyModePicture.Visible = True

            Case "WUpdate"
                ' Holds the grid index only until the With block overwrites it with the record's
                ' own txtRow value.
                iWRow = dg.SelectedRows(0).Index
                igrpWorkTag = 1
                grpReq.Enabled = False
                lblPIdString.Text = ""
                With dg.Rows(iWRow)
                    ' A row whose person is someone else and whose row number is not 0 is treated
                    ' as a reply. Editing it keeps the reply target and does not use the tree.
                    If .Cells("txtP").Value <> chUserName And .Cells("txtRow").Value <> 0 Then
                        slPIdText = ": پاسخ به"
                        lblPIdString.Text = .Cells("txtP").Value
                        lblPIdString.Tag = .Cells("txtiPId").Value
                    Else
                        If .Cells("txtP").Value = "" Then
                            grpReq.Enabled = True

                        Else
                            Dim geOwner As New clsGenaral
                            ' Asks whether this record already has rows other than row 0. Only a
                            ' "Z1" result, meaning no such row was returned, lets the user change
                            ' the requester.
                            Dim sOwner As String = geOwner.GeneralQuery_asM(iUserId, sConnect, "select iPId as M from tblIMS_Work where iId=" & .Cells("txtId").Value & " and iRow<>0")
                            Select Case sOwner
                                Case "Z1"
                                    grpReq.Enabled = True
                                Case Else
                                    grpReq.Enabled = False
                            End Select
                            Dim bFound As Boolean = False
                            For f As Integer = 0 To tv1.Nodes.Count - 1
                                For h As Integer = 0 To tv1.Nodes(f).Nodes.Count - 1
                                    ' Setting Checked raises tv1_AfterCheck, which adds this
                                    ' person to iPIdString and sPIdString. This way the updated
                                    ' entry goes to the same recipient as before. Only the first
                                    ' node with a matching name is checked.
                                    If tv1.Nodes(f).Nodes(h).Text = .Cells("txtP").Value Then
                                        tv1.Nodes(f).Nodes(h).Checked = True
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                                If bFound Then Exit For
                            Next
                        End If
                    End If
                    chDay = .Cells("txtDay").Value
                    iWId = .Cells("txtId").Value
                    iWRow = .Cells("txtRow").Value
                    sFarsidate = .Cells("txtDate").Value
                    sTime = .Cells("txtTime").Value
                    tDes.Text = .Cells("txtDes").Value
                    lblCartabl.Text = .Cells("Cartabl").Value
                    lblCartabl.Tag = .Cells("CartablId").Value
                    lblCartablTemp.Text = .Cells("Cartabl").Value
                    lblCartablTemp.Tag = .Cells("CartablId").Value
                    If .Cells("txtCPName").Value <> "" Then
                        ' txtCP.Tag = 1 stops txtCP_TextChanged from starting a search and
                        ' resetting lblCPId while the text is set from code. It is set back to 0
                        ' afterwards.
                        txtCP.Tag = 1
                        txtCP.Text = .Cells("txtCPName").Value
                        txtCP.BackColor = Color.LightYellow
                        txtCP.Tag = 0
                        Dim sCPId As String
                        Dim geCP As New clsGenaral
                        ' Finds the company id by exact name among companies that are not deleted.
                        ' If the lookup fails, lblCPId keeps its previous value.
                        sCPId = geCP.GeneralQuery_asM(iUserId, sConnect, "select iId as M from tblIMS_CompanyPerson where chName='" & Replace(txtCP.Text, "'", "''") & "' and bDelete=0")
                        If sCPId <> "Error" And sCPId <> "Z1" Then lblCPId.Text = sCPId
                    End If
                    If .Cells("txtAlarmDate").Value = "" Then
                        mskAlarmDate.IsNull = True
                    Else
                        mskAlarmDate.Text = .Cells("txtAlarmDate").Value
                    End If
                    lblA.Text = .Cells("txtFilePath").Value
                    lblATemp.Text = lblA.Text
                    lblCallID.Text = .Cells("CallID").Value
                    If .Cells("txtAlarmTime").Value <> "" Then
                        ' Expects "HH:MM" text, so for example "09:30" sets nHour to 9 and nMin to
                        ' 30.
                        Dim sAlarmTime() As String = Split(.Cells("txtAlarmTime").Value, ":")
                        nHour.Value = sAlarmTime(0)
                        nMin.Value = sAlarmTime(1)
                    End If
                    txtBoxSerialNumber.Text = .Cells("SerialNumber").Value.ToString
                End With
                UpdateModePicture.Visible = True
        End Select
        lTime.Text = sTime
        lDate.Text = sFarsidate
        lDay.Text = chDay
        grpWork.Tag = igrpWorkTag
        lPId.Text = slPIdText
        Dim tvc As New DalteZa.clsCartabl
        ' Users whose access string contains "~bFullAccess|3" get -1 instead of their own id when
        ' the cartable tree is filled.
        tvc.Fill_tvCartabl(IIf(InStr(sUserAccess, "~bFullAccess|3") = 0, iUserId, -1), sConnect, tvCartabl)
    End Sub

    ''' <summary>
    ''' Checks the first tree person whose trimmed name matches the chosen user and expands that
    ''' person's unit. Checking the node raises tv1_AfterCheck, which adds the person to the
    ''' recipient lists.
    ''' </summary>
    Private Sub cmbUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUser.SelectedIndexChanged
        If cmbUser.SelectedIndex = -1 Then Exit Sub
        For i As Integer = 0 To tv1.Nodes.Count - 1
            For h As Integer = 0 To tv1.Nodes(i).Nodes.Count - 1
                If Trim(tv1.Nodes(i).Nodes(h).Text) = Trim(cmbUser.SelectedItem) Then
                    tv1.Nodes(i).Nodes(h).Checked = True
                    tv1.Nodes(i).ExpandAll()
                    Exit Sub
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' The result is made of records separated by "~", each with fields separated by "|"; field 0
    ''' is the id and field 2 is the name. The three combos are filled in the same order, so an
    ''' index in one points to the same person in the others.
    ''' </summary>
    Public Sub Fill_User()
        Try
            Dim personnel As New clsPersonnel
            Dim sRes As String = personnel.Search_UseriIdName(iUserId, sConnect, 1)
            Select Case sRes
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Is <> ""
                    Dim i As Integer
                    Dim s() As String = Split(sRes, "~")
                    Dim s1() As String
                    ' Stops at UBound - 1 because of the trailing "~". For example,
                    ' "5|a|Ali~7|b|Sara~" splits into three parts, and only parts 0 and 1 are
                    ' read.
                    For i = 0 To UBound(s) - 1
                        s1 = Split(s(i), "|")
                        cmbUser.Items.Add(s1(2))
                        cmbBoxReqFromUserId.Items.Add(s1(0))
                        cmbBoxReqFromUserNAme.Items.Add(s1(2))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_User", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a two-level tree: units on top, with the unit code in Tag, and their personnel below,
    ''' with the person id in Tag and field 11 as the text. The tree is cleared first, so index i
    ''' always matches the unit just added.
    ''' </summary>
    Private Sub Fill_tv1()
        tv1.Nodes.Clear()
        Dim cd As New cls_CdDes
        Dim sRes As String = cd.Load(iUserId, sConnect, "tblIMS_CompanyUnit")
        Select Case sRes
            Case "Z1"
            Case "Error"
                msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                Exit Sub
            Case Is <> ""
                Dim i, h As Integer
                Dim s() As String = Split(sRes, "~")
                Dim s1(), sResA, s2(), s3() As String
                Dim personnel As New clsPersonnel
                For i = 0 To UBound(s) - 1
                    s1 = Split(s(i), "|")
                    tv1.Nodes.Add(s1(1))
                    tv1.Nodes(i).Tag = s1(0)
                    sResA = personnel.Personnel(iUserId, sConnect, 1, " and P.iCompanyUnitCd=" & s1(0))
                    If sResA <> "Z1" Then
                        s2 = Split(sResA, "~")
                        For h = 0 To UBound(s2) - 1
                            s3 = Split(s2(h), "|")
                            tv1.Nodes(i).Nodes.Add(s3(11))
                            tv1.Nodes(i).Nodes(h).Tag = s3(0)
                        Next
                    End If
                Next
        End Select
    End Sub
    'Call Info
    Private Sub btnVoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoice.Click
        CallInfo()
    End Sub
    'Call info
    Private Sub CallInfo()
        Try
            ' lblCPId holds -1 after any typing in txtCP until a company is picked from dgCP, so
            ' call history needs a picked company.
            If CDbl(lblCPId.Text) = -1 Then
                msg.ShowMessage(0, " .لطفاً ابتدا شرکتی را که می خواهید مکالمات آن را ببینید ، انتخاب نمایید", "پخش مکالمات", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                txtCP.Focus()
                Exit Sub
            End If
            Dim inewSearch As Integer = lblCPId.Text
            ' A new frmCallInfo is created on each click and filtered by PhoneBookId when the id
            ' is not 0. It is shown as a child of this form's MDI parent.
            Dim frm As New frmCallInfo(sConnect, iUserId, sUserAccess)
            If frm.IsDisposed Then
                frm.Close()
            Else
                If inewSearch <> frm.Tag Then frm.Tag = inewSearch
                If inewSearch <> 0 Then frm.sQ = "  C.PhoneBookId = " & inewSearch
                frm.Text = "   مکالمات مربوط به   " & txtCP.Text
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                Else
                    frm.MdiParent = Me.MdiParent
                    frm.Show()
                End If
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\CallInfo", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    'Save Text File Name(save lblA.text)
    Private Sub btnText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnText.Click
        SaveFile()
    End Sub
    'Save File Name
    Private Sub SaveFile()
        Try
            Dim sAFileName As String = ""
            Dim DC_Path As String = ""
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "All Files (*.*)|*.*|Text File (*.txt)|*.txt|*.PNG;*.BMP;*.JPG;*.GIF;*.ICO|"
            OpenFile.FilterIndex = 1
            OpenFile.RestoreDirectory = True
            If OpenFile.ShowDialog() = DialogResult.OK Then
                If InStr(OpenFile.FileName, "~") <> 0 Then
                    msg.ShowMessage(0, ".در نام فایل انتخابی شما کرکتر غیر مجاز  ~  وجود دارد لطفاً آنرا تغییر دهید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
                If InStr(OpenFile.FileName, "|") <> 0 Then
                    msg.ShowMessage(0, ".در نام فایل انتخابی شما کرکتر غیر مجاز  |  وجود دارد لطفاً آنرا تغییر دهید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
                lblA.Text = OpenFile.FileName
                lblCallID.Text = ""
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\SaveFile", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    'btnSave
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' sInfo is a save result such as "Z|id|…", and field 1 is the new work id. This local iWId
    ''' hides the form field, so the hours are attached to the record just saved.
    ''' </summary>
    Private Sub SaveWorkHour(ByVal sInfo As String)
        Dim s1(), s2() As String
        Dim sRes As String
        Dim ge As New DalteZa.clsGenaral
        s1 = Split(sInfo, "|")
        Dim iWId As Integer = s1(1)
        ' sWorkHour holds records separated by "~", each in the form "day|date|hours". In update
        ' mode the old hour rows of the record are deleted first, so they are replaced instead of
        ' doubled.
        s1 = Split(sWorkHour, "~")
        If grpWork.Tag = 1 Then ge.ExecuteQuery(iUserId, sConnect, "Delete tblIMS_WorkHour where iWorkId=" & iWId)
        For i As Integer = 0 To UBound(s1) - 1
            s2 = Split(s1(i), "|")
            sRes = ge.ExecuteQuery(iUserId, sConnect, "insert into tblIMS_WorkHour (iWorkId,iDay,chDate,chHour) values(" & iWId & "," & s2(0) & ",'" & Replace(s2(1), "'", "''") & "','" & Replace(s2(2), "'", "''") & "')")
        Next
        ' Clearing sWorkHour means that in the save loop only the first recipient's record gets
        ' the hours; later passes see an empty string.
        sWorkHour = ""
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Me.Close()
    End Sub

    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpand.Click
        tv1.ExpandAll()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        tv1.CollapseAll()
    End Sub

    ''' <summary>
    ''' Checking the box checks every unit, and each unit then checks its people through
    ''' tv1_AfterCheck. Unchecking turns CheckBoxes off and on again to clear all check marks, while
    ''' tv1.Tag = 1 stops AfterCheck from running; after that both lists are reset.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        If chkSelectAll.Checked = True Then
            For i As Integer = 0 To tv1.Nodes.Count - 1
                tv1.Nodes(i).Checked = True
            Next
        Else
            tv1.Tag = 1
            tv1.CheckBoxes = False
            tv1.CheckBoxes = True
            iPIdString = ","
            sPIdString = ","
            lblPIdString.Text = ""
            tv1.Tag = 0
        End If
    End Sub

    Private Sub lblPIdString_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPIdString.GotFocus
        tDes.Focus()
    End Sub

    ''' <summary>
    ''' Starts the bwCPRefresh background worker. If the worker is already running, RunWorkerAsync
    ''' throws, and the error is logged by the Catch block.
    ''' </summary>
    Private Sub Fill_CPName()
        Try
            Me.Cursor = Cursors.WaitCursor
            CPPic.Visible = True
            bwCPRefresh.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_CPName", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Adds four fixed title strings to the items of the given combo box column.
    ''' </summary>
    Private Shared Sub SetAlternateChoicesUsingItems(ByRef comboboxColumn As DataGridViewComboBoxColumn)
        With comboboxColumn
            .Items.AddRange(New String() {"Mr.", "Ms.", "Mrs.", "Dr."})
        End With
    End Sub
    'Tv1
    Private Sub tv1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tv1.AfterCheck
        Dim sNodeCount As Boolean = 1
        Try
            ' tv1.Tag = 1 marks changes made by this handler or by chkSelectAll. It stops the
            ' AfterCheck events raised by those changes from editing the lists a second time.
            If tv1.Tag = 1 Then
                Exit Sub
            End If
            Select Case e.Node.Level
                Case 0
                    tv1.Tag = 1
                    ' A unit sets each child to its own state. Each child is removed from both
                    ' lists first and added again only if checked, so no entry is ever listed
                    ' twice.
                    For i As Integer = 0 To e.Node.Nodes.Count - 1
                        e.Node.Nodes(i).Checked = e.Node.Checked
                        iPIdString = Replace(iPIdString, "," & e.Node.Nodes(i).Tag & ",", ",")
                        sPIdString = Replace(sPIdString, "," & e.Node.Nodes(i).Text & ",", ",")
                        If e.Node.Checked = True Then
                            iPIdString = iPIdString & e.Node.Nodes(i).Tag & ","
                            sPIdString = sPIdString & e.Node.Nodes(i).Text & ","
                        End If
                    Next
                    tv1.Tag = 0

                Case 1
                    iPIdString = Replace(iPIdString, "," & e.Node.Tag & ",", ",")
                    sPIdString = Replace(sPIdString, "," & e.Node.Text & ",", ",")
                    Select Case e.Node.Checked
                        Case True
                            ' sNodeCount is True because a Boolean set from 1 is True, so this
                            ' test always passes for a checked node.
                            If e.Node.Checked = sNodeCount Then
                                iPIdString = iPIdString & e.Node.Tag & ","
                                sPIdString = sPIdString & e.Node.Text & ","
                            End If

                    End Select
            End Select
            If sPIdString = "," Then
                lblPIdString.Text = ""
            Else
                ' Removes the outer commas for display, so ",Ali,Sara," is shown as "Ali,Sara".
                lblPIdString.Text = Strings.Left(sPIdString, sPIdString.Length - 1)
                lblPIdString.Text = Strings.Right(lblPIdString.Text, lblPIdString.TextLength - 1)

            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\tv1_AfterSelect", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub txtCP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCP.TextChanged
        Try
            ' Text set from code with Tag = 1 is ignored. Typed text marks the company as not
            ' chosen (-1) until a grid row is double-clicked.
            If Trim(txtCP.Text) = "" Or txtCP.Tag = 1 Then
                grpTree.Visible = False
                Exit Sub
            End If
            lblCPId.Text = -1
            txtCP.BackColor = Color.White
            If dgCP.Visible = False Then
                grpTree.Visible = True
                dgCP.Visible = True
                tvCartabl.Visible = False
                grpTree.Height = grpWork.Height
            End If
            dgCP.DataSource = Nothing
            dgCP.Rows.Clear()
            Dim myCommand As SqlDataAdapter
            Dim myDataSet As DataSet
            cn = Connect.ConnectDB(sConnect)
            ' The name is sent as a parameter and matched as a substring, among companies that are
            ' not deleted, in name order.
            Dim sq As String = "select iId ,chName  from tblIMS_CompanyPerson where bDelete=0 and chName like '%' + @chName + '%' order by chName "
            cmd = New SqlCommand(sq, cn)
            cmd.Parameters.AddWithValue("@chName", Trim(txtCP.Text))
            myDataSet = New DataSet
            myCommand = New SqlDataAdapter
            myCommand.SelectCommand = cmd
            myCommand.Fill(myDataSet, "tbl1")
            dgCP.DataSource = myDataSet.Tables(0)
            ' Column 0 (iId) is hidden; it is still read by name in dgCP_DoubleClick.
            dgCP.Columns(0).Visible = False
            dgCP.Columns(1).Width = dgCP.Width - 20

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\txtCP_TextChanged", "", "", 7, 0, "", True, 0)
        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub dgCP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgCP.DoubleClick
        Try
            If dgCP.SelectedRows.Count = 0 Then Exit Sub
            txtCP.BackColor = Color.LightYellow
            ' Tag = 1 around the text change stops txtCP_TextChanged from searching again and
            ' resetting lblCPId to -1. The yellow back color marks a company picked from the list.
            txtCP.Tag = 1
            lblCPId.Text = dgCP.SelectedRows(0).Cells("iId").Value
            txtCP.Text = dgCP.SelectedRows(0).Cells("chName").Value
            txtCP.Tag = 0
            grpTree.Visible = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgCP_DoubleClick", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub cmbBoxReqFromUserNAme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxReqFromUserNAme.SelectedIndexChanged
        ' The id and name combos share item order, so matching indexes keep them on the same
        ' person. Setting an index that is already current does not raise SelectedIndexChanged
        ' again, so these two handlers stop after one round.
        cmbBoxReqFromUserId.SelectedIndex = cmbBoxReqFromUserNAme.SelectedIndex
    End Sub

    Private Sub cmbBoxReqFromUserId_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxReqFromUserId.SelectedIndexChanged
        cmbBoxReqFromUserNAme.SelectedIndex = cmbBoxReqFromUserId.SelectedIndex
    End Sub

    Private Sub toolEditCompany_Click(sender As Object, e As EventArgs) Handles toolEditCompany.Click
    End Sub

    Private Sub cmbBoxProductName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxProductName.SelectedIndexChanged
        cmbBoxProductId.SelectedIndex = cmbBoxProductName.SelectedIndex
    End Sub

    Private Sub btnSearchProduct_Click(sender As Object, e As EventArgs) Handles btnSearchProduct.Click

        If cmbBoxProductName.Text.Length > 0 Then

            ' Substring search on product names, with single quotes doubled. Both combos are
            ' cleared and refilled in the same order so their indexes stay paired, and the first
            ' match is selected.
            Dim strSqlCMD As String = "select chName, iId from [dbo].[tblIMS_GroupComponentProduct] where chName like '%" & Replace(cmbBoxProductName.Text, "'", "''") & "%'"
            Dim strErrMsg As String = ""
            Dim DataTable As New DataTable
            If BRADATEC.clsGeneralTools.FillDataTable(sConnect, strSqlCMD, DataTable, strErrMsg, "") And DataTable IsNot Nothing Then
                cmbBoxProductId.Items.Clear()
                cmbBoxProductName.Items.Clear()

                For index As Integer = 0 To DataTable.Rows.Count - 1
                    cmbBoxProductId.Items.Add(DataTable.Rows(index).Item("iId").ToString)
                    cmbBoxProductName.Items.Add(DataTable.Rows(index).Item("chName").ToString)
                Next
            End If

            If cmbBoxProductName.Items.Count > 0 Then
                cmbBoxProductName.SelectedIndex = 0
                cmbBoxProductId.SelectedIndex = 0
            End If
        End If
    End Sub
    Private Sub btnFilePath_Click(sender As Object, e As EventArgs) Handles btnFilePath.Click
        Try
            grpTree.Visible = True
            dgCP.Visible = False
            tvCartabl.Visible = True
            grpTree.Height = grpWork.Height
            ' Tag = -1 means the cartable tree has not been filled yet, so it is filled only once.
            If tvCartabl.Tag = -1 Then
                Dim tvc As New clsCartabl
                tvc.Fill_tvCartabl(IIf(InStr(sUserAccess, "~bFullAccess|3") = 0, iUserId, -1), sConnect, tvCartabl)
            End If
            tvCartabl.Tag = 1
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click_1(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim sres As String = ""
            If tDes.Text = "" Then
                msg.ShowMessage(0, ".لطفاً شرح کار را وارد نمایید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            Dim i, h, j, iSelectedCPId As Integer
            Dim work As New clsWork
            iSelectedCPId = lblCPId.Text
            Dim ge As New clsGenaral
            ' For a chosen company, looks up the person in tblIMS_Quarantine linked to it. If that
            ' person is someone other than the current user, their node is checked so they also
            ' receive the work.
            If iSelectedCPId > 0 Then
                sres = ge.GeneralQuery_asM(iUserId, sConnect, "select C.chName + ' ' + C.chPFName as M from tblIMS_Quarantine as Q inner join tblIMS_CompanyPerson as C on C.iId=Q.iPId where Q.iCPId=" & iSelectedCPId)
                If sres <> "Z1" And sres <> chUserName And sres <> "Error" Then
                    If btnVoice.Enabled = False Then
                        ' This prompt appears only when btnVoice is disabled, and a Yes result
                        ' cancels the save.
                        If msg.ShowMessage(0, "این شرکت در مالکیت مشتری خانم/آقای " & sres & "  می باشد وگزارش کارشما برای ایشان ارسال خواهد شد  ", "اطلاع", "لغو", "تاًیید", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then
                            Exit Sub
                        End If

                    End If
                    Dim bFound As Boolean = False
                    For i = 0 To tv1.Nodes.Count - 1
                        For h = 0 To tv1.Nodes(i).Nodes.Count - 1
                            If Trim(tv1.Nodes(i).Nodes(h).Text) = sres Then
                                tv1.Nodes(i).Nodes(h).Checked = True
                                bFound = True
                                Exit For
                            End If
                        Next
                        If bFound Then Exit For
                    Next
                End If
            End If
            Dim sAlarmDate As String = ""
            Try
                ' Skips the placeholder texts of an empty date control. Short dates get
                ' zero-padded month and day, so "YYYY/3/7" becomes "YYYY/03/07".
                If mskAlarmDate.Text <> "[Empty Value]" And mskAlarmDate.Text <> "" And mskAlarmDate.Text <> "[هیج مقداری انتخاب نشده]" Then
                    sAlarmDate = mskAlarmDate.Text
                    If Len(sAlarmDate) < 10 Then
                        Dim sAda() As String = Split(sAlarmDate, "/")
                        If Len(sAda(2)) < 2 Then sAda(2) = "0" & sAda(2)
                        If Len(sAda(1)) < 2 Then sAda(1) = "0" & sAda(1)
                        sAlarmDate = sAda(0) & "/" & sAda(1) & "/" & sAda(2)
                    End If
                End If
            Catch ex As Exception
                bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSave_Click-sAlarmDate", "", "", 7, 0, "", True, 0)
            End Try
            Dim sFileNameSource As String = lblA.Text 'Name Of File Path Source For Upload From Client
            Dim sCartablDestination As String = "" 'Name Of Cartabl Destination for Upload Server Norvivex
            If lblA.Text <> "" Then
                Dim DeleteFileOldPath As Boolean = False
                Dim sParts() As String
                sParts = Split(sFileNameSource, "\")
                ' Keeps only the file name and changes two letter variants to one form each, so
                ' names are stored the same way however they were typed.
                sFileNameSource = sParts(UBound(sParts))
                sFileNameSource = Replace(sFileNameSource, "ی", "ي")
                sFileNameSource = Replace(sFileNameSource, "ك", "ک")

                lblCartabl.Text = Replace(lblCartabl.Text, "*", "")
                ' Folder under sFilePath: the chosen cartable, otherwise the company name,
                ' otherwise the user's Latin name.
                sCartablDestination = IIf(lblCartabl.Text <> "", lblCartabl.Text, IIf(txtCP.Text <> "", txtCP.Text, sLatinUserName))
                If lblATemp.Text <> "" And lblCartablTemp.Text = "" And lblCartabl.Text <> "" Then
                    ' A new file is renamed to "user_company_date_name": the slashes are removed
                    ' from the date and underscores in the original name become hyphens. For
                    ' example, "my_file.txt" becomes "ali_X_YYYYMMDD_my-file.txt". If the file did
                    ' not change, this branch keeps just the file name, while the other branch
                    ' keeps the stored path in lblA.
                    If lblA.Text <> "" And lblA.Text <> lblATemp.Text Then sFileNameSource = IIf(lblA.Text = lblATemp.Text, lblA.Text, sLatinUserName & "_" & IIf(txtCP.Text <> "", txtCP.Text, "") & "_" & Replace(sFarsidate, "/", "") & "_" & Replace(sFileNameSource, "_", "-"))
                Else
                    sFileNameSource = IIf(lblA.Text = lblATemp.Text, lblA.Text, sLatinUserName & "_" & IIf(txtCP.Text <> "", txtCP.Text, "") & "_" & Replace(sFarsidate, "/", "") & "_" & Replace(sFileNameSource, "_", "-"))
                End If
                sFileNameSource = Replace(sFileNameSource, "~", "-")
                sFileNameSource = Replace(sFileNameSource, "|", "-")
                If Directory.Exists(sFilePath & sCartablDestination) = False Then
                    Directory.CreateDirectory(sFilePath & sCartablDestination)
                End If
                ' There are three cases. If the file and cartable are both unchanged, nothing is
                ' copied. If only the cartable changed, the stored file is copied from its old
                ' folder. If a new file was picked, it is copied from the local path. Copies
                ' overwrite, and if an old file existed it is marked for removal.
                If lblATemp.Text = lblA.Text And lblCartabl.Tag = lblCartablTemp.Tag Then
                    'Do Nothing
                ElseIf lblATemp.Text = lblA.Text And lblCartabl.Tag <> lblCartablTemp.Tag Then
                    'ReName and Copy FileOldPath to Destination
                    If lblATemp.Text <> "" Then DeleteFileOldPath = True
                    File.Copy(sFilePath & lblCartablTemp.Text & lblATemp.Text, sFilePath & sCartablDestination & "\" & sFileNameSource, True)
                Else
                    'Copy FileNewPath to Destination
                    If lblATemp.Text <> "" Then DeleteFileOldPath = True
                    File.Copy(lblA.Text, sFilePath & sCartablDestination & "\" & sFileNameSource, True)
                End If
                If DeleteFileOldPath = True Then
                    'Delete FileOldPath 
                    sres = ge.GeneralQuery_asM(iUserId, sConnect, "SELECT COUNT(*) as M FROM tblIMS_Work where iCartablId=" & lblCartablTemp.Tag & " and chFilePath='" & Replace(lblATemp.Text, "'", "''") & "' and bDelete=0 ")
                    ' The old file is moved only when exactly one active work row still points to
                    ' it. It is copied into "Recycle Bin" under sFilePath before being deleted.
                    If sres = "1" Then
                        If Directory.Exists(sFilePath & "Recycle Bin") = False Then Directory.CreateDirectory(sFilePath & "Recycle Bin")
                        Dim sPath() As String = Split(lblATemp.Text, "\")
                        File.Copy(sFilePath & lblCartablTemp.Text & lblATemp.Text, sFilePath & "Recycle Bin\" & sPath(UBound(sPath)), True)
                        File.Delete(sFilePath & lblCartablTemp.Text & lblATemp.Text)
                    End If
                End If
            End If
            ' Value stored with the record: the cartable, with a trailing "\" only when it
            ' changed. Without a cartable, a changed file name gets the fallback folder as a
            ' prefix, and the stored cartable is empty.
            If lblCartabl.Text <> "" Then
                sCartablDestination = lblCartabl.Text
                If lblCartabl.Text <> lblCartablTemp.Text Then
                    sCartablDestination = sCartablDestination & "\"
                End If
            Else
                If lblA.Text <> "" Then
                    If lblATemp.Text = lblA.Text And lblCartabl.Tag = lblCartablTemp.Tag Then
                    Else
                        sFileNameSource = sCartablDestination & "\" & sFileNameSource
                    End If
                End If
                sCartablDestination = ""
            End If

            ' In reply mode the single recipient comes from lblPIdString. With no recipient
            ' chosen, one pass is still made with id -1 and an empty name.
            If lPId.Text = ": پاسخ به" Then
                iPIdString = "," & lblPIdString.Tag & ","
                sPIdString = "," & lblPIdString.Text & ","
            ElseIf iPIdString = "," Then
                iPIdString = ",-1,"
                sPIdString = ",,"

            End If

            Dim sP As String = ""
            ' ",12,34," splits into "", "12", "34" and "", so the loop runs for i = 1 to 2 and
            ' takes each id with the name at the same index.
            Dim s() As String = Split(iPIdString, ",")
            Dim s1() As String = Split(sPIdString, ",")
            ' An hour of 0 means no alarm time; otherwise both parts are zero-padded, so 9 and 5
            ' give "09:05". An alarm time is refused unless an alarm date is also set.
            Dim sTime As String = IIf(nHour.Value = 0, "", IIf(nHour.Value < 10, "0" & nHour.Value, nHour.Value) & ":" & IIf(nMin.Value < 10, "0" & nMin.Value, nMin.Value))
            If sTime <> "" And sAlarmDate = "" Then
                msg.ShowMessage(0, ".لطفاً تاریخ یادآوری را مشخص نمایید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            For i = 1 To UBound(s) - 1
                j = s(i)
                sP = s1(i)
                ' Update mode calls work.Update only on the first pass, because the mode is set
                ' back to 0 further down. Later recipients get new records through Save with
                ' parent 0, while reply mode passes iWId as the parent.
                Select Case grpWork.Tag
                    Case 0
                        sres = work.Save(cmbBoxReqFromUserId.Text, sConnect, 0, j, Trim(tDes.Text), iSelectedCPId, sFarsidate, sAlarmDate, sTime, sFileNameSource, lblCallID.Text, lblCartabl.Tag, txtBoxSerialNumber.Text, cmbBoxProductId.Text)
                        If sWorkHour <> "" Then Call SaveWorkHour(sres)
                    Case 1
                        sres = work.Update(cmbBoxReqFromUserId.Text, sConnect, iWId, iWRow, j, Trim(tDes.Text), iSelectedCPId, lTime.Text, lDay.Text, sAlarmDate, sTime, sFileNameSource, lblCallID.Text, lblCartabl.Tag, txtBoxSerialNumber.Text, cmbBoxProductId.Text)
                        If sWorkHour <> "" Then Call SaveWorkHour(sres)
                    Case 2
                        sres = work.Save(cmbBoxReqFromUserId.Text, sConnect, iWId, j, Trim(tDes.Text), iSelectedCPId, sFarsidate, sAlarmDate, sTime, sFileNameSource, lblCallID.Text, lblCartabl.Tag, txtBoxSerialNumber.Text, cmbBoxProductId.Text)
                        If sWorkHour <> "" Then Call SaveWorkHour(sres)
                End Select
                Dim s2() As String = Split(sres, "|")
                ' A successful result starts with "Z". Any other result is shown and the loop
                ' stops; records already saved for earlier recipients are kept.
                If s2(0) <> "Z" Then
                    msg.ShowMessage(0, "Error in update mode sresult=" & sres, "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
                Dim sPName As String
                If Me.Name = "CP" Then
                    sPName = chUserName
                Else
                    ' The sender name is left empty for the -1 recipient (empty name), except in
                    ' CP mode, where it is always the current user.
                    sPName = IIf(sP = "", "", chUserName)
                End If
                ' Fields joined with "|" in the order Work_UpdateReplySave receives them; fields 1
                ' to 4 of the save result are passed on, with spaces removed from field 4.
                sres = grpWork.Tag & "|" & s2(1) & "|" & s2(2) & "|" & s2(3) & "|" & lDate.Text & "|" & Replace(s2(4), " ", "") & "|" & sPName & "|" & sP & "|" & tDes.Text & "|" & txtCP.Text & "|" & sAlarmDate & "|" & sTime & "|" & iUserId & "|" & j & "|" & False & "|" & sFileNameSource & "|" & lblCallID.Text & "|" & sCartablDestination & "|" & lblCartabl.Tag & "|" & txtBoxSerialNumber.Text & "|" & cmbBoxProductName.Text

                imsModule.Work_UpdateReplySave(iUserId, sConnect, sres, dg, ImageList1)
                If grpWork.Tag = 1 Then grpWork.Tag = 0
            Next
            ' Closes the form only after every recipient has been saved.
            Me.Close()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSave_Click", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub tvFilePath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvCartabl.DoubleClick
        If tvCartabl.SelectedNode Is Nothing Then Exit Sub
        ' FullPath joins the node texts with the tree's path separator. This becomes the folder
        ' under sFilePath, and Tag holds the cartable id.
        lblCartabl.Text = tvCartabl.SelectedNode.FullPath
        lblCartabl.Tag = tvCartabl.SelectedNode.Tag.ToString
        grpTree.Visible = False
    End Sub

    Private Sub btnRe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRe.Click
        If dgCP.Visible = True Then
            ' Clearing txtCP hides grpTree through txtCP_TextChanged, because the text is then
            ' empty.
            txtCP.Text = ""
            txtCP.Focus()
        Else
            grpTree.Visible = False
        End If
    End Sub

    Private Sub dgCP_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCP.CellContentClick

    End Sub

    Private Sub tvFilePath_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCartabl.AfterSelect

    End Sub

    Private Sub btnClearPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPath.Click
        lblCartabl.Text = ""
        ' Tag 0 means no cartable is chosen.
        lblCartabl.Tag = 0
    End Sub
    Private Sub btnWorkHour_Click(sender As Object, e As EventArgs) Handles btnWorkHour.Click
        ' The hours dialog is modal and receives the alarm date and hour controls themselves, not
        ' their values.
        Dim Hour As New frmHour(sConnect, iUserId, sUserAccess, mskAlarmDate, nHour)
        With Hour
            .BringToFront()
            .Name = "Hour"
            .ShowDialog()
        End With
    End Sub
    Public Sub LoadProduct(strProductId As String, strProductName As String)
        cmbBoxProductName.Text = strProductName
        ' The search clears and refills both product combos and selects the first match, so the
        ' given name and id are set again afterwards.
        btnSearchProduct_Click(Nothing, Nothing)
        cmbBoxProductName.Text = strProductName
        cmbBoxProductId.Text = strProductId
    End Sub
End Class
