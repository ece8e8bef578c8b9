' Sets up a form that shows one person's time records and related totals. Load runs only when
' TFLicenceGeneralTools.clsCheck.CheckIMS2 returns True. It then reads the access string to choose
' full or restricted mode, derives the current year and month from a server date, and fills
' options into text boxes. Picking a person in cmbU, which is mirrored by cmbUCd, clears every
' grid and total, checks access when needed, then reloads the card number and the time grid. The
' iUserId, sConnect and sUserAccess values stored by the constructor are shared by every handler.
Option Explicit On
Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    Dim bug As New DalteZa.clsBug
    Dim msg As New DalteZa.clsConvertButton
    Dim _imsModule As New DalteZa.clsIMS_Module
    ''' <summary>
    ''' The three values are stored before InitializeComponent, and the Load handler depends on them
    ''' being set.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)

        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmPersonnelStrap_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        _imsModule.Check_Text(e)
    End Sub
    Private Sub frmPersonnelStrap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TFLicenceGeneralTools.clsCheck.CheckIMS2(sConnect, True) = True Then
            Try
                Visible = True
                Opacity = 1
                Dim v As New NorvivexShowVerion.Version
                Me.Text = Me.Text & " نسخه :" & v.VersionCaption("EvlaNix")
                ' The access string is matched as a substring. "~bFullAccess|3" or
                ' "~frmPersonnelStrap|" gives full access. With neither, row editing in dgTime and
                ' the gratuity group are disabled.
                If InStr(sUserAccess, "~bFullAccess|3") <> 0 Then
                    bFullaccess = True
                Else
                    If InStr(sUserAccess, "~frmPersonnelStrap|") = 0 Then
                        dgTime.AllowUserToAddRows = False
                        dgTime.AllowUserToDeleteRows = False
                        grpGratuality.Enabled = False
                        bFullaccess = False
                    Else
                        bFullaccess = True
                    End If
                End If
                Dim s As New DalteZa.clsSQL
                Dim sDate As String = s.SQLDateP(iUserId, sConnect)
                ' Removing the slashes and applying Val turns the server date into one integer
                ' whose leading digits give the year and month used below.
                iFarsiDate = Val(Replace(sDate, "/", ""))
                ' This calls SQLDateP a second time instead of reusing sDate.
                chDay = s.SQLDateP(iUserId, sConnect)
                Top = 0
                LoadKeyboardLayout("00000429", 1)
                Fill_cmbYear()
                txtDate.Text = chDay
                mskDate.Text = iFarsiDate
                FaMonthView1.DefaultCulture = FaMonthView1.PersianCulture
                FaMonthView1.DefaultCalendar = FaMonthView1.PersianCalendar
                cmbYear.SelectedItem = Strings.Left(CStr(iFarsiDate), 4)
                ' The first six digits are kept and their last two taken as the month.
                ' SelectedIndex is month minus one, so month 1 selects the first item.
                iMonth = Strings.Left(CStr(iFarsiDate), 6)
                iMonth = CInt(Strings.Right(CStr(iMonth), 2))
                cmbMonth.SelectedIndex = iMonth - 1
                dgStrap.Columns(1).HeaderText = ""
                dgStrap.Columns(2).HeaderText = cmbMonth.SelectedItem & Strings.Left(CStr(iFarsiDate), 4)
                Load_OptionsInfo()
                ' Restricted users are locked to their own record: the selection is set to their
                ' id and the person selectors are disabled.
                If bFullaccess = False Then
                    btnRep.Visible = True
                    btnHelp.Visible = True
                    cmbUCd.SelectedItem = iUserId.ToString
                    cmbU.Enabled = False
                    cmbPSelect.Enabled = False
                    PrimaryCheckBox.Visible = False
                    chkEidi.Enabled = False
                End If
                cmbPSelect.SelectedIndex = 1
                ' Changing cmbUCd fires its handler, which sets cmbU and so triggers the load of
                ' that person's data.
                cmbUCd.SelectedItem = iUserId.ToString
                Me.Text = Me.Text & cmbU.SelectedItem
                cmbUCd.Enabled = False
            Catch ex As Exception
                ' A failure here is logged and the form is closed, so it never stays open in a
                ' partly loaded state.
                bug.Save(iUserId, sConnect, My.User.Name, Text + "\frmPersonnelStrap_Load", "", "", 7, 0, "", True, 0)
                ' BeginInvoke posts the close so it runs after the Load handler has returned.
                BeginInvoke(New MethodInvoker(AddressOf CloseMe))
            End Try
        Else
            BeginInvoke(New MethodInvoker(AddressOf CloseMe))
        End If
    End Sub
    Private Sub CloseMe()
        Close()
    End Sub
    Private Sub Fill_cmbYear()
        Dim sResults As String, sr() As String
        Dim i As Integer
        cmbYear.Items.Clear()
        Dim s As New DalteZa.clsGenaral
        ' The result is "~"-separated with a trailing separator. For "a~b~", Split gives three
        ' pieces and the loop stops at UBound minus 1, adding two years and skipping the empty
        ' last piece.
        sResults = s.GeneralQuery_asM(iUserId, sConnect, "select distinct iYear as M1 from tblIMS_Calendar", -1)
        sr = Split(sResults, "~")
        For i = 0 To UBound(sr) - 1
            cmbYear.Items.Add(sr(i))
        Next
    End Sub
    Private Sub Load_OptionsInfo()
        Try
            Dim oOptions As New DalteZa.clsOptions
            sRes = oOptions.Load(iUserId, sConnect)
            ' For "Z1" or an empty result, the fields are left unchanged. Any other value except
            ' "Error" is split on "|", and pieces 8 to 18 are used. With fewer pieces, the index
            ' error is caught and logged.
            Select Case sRes
                Case "Z1"

                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                Case ""
                Case Else
                    Dim s() As String = Split(sRes, "|")
                    txtLate.Text = s(8)
                    nLateNo.Text = s(9)
                    txtEnd.Text = s(10)
                    txtParticular.Text = s(11)
                    txtKartSub.Text = s(12)
                    txtLateSub.Text = s(13)
                    txtWorkRepSub.Text = s(14)
                    txtWorkHour.Text = s(15)
                    txtWorkHourSub.Text = s(16)
                    txtInsuranceHour.Text = s(17)
                    txtInsurancePrice.Text = s(18)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text + "\Load_OptionsInfo", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub Sum()
        Dim r As String()
        Dim i, hour, min As Integer
        Dim imin As Integer
        Try
            For i = 0 To dgTime.Rows.Count - 1
                ' Rows whose chDef has no colon are skipped, and the nonzero position from InStr
                ' counts as True.
                If InStr(dgTime.Rows.Item(i).Cells("chDef").Value, ":") Then
                    r = Split(dgTime.Rows.Item(i).Cells("chDef").Value, ":")
                    hour = hour + Val(r(0))
                    min = min + Val(r(1))
                End If
            Next
            ' Minutes carry into hours. For "2:50" and "1:40", the sums are 3 hours and 90
            ' minutes, so imin is 1, giving 4 hours and 30 minutes. Hours are not capped.
            If min >= 60 Then
                imin = min \ 60
                min = min - imin * 60
                hour = hour + imin
            End If
            MinutesBox.Text = min
            HoursBox.Text = hour
        Catch ex As System.Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text + "\Sum", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
#Region "cmbu"
    Private Sub cmbUCd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUCd.SelectedIndexChanged
        ' cmbUCd and cmbU are parallel lists kept in step by index. Each handler sets the other's
        ' index.
        cmbU.SelectedIndex = cmbUCd.SelectedIndex
    End Sub
    Private Sub cmbU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        Try
            ' Everything is reset before the access check, so a refused check or an empty
            ' selection leaves a blank form.
            btnPrintSave.Enabled = False
            chkEidi.Checked = False
            btnHelp.Focus()
            cmbUCd.SelectedIndex = cmbU.SelectedIndex
            lblPersonnelStrapId.Text = ""
            frmClear()
            ' The per-user check runs only for users without full access. A False result exits
            ' after clearing.
            If InStr(sUserAccess, "~bFullAccess|3") = 0 Then
                Dim accessModule As New DalteZa.clsIMS_Module
                If accessModule.UserAcc(iUserId, sConnect, cmbUCd.SelectedItem, False) = False Then
                    Exit Sub
                End If
            End If
            ' An index of -1 means no person is selected, so only the title and card number are
            ' reset.
            If cmbUCd.SelectedIndex = -1 Then
                txtKartNumber.Text = ""
                Me.Text = "ساعت حضوروغیاب و فیش حقوقی "
                Exit Sub
            End If
            Me.Text = " ساعت حضوروغیاب و فیش حقوقی خانم/آقای " & cmbU.SelectedItem & "  " & cmbMonth.SelectedItem & "  " & cmbYear.SelectedItem
            ' The card number is filled before the time grid.
            Fill_KartNo()
            Fill_dgTime()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text + "\cmbU_SelectedIndexChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub frmClear()
        dgStrap.Rows.Clear()
        HoursBox.Text = 0
        MinutesBox.Text = 0
        txtLateNo.Text = 0
        txtLateOkNo.Text = 0
        txtDailyWorkNo.Text = 0
        txtDailyWorkOkNo.Text = 0
        txtKartNo.Text = 0
        txtKartOkNo.Text = 0
        txtEndOkNo.Text = 0
        txtEndNo.Text = 0
        txtWorkNo.Text = 0
        txtParticularDayNo.Text = 0
        ' Clearing also relabels the dgStrap headers from the current person, month and year
        ' selections.
        dgStrap.Columns(1).HeaderText = cmbU.SelectedItem
        dgStrap.Columns(2).HeaderText = cmbMonth.SelectedItem & cmbYear.SelectedItem
        dgGratuity.Rows.Clear()
        dgGratuityManual.Rows.Clear()
        ' With dgTime emptied, a later call to Sum would yield zero hours and minutes.
        dgTime.Rows.Clear()
        btnFactor.Visible = False
    End Sub
#End Region

End Class
