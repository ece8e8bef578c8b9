' Runs the company-person contact screen: loading, keyboard shortcuts, closing and clearing the
' entry fields. On load it reads the user's access string to hide buttons, then fills shared
' fields such as the user name, unit, numeric date, group filter, job-group list, form id and file
' path. Key presses and outside callers reuse the button click handlers rather than duplicating
' their work. The bChange flag ties the close prompt and Clear_gCP together, and lblId holding an
' id marks that a record is loaded.
Imports DalteZa
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form

#Region " Vaiables "
    '----------------------------------

#End Region

    ''' <summary>
    ''' Sets the name box and runs the search handler directly, passing Nothing for sender and event
    ''' args.
    ''' </summary>
    Public Sub OpenPageOnSpesificContact(ByVal strContactName As String)
        txtName.Text = strContactName
        btnSearchCP_Click(Nothing, Nothing)
    End Sub
#Region " Form Event"

    Private Sub frmCompanyPerson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim Version As New NorvivexShowVerion.Version()
            Me.Text = Me.Text & " نسخه :" & Version.VersionCaption("CydeLin")
            Dim x As New clsPersonnelAccess
            sUserAccess = CStr(x.Search_ENameType(iUserId, sConnect))
            ' InStr returns 0 when a "~Name|3" token is missing. Without the full-access token,
            ' each finance button stays visible only if its own token is present, and btnListen is
            ' always hidden.
            If InStr(sUserAccess, "~bFullAccess|3") = 0 Then
                bFullAccess = False
                If InStr(sUserAccess, "~NorvivexFinanceForm|3") = 0 Then

                    btnFinance.Visible = False
                End If
                If InStr(sUserAccess, "~repFinance|3") = 0 Then

                    btnRepFinance.Visible = False
                End If

                btnListen.Visible = False
            Else
                bFullAccess = True
            End If

            Dim a As New clsGenaral
            Dim sCode As String
            chUserName = CStr(a.GeneralQuery_asM(iUserId, sConnect, "SELECT chName + ' ' + chPFName M from tblIMS_CompanyPerson where iId=" & iUserId))
            sLatinUserName = CStr(a.GeneralQuery_asM(iUserId, sConnect, "select chUserName as M from tblIMS_Personnel where iUserId=" & iUserId))

            sCode = CStr(a.GeneralQuery_asM(iUserId, sConnect, "select iCompanyUnitCd as M from tblIMS_Personnel where iUserId=" & iUserId))
            ' "Z1" and "Error" are the values treated here as a failed lookup, so the unit falls
            ' back to 0. Otherwise Val reads the leading number, so "12" gives 12.
            If sCode = "Z1" Or sCode = "Error" Then
                iUserUnit = 0
            Else
                iUserUnit = Val(sCode)
            End If

            Dim b As New clsSQL
            sCode = b.SQLDateP(iUserId, sConnect)
            ' Slashes are removed before Val reads the digits, so "12/34/56" becomes 123456.
            iFarsiDate = Val(Replace(sCode, "/", ""))
            If Not bFullAccess Then
                Dim y As New clsCompanyPerson
                sGroup = CStr(y.Group(iUserId, sConnect))
                ' The group string is pipe-separated, so "5|7|" becomes " and P.iUserId In(5,7,)",
                ' and the next replace turns that into "In(5,7)". A leading comma is handled the
                ' same way.
                sGroupQuery = " and P.iUserId In(" & Replace(sGroup, "|", ",") & ")"
                sGroupQuery = Replace(sGroupQuery, ",)", ")")
                sGroupQuery = Replace(sGroupQuery, "(,", "(")
            End If
            Me.Top = 0
            LoadKeyboardLayout("00000429", 1)
            Fill_User(3)
            '-------------------------------------------------
            If btnQurantine.Enabled Then
                ' The form id is looked up only while the quarantine button is enabled. A failed
                ' lookup disables the button instead of leaving iFormId unset.
                sCode = CStr(a.GeneralQuery_asM(iUserId, sConnect, " select iId as M from tblIMS_Tables where chEFormName='frmQuarantine'"))
                If sCode = "Z1" Or sCode = "Error" Then
                    btnQurantine.Enabled = False
                Else
                    iFormId = CType(sCode, Integer)
                End If
            End If


            Me.Cursor = Cursors.Default
            cn = Connect.ConnectDB(sConnect)
            Dim sChDesGroup As String
            sChDesGroup = "select chDes from tblIMS_CJobGroup "
            cmd = New SqlCommand(sChDesGroup, cn)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                While dr.Read()
                    ' Each description is trimmed and followed by a pipe, so rows " A " and "B"
                    ' add "A|B|". The text is appended to whatever sCJobGroup already holds.
                    sCJobGroup = sCJobGroup & _
                        LTrim(RTrim(CType(dr("chDes"), String))) & "|"
                End While
            End If
            grpWait.Visible = False
            sFilePath = a.GeneralQuery_asM(iUserId, sConnect, "SELECT chFilePath as M FROM tblIMS_Version WHERE iId = (SELECT  MAX(iId) FROM tblIMS_Version)")
            txtName.Focus()
        Catch ex As Exception
            ' Any failure is logged with the method path, and the remaining load steps are
            ' skipped, so grpWait stays visible in that case.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\frmCompanyPerson_Load", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        Finally
            ' Runs whether or not loading failed, and closes the connection only if it is still
            ' open.
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Sub

    Private Sub frmCompanyPerson_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        a.Check_Text(e)
    End Sub

    Private Sub frmCP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            Select Case e.KeyCode

                Case Keys.Escape
                    Me.Close()

                Case Keys.Return
                    ' Enter asks the user to choose: Yes searches, No saves only while btnSave is
                    ' enabled, and Cancel does nothing. F7, F9 and F10 below are caught but do
                    ' nothing.
                    Select Case msg.ShowMessage(0, "لطفاً عملیات مورد نظر خود را انتخاب نمایید", "جستجو یا ذخیره", "جستجو", "ذخیره", "لغو", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Case Windows.Forms.DialogResult.Yes
                            btnSearchCP_Click(sender, e)
                        Case Windows.Forms.DialogResult.No

                            If btnSave.Enabled Then
                                btnSave_Click(sender, e)
                            End If
                        Case Windows.Forms.DialogResult.Cancel
                    End Select

                Case Keys.F5
                    btnNew_Click(sender, e)
                Case Keys.F6
                    btnSearchCP_Click(sender, e)
                Case Keys.F8
                    If btnDelete.Enabled Then
                        btnDelete_Click(sender, e)
                    End If


                Case Keys.F12
                    btnExpandTree_Click(sender, e)
                Case Keys.F11
                    btnCloseTree_Click(sender, e)



                Case Keys.F4
                    btnRefresh_Click(sender, e)

                Case Keys.F7
                Case Keys.F9
                Case Keys.F10
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\frmCP_KeyDown", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub frmCP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bChange Then
            ' DialogResult.No runs Save_Mode and Yes leaves without saving. The closing is never
            ' cancelled here, so the form closes either way.
            Select Case msg.ShowMessage(0, "تغییرات شما ذخیره نشده .آیا می خواهید عمل ذخیره انجام شود ؟", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case Windows.Forms.DialogResult.No
                    Save_Mode()
                Case Windows.Forms.DialogResult.Yes
                    Exit Sub
            End Select
        End If

    End Sub

#End Region

    Private Sub Clear_gCP(ByVal bSavePhone As Boolean)
        Try
            ' With no loaded id and no unsaved change, there is nothing to clear.
            If lblId.Text = "" And Not bChange Then
                Exit Sub
            End If
            Dim c As Object
            ' c is late-bound, so the text and selectedindex members are resolved at run time. A
            ' combo has its index set to -1 before its text is cleared.
            For Each c In gCP.Controls
                If TypeOf c Is TextBox Then
                    c.text = ""
                ElseIf TypeOf c Is ComboBox Then
                    c.selectedindex = -1
                    c.text = ""
                End If
            Next
            ' When bSavePhone is True the g7 text boxes keep their values. Only TextBoxes in g7
            ' are cleared; other control types there are left alone.
            If Not bSavePhone Then
                Dim d As Object
                For Each d In g7.Controls
                    If TypeOf d Is TextBox Then
                        d.text = ""
                    End If
                Next
            End If
            ' Clearing lblId and bChange here makes the next call to this method exit at the early
            ' check until a record is loaded or edited.
            btnDelete.Enabled = False
            bChange = False
            lblId.Text = ""
            chkQ.Enabled = False


            chkQ.Checked = False
            lblA.Text = "" 'آدرس قبلی گذاشته شده در فرم محرمانه‌
            lblATemp.Text = "" 'آدرس گذاشته شده در فرم محرمانیه‌
            lblTime.Text = "" 'تاریخ و زور
            lblPersonnel.Text = "" 'نام کاربر
            lblQ.Text = "" 'نوع محرمانه‌
            ' Tag 0 and -1 are the reset values for the user id and the confidentiality-type id.
            lblPersonnel.Tag = 0 'ایدی کاربر
            lblQ.Tag = -1 'ایدی نوع محرمانه
            txtName.Enabled = True
            dgWork.Visible = True

        Catch myEx As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Clear_gCP", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

#Region "controll "
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        ' Reloads the company list.
        Fill_Company()

    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The same Save_Mode path is used by the Enter prompt and the close prompt.
        Save_Mode()
    End Sub
#End Region


End Class
