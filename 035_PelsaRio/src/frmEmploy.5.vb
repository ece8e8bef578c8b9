Imports DalteZa

' frmEmploy's constructor and Load, the clearing of its tabs, the update of a loaded application
' and the date check, which no piece held.
Partial Public Class frmEmploy
    Private iEmployId As Integer

    ''' <summary>Opened by frmCompanyPerson, frmPersonnel and mdiMain; employId 0 starts a new application.</summary>
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String, ByVal employId As Integer)
        sConnect = ConnectionString
        iUserId = UserId
        sUserAccess = UserAccess
        iEmployId = employId
        Connect = New clsConnectDB
        cn = New SqlClient.SqlConnection
        msg = New clsConvertButton
        bug = New clsBug
        a = New clsIMS_Module
        InitializeComponent()
        AddHandler btnNew.Click, AddressOf btnNew_Click
        AddHandler btnUpdate_Opinion.Click, AddressOf btnSave_Click
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
        AddHandler btnSearch.Click, AddressOf btnSearch_Click
        AddHandler btnExit.Click, AddressOf btnExit_Click
        AddHandler btnClose.Click, AddressOf btnClose_Click
        AddHandler btnBylaw.Click, AddressOf btnBylaw_Click
        AddHandler btnCompanyUnit.Click, AddressOf btnCompanyUnit_Click
        AddHandler cmbCity.SelectedIndexChanged, AddressOf cmbCity_SelectedIndexChanged
        AddHandler cmbCityCd.SelectedIndexChanged, AddressOf cmbCityCd_SelectedIndexChanged
        AddHandler rbMail.CheckedChanged, AddressOf rbMail_CheckedChanged
        AddHandler rbMarried.CheckedChanged, AddressOf rbMarried_CheckedChanged
        AddHandler mskBirthDate.TextChanged, AddressOf msk_TextChanged
        AddHandler txtHomeAddress.TextChanged, AddressOf txtHomeAddress_TextChanged
        For Each c As Control In New Control() {chk1, chk2, chk3}
            AddHandler CType(c, CheckBox).CheckedChanged, AddressOf chk_CheckedChanged
        Next
        For Each c As Control In New Control() {rbEmploy1, rbEmploy2, rbEmploy3, rbEmploy4, rbFemail, rbHNo, rbHYes}
            AddHandler CType(c, RadioButton).CheckedChanged, AddressOf rb_CheckedChanged
        Next
        For Each c As Control In New Control() {txtChildNo, txtDadName, txtE_Mail, txtEmergencyTel, txtFName, txtHomeAddress, txtHomeTel, txtLName, txtMeliCd, txtMobileTel, txtPNote, txtSalaryPrice, txtShNo}
            AddHandler c.TextChanged, AddressOf txt_TextChanged
        Next
    End Sub

    ''' <summary>Fills the code combos and opens the given application, or a new one.</summary>
    Private Sub frmEmploy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Text = Text & " نسخه :" & New NorvivexShowVerion.Version().VersionCaption("PelsaRio")
            a.Fill_cmb2(iUserId, sConnect, cmbCity, cmbCityCd, "tblIMS_City")
            a.Fill_cmb2(iUserId, sConnect, cmbCompanyUnit, cmbCompanyUnitCd, "tblIMS_CompanyUnit")
            a.Fill_cmb2(iUserId, sConnect, cmbWTitle1, cmbPJobTitleCd, "tblIMS_PJobTitle")
            For Each o As Object In cmbWTitle1.Items
                cmbWTitle.Items.Add(o)
            Next
            iFarsiDate = Val(Replace(New clsSQL().SQLDateP(iUserId, sConnect), "/", ""))
            sUserName = New clsGenaral().GeneralQuery_asM(iUserId, sConnect, "select chName + ' ' + chPFName M from tblIMS_CompanyPerson where iId=" & iUserId)
            btnNew_Click(sender, e)
            If iEmployId > 0 Then
                txtId.Text = iEmployId
                btnSearch_Click(sender, e)
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\frmEmploy_Load", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>Empties every tab; the current user becomes the first reviewer.</summary>
    Private Sub SSTAB_Clear()
        Dim stack As New Stack(Of Control)
        stack.Push(SSTab)
        While stack.Count > 0
            For Each c As Control In stack.Pop().Controls
                If TypeOf c Is TextBoxBase Then
                    c.Text = ""
                ElseIf TypeOf c Is ComboBox Then
                    CType(c, ComboBox).SelectedIndex = -1
                ElseIf TypeOf c Is CheckBox Then
                    CType(c, CheckBox).Checked = False
                ElseIf TypeOf c Is RadioButton Then
                    CType(c, RadioButton).Checked = False
                ElseIf TypeOf c Is NumericUpDown Then
                    CType(c, NumericUpDown).Value = CType(c, NumericUpDown).Minimum
                ElseIf TypeOf c Is DataGridView Then
                    If CType(c, DataGridView).DataSource Is Nothing Then CType(c, DataGridView).Rows.Clear()
                Else
                    stack.Push(c)
                End If
            Next
        End While
        lblU1.Text = sUserName
        lblU1.Tag = iUserId
        lblU2.Text = ""
        lblU2.Tag = 0
    End Sub

    ''' <summary>Saves the loaded application (txtId.Tag): person info, then knowledge, cooperation, personal and opinion tabs.</summary>
    Private Sub Update_PersonInfo()
        Try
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
            If Not Check_msk(mskBirthDate) Then Exit Sub
            Dim obj As New DalteZa.clsEmploy
            sResult = obj.Update_PersonInfo(iUserId, sConnect, txtId.Tag, Replace(mskDate.Text, "/", ""), IIf(rbFemail.Checked, 1, 0), IIf(rbEmploy.Checked, 1, 0), cmbSoldierState.SelectedIndex, Trim(txtFName.Text), Trim(txtLName.Text), Replace(mskBirthDate.Text, "/", ""), cmbCityCd.SelectedItem, Trim(txtDadName.Text), Trim(txtShNo.Text), Trim(txtMeliCd.Text), Trim(txtNationality.Text), cmbReligion.SelectedIndex, IIf(rbSingle.Checked, 1, 0), Val(txtChildNo.Text), Trim(txtHomeTel.Text), Trim(txtMobileTel.Text), Trim(txtEmergencyTel.Text), Trim(txtE_Mail.Text), Trim(txtHomeAddress.Text), txtItem1.Text, txtItem2.Text, txtItem3.Text, txtItem4.Text, txtItem5.Text, txtItem6.Text, txtItem7.Text, txtItem8.Text)
            If sResult <> "Z" Then
                msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            Save_Knowledge()
            Save_Cooperation()
            Save_Personal()
            obj.Save_Language(iUserId, sConnect, txtId.Tag, Grid_Rows(dgLanguage, False, False))
            obj.Save_Rows(iUserId, sConnect, txtId.Tag, "tblIMS_EmploySchoolDoc", "iRow,chLoc,chTermTitle,iStartDate,iEndDate,chNote", Grid_Rows(dgSchoolDoc, True))
            obj.Save_Rows(iUserId, sConnect, txtId.Tag, "tblIMS_EmployWorkHistory", "iRow,chWName,chWTel,iWType,iWTitle,iWStart,iWEnd,iWSalary,iWHour,chWNote", Grid_Rows(dgWorkHistory, False))
            obj.Save_Rows(iUserId, sConnect, txtId.Tag, "tblIMS_EmployPersonal", "iRow,chName,chRelation,iAge,chUniversityGrade,chJob", Grid_Rows(dgPersonal, False))
            Save_Opinion()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Update_PersonInfo", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' A grid's rows as "row|cell|...~" (rows numbered from 1, as the Fill_grp* subs read them), leaving
    ''' out empty rows and, with bTitle, the title column; work types and titles go as their codes.
    ''' </summary>
    Private Function Grid_Rows(ByVal dg As DataGridView, ByVal bTitle As Boolean, Optional ByVal bRowNo As Boolean = True) As String
        Dim sRows As String = ""
        For Each r As DataGridViewRow In dg.Rows
            If r.IsNewRow Then Continue For
            Dim sRow As String = IIf(bRowNo, r.Index + 1 & "|", "")
            Dim bFilled As Boolean = Not bRowNo
            For c As Integer = IIf(bTitle, 1, 0) To dg.Columns.Count - 1
                Dim v As String = Trim(r.Cells(c).Value & "")
                If v <> "" Then bFilled = True
                If dg Is dgWorkHistory And c = 2 Then v = cmbWType1.Items.IndexOf(v)
                If dg Is dgWorkHistory And c = 3 Then v = If(cmbWTitle1.Items.IndexOf(v) = -1, "-1", cmbPJobTitleCd.Items(cmbWTitle1.Items.IndexOf(v)))
                sRow &= v & IIf(c = dg.Columns.Count - 1, "~", "|")
            Next
            If bFilled Then sRows &= sRow
        Next
        Return sRows
    End Function

    ''' <summary>A date box is either untouched (only its mask's literals) or a whole yyyy/mm/dd date.</summary>
    Private Function Check_msk(ByVal msk As MaskedTextBox) As Boolean
        Dim s As String = Replace(Replace(msk.Text, "/", ""), " ", "")
        If s = "" Or s = "13" Then Return True
        If Len(s) = 8 AndAlso IsNumeric(s) AndAlso Val(Mid(s, 5, 2)) >= 1 And Val(Mid(s, 5, 2)) <= 12 And Val(Mid(s, 7, 2)) >= 1 And Val(Mid(s, 7, 2)) <= 31 Then Return True
        msg.ShowMessage(0, ".لطفاً تاریخ را بطور کامل و صحیح وارد نمایید", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
        msk.Focus()
        Return False
    End Function
End Class
