' Handles keyboard shortcuts, startup loading, validation, clearing and searching for a personnel
' form built on Windows Forms. On load it fills lookup combos, the access grid and the user list
' from data-layer calls that return one string, with rows split by "~" and fields by "|". The
' strings "Error" and "Z1" are checked first: "Error" shows a message where one is coded, and "Z1"
' returns quietly. SearchHalf builds a partial-match SQL filter and SearchComplate an exact-match
' one. Both use sTel for the phone boxes and EscapeSqlText for quoted text, then hand the filter
' to Fill_lvP. Clear_Form resets the same inputs and the bChangePerson and bChangePersonnel flags
' that load also clears.
Imports System.Globalization
Imports System.Runtime.InteropServices


Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

#Region " event "

    Private Sub frmPersonnel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Enter and F6 work on any tab, while F2, F3, F4, F8, F11 and F12 act only on tab 3 or tab 5.
    ''' The same key, such as F12, therefore calls a different handler depending on the selected
    ''' tab. Each handler is called directly with this event's sender and arguments.
    ''' </summary>
    Private Sub frmPersonnel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' On tab 3 Enter adds; elsewhere it saves, and only while btnSave is visible, so a
                ' hidden save button makes Enter do nothing.
                If Tab.SelectedIndex = 3 Then
                    btnAdd_Click(sender, e)
                Else
                    If btnSave.Visible = True Then btnSave_Click(sender, e)
                End If
            Case Keys.F6
                btnSearchCP_Click(sender, e)
        End Select
        ' This block is separate from the Select above, so Enter on tab 3 has already been handled
        ' and only the function keys act here.
        If Tab.SelectedIndex = 3 Then

            Select Case e.KeyCode


                Case Keys.F2
                    If Tab.SelectedIndex = 3 Then
                        btnAdd_Click(sender, e)
                    End If
                Case Keys.F3
                    ' F3 and F8 follow the buttons' Enabled state, so the shortcuts cannot update
                    ' or delete while those buttons are disabled; F2, F12, F11 and F4 call their
                    ' handlers without such a test.
                    If btnUpdate.Enabled = True Then
                        btnUpdate_Click(sender, e)
                    End If
                Case Keys.F8
                    If btnDelete.Enabled = True Then
                        btnDelete_Click(sender, e)
                    End If
                Case Keys.F12
                    btnExpand_Click(sender, e)
                Case Keys.F11
                    btnClose_Click(sender, e)
                Case Keys.F4
                    btnFilltree_Click(sender, e)
            End Select
        End If

        If Tab.SelectedIndex = 5 Then
            Select Case e.KeyCode
                Case Keys.F12
                    btnOpenCartabl_Click(sender, e)
                Case Keys.F11
                    btnCloseCartabl_Click(sender, e)
                Case Keys.F4
                    btnRefreshCartabl_Click(sender, e)
            End Select
        End If
    End Sub

    Private Sub frmPersonnel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        a.Check_Text(e)
    End Sub


#End Region

#Region " Fill_ "


    ''' <summary>
    ''' The order matters here: the width of lvP column 1 is saved in iSize before Fill_dgAccess
    ''' runs, because that method resets the column to iSize or narrows it from there.
    ''' </summary>
    Private Sub frmDesUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objVersion As New NorvivexShowVerion.Version
            sVersion = objVersion.VersionCaption("ZenleVan")
            FaMonthView1.DefaultCulture = FaMonthView1.PersianCulture
            FaMonthView1.DefaultCalendar = FaMonthView1.PersianCalendar
            iSize = lvP.Columns(1).Width
            Fill_PJobTitle()
            Fill_City()
            Fill_CompanyUnit()
            Fill_CompanyBuilding()
            cmbP.SelectedIndex = 0
            Fill_dgAccess()
            picUser.Visible = True
            bChangePerson = False
            bChangePersonnel = False
            Fill_U()

            Dim objClsGeneralIMS As New DalteZa.clsGenaral
            ' The image path comes from the tblIMS_Version row with the highest iId. Either
            ' "Error" or "Z1" ends the load early, so chDay and iFarsiDate are then never
            ' assigned.
            sImagePath = objClsGeneralIMS.GeneralQuery_asM(iUserId, sConnect, _
                                                           "SELECT chFilePath M FROM tblIMS_Version WHERE iId = (SELECT MAX(iId) FROM tblIMS_Version)")
            Select Case sImagePath
                Case "Error"
                    msg.ShowMessage(0, ".بدلیل بروز خطا لطفاً فرم را بسته و مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub

                Case "Z1"
                    Exit Sub

                Case Else

            End Select


            Dim objClsSQL As New DalteZa.clsSQL
            chDay = objClsSQL.SQLDateP(iUserId, sConnect)
            ' iFarsiDate gets the date text with its slashes removed, converted implicitly to an
            ' Integer. chDay is then overwritten with the SQLDateDay result, so after load it no
            ' longer holds the slashed date.
            iFarsiDate = Replace(chDay, "/", "")
            chDay = objClsSQL.SQLDateDay(iUserId, sConnect)
            Exit Sub
        Catch ex As Exception
            ' Any exception is logged through bug.Save with the form caption and method name as
            ' its location; whatever was filled before the failure stays on the form.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text + "\frmDesUser_Load", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Builds three parallel lists from the user query: cmbU gets names, cmbUCd gets ids, and
    ''' tvUserAccess gets one node per user tagged with its id. Because both combos first get a
    ''' blank entry with id -1, combo index k matches tree node k-1.
    ''' </summary>
    Public Sub Fill_U()
        Try
            Dim objClsGeneralIMS As New DalteZa.clsPersonnel
            sResult = objClsGeneralIMS.Search_UseriIdName(iUserId, sConnect, 1)
            Select Case sResult
                Case "Z1"
                    Exit Sub

                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Else
                    ' An empty result returns before the blank placeholders are added, so the
                    ' combos stay completely empty.
                    If sResult = "" Then Exit Sub

                    Dim i As Integer
                    Dim s() As String = Split(sResult, "~")
                    cmbU.Items.Add("")
                    cmbUCd.Items.Add(-1)
                    Dim rowArray() As String
                    ' Looping to UBound-1 skips the piece after the final "~", so rows are
                    ' expected to end with that separator; "A~B~" splits into three pieces and
                    ' only A and B are read. Field 0 is the id and field 2 the display name.
                    For i = 0 To UBound(s) - 1
                        rowArray = Split(s(i), "|")
                        tvUserAccess.Nodes.Add(rowArray(2))
                        cmbU.Items.Add(rowArray(2))
                        cmbUCd.Items.Add(rowArray(0))
                        ' The node is addressed by position, which is the node just added only
                        ' when the tree had no nodes before this call.
                        tvUserAccess.Nodes.Item(i).Tag = rowArray(0)
                    Next
            End Select

            Exit Sub

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text + "\Fill_U", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Each of these Fill_ helpers passes a display combo, its matching Cd combo and a lookup table
    ''' name; the search methods read the selected code from the Cd combo.
    ''' </summary>
    Public Sub Fill_City()
        a.Fill_cmb2(iUserId, sConnect, cmbCity, cmbCityCd, "tblIMS_City")
    End Sub

    Public Sub Fill_PJobTitle()
        a.Fill_cmb2(iUserId, sConnect, cmbPJobTitle, cmbPJobTitleCd, "tblIMS_PJobTitle")
    End Sub

    ''' <summary>
    ''' Adds one dgAccess row per table returned by Load_Tables. "Z1" and "Error" add no rows and
    ''' show no message.
    ''' </summary>
    Private Sub Fill_dgAccess()
        Try

            Dim objClsGeneralAcc As New DalteZa.clsPersonnelAccess
            sResult = objClsGeneralAcc.Load_Tables(iUserId, sConnect)
            Select Case sResult
                Case "Z1"
                Case "Error"
                Case Else
                    Dim i As Integer
                    Dim Row() As String = Split(sResult, "~")
                    Dim TR() As String
                    For i = 0 To UBound(Row) - 1
                        TR = Split(Row(i), "|")
                        ' Field 5 supplies the shown name with a fixed prefix removed, and field 1
                        ' goes into the last column. The three middle cells start at 0, the value
                        ' Clear_Form writes to colRead, colWrite and colDelete.
                        Dim MROW() As String = New String() {Replace(TR(5), "جدول ", ""), CStr(0), CStr(0), CStr(0), TR(1)}
                        dgAccess.Rows.Add(MROW)
                    Next
            End Select

            ' This runs whatever the query returned. Above 43 items, column 1 is set 17 narrower
            ' than iSize; otherwise it goes back to iSize. Since both cases start from iSize,
            ' repeated calls never shrink it twice.
            If lvP.Items.Count > 43 Then
                lvP.Columns(1).Width = iSize - 17
            Else
                lvP.Columns(1).Width = iSize
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text + "\Fill_dgAccess", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Public Sub Fill_CompanyUnit()
        a.Fill_cmb2(iUserId, sConnect, cmbCompanyUnit, cmbCompanyUnitCd, "tblIMS_CompanyUnit")
    End Sub

    ''' <summary>
    ''' Switches the keyboard layout through LoadKeyboardLayout, then selects the whole text so
    ''' typing replaces the old value.
    ''' </summary>
    Private Sub txtDadName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDadName.GotFocus
        LoadKeyboardLayout("00000429", 1)
        txtDadName.SelectionStart = 0
        txtDadName.SelectionLength = txtDadName.TextLength
    End Sub

    ''' <summary>
    ''' Selecting everything on focus lets new input replace the old value; unlike txtDadName, the
    ''' keyboard layout is left unchanged.
    ''' </summary>
    Private Sub txtShNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShNo.GotFocus
        txtShNo.SelectionStart = 0
        txtShNo.SelectionLength = txtShNo.TextLength
    End Sub

    Private Sub txtMeliCd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeliCd.GotFocus
        txtMeliCd.SelectionStart = 0
        txtMeliCd.SelectionLength = txtMeliCd.TextLength
    End Sub
#End Region

#Region " Check "
    ''' <summary>
    ''' Only one branch of the If/ElseIf chain runs. The end-of-work date check follows it, so a
    ''' call that fills txtUserName still performs that check.
    ''' </summary>
    Public Function Check() As Boolean
        ' tName is the control focused when sMsg is set, and only an empty name sets sMsg.
        Dim tName As TextBox = txtName
        Dim sMsg As String = ""

        If Trim(txtName.Text) = "" Then
            sMsg = " نام خانوادگی "
        ElseIf txtUserName.Text = "" Then
            ' With a name present and the user name blank, the user name becomes the trimmed name,
            ' a space and the trimmed txtPFName. For example, "A" and " B " give "A B", and an
            ' empty txtPFName leaves a trailing space.
            txtUserName.Text = (Trim(txtName.Text)) + " " + (Trim(txtPFName.Text))
        End If
        If sMsg = "" AndAlso chkEndWork.Checked = True Then
            Dim iEndWDate As Integer = 0
            ' The masked text minus its slashes is converted to Integer implicitly. Text that does
            ' not convert raises an exception that Check does not catch. A result of exactly 13 is
            ' treated as no end date and makes Check return False.
            iEndWDate = Replace(mskEndWDate.Text, "/", "")
            If iEndWDate = 13 Then
                msg.ShowMessage(0, ".لطفاً تاریخ پایان کار را وارد نمایید", "خطا", "تاًييد", "", "",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                mskEndWDate.Focus()
                Return False
            End If
        End If
        If sMsg <> "" Then
            msg.ShowMessage(0, ".لطفاًًً" + sMsg + "را وارد نماييد ", "خطا", "تاًييد", "", "",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            tName.Focus()
            Return False
        Else
            Return True
        End If

    End Function
#End Region

#Region " Setting"

    ''' <summary>
    ''' Resets the inputs that the search and save paths read, plus the change flags, grid tags and
    ''' caption. dgAccess keeps its rows with every permission set to 0, while dgSalary, dg2, tv1
    ''' and dgBuilding are emptied.
    ''' </summary>
    Private Sub Clear_Form()
        lblId.Text = ""
        ' Controls are walked as Object, so text and selectedindex are set through late binding.
        ' Only direct children of gcp and g7 are reached, and in g7 only TextBoxes are cleared.
        For Each clear As Object In gcp.Controls
            If TypeOf clear Is TextBox Then
                clear.text = ""
            ElseIf TypeOf clear Is ComboBox Then
                clear.selectedindex = -1
                clear.text = ""
            End If
        Next
        For Each clear As Object In g7.Controls
            If TypeOf clear Is TextBox Then
                clear.text = ""
            End If
        Next
        txtDadName.Text = ""
        txtShNo.Text = ""
        txtMeliCd.Text = ""

        mskIP.Text = ""
        mskBirthDate.Text = ""
        mskStartWDate.Text = ""
        mskEndWDate.Text = ""
        mskBimeDate.Text = ""
        txtUserName.Text = ""
        txtBime.Text = ""
        txtAccountNo.Text = ""
        cmbCompanyUnit.SelectedIndex = -1
        chkEndWork.Checked = False
        chkFullAccess.Checked = False
        bChangePerson = False
        bChangePersonnel = False


        chkAllDel.Checked = False
        chkAllWrite.Checked = False
        chkAllRead.Checked = False
        With dgAccess
            Dim i As Integer
            For i = 0 To .Rows.Count - 1
                .Rows(i).Cells("colRead").Value = 0
                .Rows(i).Cells("colWrite").Value = 0
                .Rows(i).Cells("colDelete").Value = 0
            Next
        End With
        dgSalary.Rows.Clear()
        dgSalary.Tag = 0
        dgSalary.Refresh()
        dg2.Rows.Clear()
        dg2.Tag = 0
        tv1.Nodes.Clear()
        txtManagerDes.Text = ""
        tv1.Tag = 0

        nEmployId.Value = 0
        picUser.Visible = False
        cmbEmploy.SelectedIndex = -1
        ' The caption is rebuilt from sVersion, which the load handler sets.
        Text = "پرسنل شرکت نسخه :" + sVersion
        lblPN2.Text = ""
        lblPN.Text = ""

        tvUserAccess.CheckBoxes = False
        tvUserAccess.CheckBoxes = True
        lblUserAccess.Text = ""
        sImageName = ""
        dgBuilding.Rows.Clear()
    End Sub
#End Region

#Region " SearchHalf "
    ''' <summary>
    ''' Builds a partial-match filter. Text fields become LIKE '%value%' clauses and code combos
    ''' become equality tests. Each clause is written as " and ..." so that the first five
    ''' characters can be cut off at the end.
    ''' </summary>
    Private Sub SearchHalf()
        Dim strWhere As String = ""
        'آدرس
        Dim strA1 As String = ""
        If Trim(txtName.Text) <> "" Then strWhere += " and chName like '%" + EscapeSqlText(Trim(txtName.Text)) + "%'"

        '-شهر مورد نظر را انتخاب کنید-
        If cmbCityCd.SelectedIndex <> -1 And cmbCityCd.SelectedIndex <> 0 Then strWhere = strWhere + " and iCityCd=" & cmbCityCd.SelectedItem

        'فکس 
        If txtFax.Text <> "" Then strWhere += " and chFax like '%" + EscapeSqlText(txtFax.Text) + "%'"

        ' پست الکترونیکی
        If txtE_Mail.Text <> "" Then strWhere += " and chE_Mail like '%" + EscapeSqlText(txtE_Mail.Text) + "%'"

        'وب سایت
        If txtWeb_Page.Text <> "" Then strWhere += " and chWeb_Page like '%" + EscapeSqlText(txtWeb_Page.Text) + "%'"

        'کدپستی
        If txtPostalCode.Text <> "" Then strWhere += " and chPostalCode like '%" + EscapeSqlText(txtPostalCode.Text) + "%'"

        'آدرس
        If txtAddress.Text <> "" Then strWhere += " and chAddress like '%" + EscapeSqlText(txtAddress.Text) + "%'"

        'توضیحات
        If txtNote.Text <> "" Then strWhere += " and chNote like '%" + EscapeSqlText(txtNote.Text) + "%'"


        If Trim(txtPFName.Text) <> "" Then strWhere += " and chPFName like '%" + EscapeSqlText(Trim(txtPFName.Text)) + "%'"
        ' Index -1 and index 0 of a Cd combo both mean no filter; any other selected code is
        ' inserted unquoted as a number.
        If cmbPJobTitleCd.SelectedIndex <> -1 And cmbPJobTitleCd.SelectedIndex <> 0 Then strWhere = strWhere + " and iPJobTitleCd=" & cmbPJobTitleCd.SelectedItem
        ' bC=0 is added on every search, so only rows with bC equal to 0 can be returned.
        strWhere += " and bC=0"
        Dim sPhone As String = sTel(False)
        ' The phone conditions form an OR chain, so they are wrapped in parentheses to keep them
        ' from mixing with the surrounding ANDs.
        If sPhone <> "" Then
            If strWhere = "" Then
                strWhere = sPhone
            Else
                strWhere += " and (" + sPhone + ")"
            End If
        End If
        If Trim(txtDadName.Text) <> "" Then strWhere += " and chDadName like '%" + EscapeSqlText(Trim(txtDadName.Text)) + "%'"
        If Trim(txtShNo.Text) <> "" Then strWhere += " and chShNo like '%" + EscapeSqlText(Trim(txtShNo.Text)) + "%'"
        If Trim(txtMeliCd.Text) <> "" Then strWhere += " and chMeliCd like '%" + EscapeSqlText(Trim(txtMeliCd.Text)) + "%'"
        ' Each masked date is reduced to its digits as an Integer, and 13 counts as empty. Any
        ' other value is matched with LIKE, so a partly typed date matches every stored value
        ' containing those digits.
        Dim iBirthDate As Integer = Replace(mskBirthDate.Text, "/", "")
        If iBirthDate <> 13 Then strWhere += " and iBirthDate like '%" & iBirthDate & "%'"
        Dim iStartWD As Integer = Replace(mskStartWDate.Text, "/", "")
        If iStartWD <> 13 Then strWhere += " and iStartWDate like '%" & iStartWD & "%'"
        Dim iEndWD As Integer = Replace(mskEndWDate.Text, "/", "")
        If iEndWD <> 13 Then strWhere += " and iEndWDate like '%" & iEndWD & "%'"
        If Trim(txtUserName.Text) <> "" Then strWhere += " and chUserName like '%" + EscapeSqlText(Trim(txtUserName.Text)) + "%'"
        If cmbCompanyUnitCd.SelectedIndex <> -1 And cmbCompanyUnitCd.SelectedIndex <> 0 Then strWhere = strWhere + " and iCompanyUnitCd =" & cmbCompanyUnitCd.SelectedItem
        If strWhere = "" Then
            msg.ShowMessage(0, ".لطفاًً موردی را برای جستجو مشخص نمایید ", "خطا", "تاًييد", "", "",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            txtName.Focus()
        Else
            ' Removes the leading " and " (five characters). For example, " and chName like '%x%'
            ' and bC=0" becomes "chName like '%x%' and bC=0".
            strWhere = Strings.Right(strWhere, strWhere.Length - 5)

            strWhere += "  and bDelete=0 "

            cmbP.Text = "نتیجه جستجو"
            Fill_lvP(3, strWhere)
        End If

    End Sub
#End Region

#Region " SearctComplate "

    ''' <summary>
    ''' Follows the same steps as SearchHalf but uses exact equality, the C. and P. column prefixes,
    ''' and sTel(True) for phones. Several text values are compared untrimmed, so surrounding spaces
    ''' must match even where the emptiness test uses Trim.
    ''' </summary>
    Private Sub SearchComplate()
        Dim strWhere As String = ""
        'آدرس
        Dim strA1 As String = ""
        If txtName.Text <> "" Then strWhere += " and C.chName='" + EscapeSqlText(txtName.Text) + "'"
        '-شهر مورد نظر را انتخاب کنید-
        If cmbCityCd.SelectedIndex <> -1 And cmbCityCd.SelectedIndex <> 0 Then strWhere = strWhere + " and C.iCityCd=" & cmbCityCd.SelectedItem

        'فکس 
        If txtFax.Text <> "" Then strWhere += " and C.chFax='" & EscapeSqlText(txtFax.Text) & "'"

        ' پست الکترونیکی
        If txtE_Mail.Text <> "" Then strWhere += " and C.chE_Mail='" + EscapeSqlText(txtE_Mail.Text) + "'"

        'وب سایت
        If txtWeb_Page.Text <> "" Then strWhere += " and C.chWeb_Page='" & EscapeSqlText(txtWeb_Page.Text) & "'"

        'کدپستی
        If txtPostalCode.Text <> "" Then strWhere += " and C.chPostalCode='" + EscapeSqlText(txtPostalCode.Text) + "'"

        'آدرس
        If txtAddress.Text <> "" Then strWhere += " and  C.chAddress='" & EscapeSqlText(txtAddress.Text) & "'"

        'توضیحات
        If txtNote.Text <> "" Then strWhere += " and C.chNote='" + EscapeSqlText(txtNote.Text) + "'"

        If Trim(txtPFName.Text) <> "" Then strWhere += " and C.chPFName='" & EscapeSqlText(txtPFName.Text) & "'"
        If cmbPJobTitleCd.SelectedIndex <> -1 And cmbPJobTitleCd.SelectedIndex <> 0 Then strWhere = strWhere + " and C.iPJobTitleCd=" & cmbPJobTitleCd.SelectedItem
        strWhere += " and C.bC=0"
        Dim sPhone As String = sTel(True)
        If sPhone <> "" Then
            If strWhere = "" Then
                strWhere = sPhone
            Else
                strWhere += " and (" + sPhone + ")"
            End If
        End If
        If Trim(txtDadName.Text) <> "" Then strWhere += " and P.chDadName='" & EscapeSqlText(txtDadName.Text) & "'"
        If Trim(txtMeliCd.Text) <> "" Then strWhere += " and P.chMeliCd='" + EscapeSqlText(txtMeliCd.Text) + "'"
        If Trim(txtShNo.Text) <> "" Then strWhere += " and P.chShNo='" + EscapeSqlText(txtShNo.Text) + "'"
        Dim iBirthDate As Integer = Replace(mskBirthDate.Text, "/", "")
        Dim iStartWD As Integer = Replace(mskStartWDate.Text, "/", "")
        Dim iEndWD As Integer = Replace(mskEndWDate.Text, "/", "")
        ' A date filter is added only when its digits are eight characters long, so a partial date
        ' or the empty value 13 is ignored rather than matched loosely.
        If Len(CStr(iBirthDate)) = 8 Then strWhere += " and P.iBirthDate=" & iBirthDate
        If Len(CStr(iStartWD)) = 8 Then strWhere += " and P.iStartWDate=" & iStartWD
        If Len(CStr(iEndWD)) = 8 Then strWhere += " and P.iEndWDate=" & iEndWD
        If Trim(txtUserName.Text) <> "" Then strWhere += " and P.chUserName='" & EscapeSqlText(txtUserName.Text) & "'"
        If cmbCompanyUnitCd.SelectedIndex <> -1 And cmbCompanyUnitCd.SelectedIndex <> 0 Then strWhere = strWhere + " and P.iCompanyUnit='" & cmbCompanyUnitCd.SelectedItem & "'"
        If strWhere = "" Then
            msg.ShowMessage(0, ".لطفاًً موردی را برای جستجو مشخص نماييد", "خطا", "تاًييد", "", "",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            txtName.Focus()
            Return
        Else
            strWhere = Strings.Right(strWhere, strWhere.Length - 5)

            strWhere += "  and bDelete=0 "

            cmbP.Text = "نتیجه جستجو"
            Fill_lvP(3, strWhere)
        End If

    End Sub
#End Region

#Region "Sub sTel"
    ''' <summary>
    ''' Returns the OR chain for the five phone boxes, or an empty string when all of them are
    ''' blank. Each filled box is tested against all five columns chTel1 to chTel5. False selects
    ''' LIKE matching; True reaches Case q, whose value is True, and selects equality.
    ''' </summary>
    Private Function sTel(ByVal bComplate As Boolean) As String
        Dim q As Boolean = True
        Dim sT As String = ""
        Select Case bComplate

            Case False
                If tTel1.Text <> "" Then
                    sT += sTHalf(tTel1.Text)
                End If
                If tTel2.Text <> "" Then
                    sT += sTHalf(tTel2.Text)
                End If
                If tTel3.Text <> "" Then
                    sT += sTHalf(tTel3.Text)
                End If
                If tTel4.Text <> "" Then
                    sT += sTHalf(tTel4.Text)
                End If
                If tTel5.Text <> "" Then
                    sT += sTHalf(tTel5.Text)
                End If
            Case q
                If tTel1.Text <> "" Then
                    sT += sTComplate(tTel1.Text)
                End If
                If tTel2.Text <> "" Then
                    sT += sTComplate(tTel2.Text)
                End If
                If tTel3.Text <> "" Then
                    sT += sTComplate(tTel3.Text)
                End If
                If tTel4.Text <> "" Then
                    sT += sTComplate(tTel4.Text)
                End If
                If tTel5.Text <> "" Then
                    sT += sTComplate(tTel5.Text)
                End If
        End Select
        ' Every segment starts with " or  " (five characters with the double space), so cutting
        ' five characters removes only the first one. For example, two filled boxes give "chTel1
        ' like ... or  chTel1 like ...".
        If sT <> "" Then sT = Strings.Right(sT, sT.Length - 5)
        Return sT
    End Function

    ''' <summary>
    ''' Builds one " or ..." group that tests all five phone columns for an exact match against the
    ''' escaped value.
    ''' </summary>
    Private Function sTComplate(ByVal sT As String) As String
        sT = EscapeSqlText(sT)
        sT = " or  chTel1='" + sT + "' or chTel2='" + sT + "' or chTel3='" + sT + "' or chTel4='" + sT + "' or chTel5='" + sT + "'"
        Return sT
    End Function
    ''' <summary>
    ''' Builds the same group as sTComplate but with LIKE '%value%', so any phone containing the
    ''' typed digits matches.
    ''' </summary>
    Private Function sTHalf(ByVal sT As String) As String
        sT = EscapeSqlText(sT)
        sT = " or  chTel1 like '%" + sT + "%' or chTel2 like '%" + sT + "%' or chTel3 like '%" + sT + "%' or chTel4 like '%" + sT + "%' or chTel5 like '%" + sT + "%'"
        Return sT
    End Function

    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a SQL single-quoted literal; for
    ''' example, a'b becomes a''b. Percent and underscore are left unchanged, so in the LIKE clauses
    ''' they still act as wildcards.
    ''' </summary>
    Private Function EscapeSqlText(ByVal sText As String) As String
        Return Replace(sText, "'", "''")
    End Function

#End Region

End Class
