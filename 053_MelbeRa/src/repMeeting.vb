''' <summary>
''' Lists meetings in a grid, filtered by person and by a date or month range, with the search run
''' on a background worker. On load the form reads a server date into iFarsiDate and fills the
''' person lists. Refresh builds a WHERE clause into the shared field sQ and starts bwRefresh;
''' DoWork loads the rows into the shared field sResult, and RunWorkerCompleted splits that text
''' into grid rows on the UI thread. Each visible name combo has a code combo kept at the same
''' index, whose index 0 is a blank entry with code -1.
''' </summary>
Public Class repMeeting
    Dim sResult As String
    Dim sQ As String
    Dim iUserId As Integer
    Dim sConnect As String
    Dim sUserAccess As String
    Dim imsModule As New DalteZa.clsIMS_Module
    Dim bug As New DalteZa.clsBug()
    ''' <summary>
    ''' Holds the server date's yyyy/mm/dd text with the slashes removed, as one eight-digit
    ''' integer, so digits 1–4 are the year and digits 5–6 the month.
    ''' </summary>
    Dim iFarsiDate As Integer
    Dim msg As New DalteZa.clsConvertButton
    Sub New(ByVal Connectonstring As String, ByVal UserId As Integer, ByVal UserAccess As String)
        MyBase.New()
        iUserId = UserId
        sConnect = Connectonstring
        sUserAccess = UserAccess
        InitializeComponent()
    End Sub
    Private Sub repMeeting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub repMeeting_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        imsModule.Check_Text(e)
    End Sub

    Private Sub repMeeting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iret As String
        Dim sDateL As New DalteZa.clsSQL
        iret = sDateL.SQLDateP(iUserId, sConnect)
        ' Val returns a Double, which is narrowed into the Integer field.
        iFarsiDate = Val(Replace(iret, "/", ""))
        Dim DVer As New NorvivexShowVerion.Version
        Text = Text & " " & "نسخه :" & DVer.VersionCaption("MelbeRa")
        ' Passes 1 as the active flag to the personnel search.
        Fill_User(1)
    End Sub
    ' The period controls as 030's frmPersonnelState sets them: dates for "date", month lists for "month".
    Private Sub cmbTerm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerm.SelectedIndexChanged
        Select Case cmbTerm.SelectedIndex
            Case -1, 0
                grpAzTa.Enabled = False
            Case 1
                grpAzTa.Enabled = True
                fdpAz.Visible = True : fdpTa.Visible = True
                ' The "####/##/##" format puts the slashes back, giving the 10-character text that
                ' Fill_dg requires before it filters on a date.
                fdpAz.Text = iFarsiDate.ToString("####/##/##") : fdpTa.Text = iFarsiDate.ToString("####/##/##")
            Case 2
                grpAzTa.Enabled = True
                fdpAz.Visible = False : fdpTa.Visible = False
                ' Left of the integer gives its first six digits, and Right then keeps the month.
                ' A value whose fifth and sixth digits are 07 gives 7, which selects index 6 in
                ' both month lists.
                Dim iMonth As Integer = Strings.Left(iFarsiDate, 6)
                iMonth = Strings.Right(iMonth, 2)
                cmbAz.SelectedIndex = iMonth - 1 : cmbTa.SelectedIndex = iMonth - 1
        End Select
    End Sub
    Private Sub Fill_CPName()
        Try
            Dim sSplit() As String
            Dim sSplit1() As String
            Dim i As Integer
            Dim clsCPName As New DalteZa.clsCompanyPerson
            ' The result is either "Z1", "Error", or a set of records ended by "~" with fields
            ' split by "|": code in field 0, name in field 1.
            sResult = clsCPName.Load_IdName2(iUserId, sConnect, "")

            Select Case sResult
                Case "Z1"
                Case "Error"
                    Exit Sub
                Case Else
                    sSplit = Split(sResult, "~")

                    ' The blank first entry with code -1 keeps index 0 meaning "none" and keeps
                    ' the two combos index-aligned.
                    cmbCPName.Items.Add("")
                    cmbCPNameCd.Items.Add("-1")
                    ' The loop stops one short of the last piece, so the text after the final "~"
                    ' is dropped. For example, "1|A~2|B~" splits into three pieces and adds two
                    ' items.
                    For i = 0 To UBound(sSplit) - 1
                        sSplit1 = Split(sSplit(i), "|")
                        cmbCPName.Items.Add(sSplit1(1))
                        cmbCPNameCd.Items.Add(sSplit1(0))
                    Next
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_CPName", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
    Public Sub Fill_User(ByVal iActive As Integer)
        Try
            Dim sSplit() As String
            Dim sSplit1() As String
            Dim i As Integer
            Dim PClass As New DalteZa.clsPersonnel
            sResult = PClass.Search_UseriIdName(iUserId, sConnect, iActive)
            Select Case sResult
                Case "Z1"
                Case "Error"
                    ' "Z1" and "" add nothing. Items are appended without clearing, so each call
                    ' adds to what the lists already hold.
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case ""
                Case Else
                    sSplit = Split(sResult, "~")
                    cmbU.Items.Add("")
                    cmbUCd.Items.Add("-1")
                    For i = 0 To UBound(sSplit) - 1
                        sSplit1 = Split(sSplit(i), "|")
                        ' Here the display name is field 2, not field 1.
                        cmbU.Items.Add(sSplit1(2))
                        cmbUCd.Items.Add(sSplit1(0))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_User", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Fill_dg()
    End Sub
    Private Sub Fill_dg()
        Try


            sQ = ""
            ' Index 0 (the blank entry) and -1 both mean all persons, so no person filter is
            ' added.
            If cmbUCd.SelectedIndex <> 0 And cmbUCd.SelectedIndex <> -1 Then
                sQ = " where M.iPId=" & cmbUCd.SelectedItem
            End If

            Select Case cmbTerm.SelectedIndex
                Case -1, 0
                Case 1
                    ' Only stops when both dates are incomplete. With one full date, the branches
                    ' below add just that bound.
                    If Len(fdpAz.Text) < 10 And Len(fdpTa.Text) < 10 Then
                        msg.ShowMessage(0, ".لطفاً تاریخ را مشخص نمایید ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        fdpAz.Focus()
                        UseWaitCursor = False
                        Exit Sub
                    End If
                    If Len(fdpAz.Text) = 10 And Len(fdpTa.Text) = 10 Then
                        ' chDate is compared as text, which orders correctly only because both
                        ' sides are zero-padded yyyy/mm/dd.
                        sQ = sQ & " and chDate<='" & Replace(fdpTa.Text, "'", "''") & "' and chDate>='" & Replace(fdpAz.Text, "'", "''") & "'"
                    ElseIf Len(fdpTa.Text) = 10 Then
                        sQ = sQ & " and chDate<='" & Replace(fdpTa.Text, "'", "''") & "'"
                    ElseIf Len(fdpAz.Text) = 10 Then
                        sQ = sQ & " and chDate>='" & Replace(fdpAz.Text, "'", "''") & "'"
                    End If
                Case 2
                    Dim sDate As String
                    If cmbTa.SelectedIndex <> -1 Then
                        ' The year comes from iFarsiDate's first four digits, and day 31 is used
                        ' as the end of every month. Month index 2 gives "yyyy/03/31", with IIf
                        ' adding the leading zero below 10.
                        sDate = Strings.Left(iFarsiDate, 4) & "/" & IIf(cmbTa.SelectedIndex + 1 < 10, "0" & cmbTa.SelectedIndex + 1, cmbTa.SelectedIndex + 1) & "/31"
                        sQ = sQ & " and chDate<='" & sDate & "'"
                    End If

                    If cmbAz.SelectedIndex <> -1 Then
                        sDate = Strings.Left(iFarsiDate, 4) & "/" & IIf(cmbAz.SelectedIndex + 1 < 10, "0" & cmbAz.SelectedIndex + 1, cmbAz.SelectedIndex + 1) & "/01"
                        sQ = sQ & " and chDate>='" & sDate & "'"
                    End If

            End Select
            ' sQ is empty, starts with the person filter, or starts with " and" when only a date
            ' bound was set. In that last case, " and chDate>='…'" becomes " where M.bDelete=0 and
            ' chDate>='…'".
            If sQ = "" Then
                sQ = " where M.bDelete=0"
            ElseIf sQ.StartsWith(" where") Then
                sQ = sQ & " and M.bDelete=0"
            Else
                sQ = " where M.bDelete=0" & sQ
            End If

            ' The grid is cleared here but refilled only in RunWorkerCompleted, after the worker
            ' finishes.
            dgMeeting.Rows.Clear()
            Cursor = Cursors.WaitCursor
            grpWait.Visible = True
            grpWait.Width = Width
            ' Starting the worker while it is still busy throws an InvalidOperationException,
            ' which the Catch logs.
            bwRefresh.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dg", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub bwRefresh_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwRefresh.DoWork

        Dim clsMeeting As New DalteZa.clsMeeting
        ' Runs on the worker thread and touches no controls. The text goes through sResult for the
        ' completion handler to parse.
        sResult = clsMeeting.Load(iUserId, sConnect, sQ)

    End Sub

    Private Sub bwRefresh_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwRefresh.RunWorkerCompleted
        Try

            Dim sSplit() As String
            Dim sSplit1() As String
            Dim i As Integer
            lblRecNo.Text = ""
            Select Case sResult
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case ""
                Case Else
                    sSplit = Split(sResult, "~")
                    For i = 0 To UBound(sSplit) - 1
                        sSplit1 = Split(sSplit(i), "|")
                        ' Each record needs at least 11 "|" fields, in grid column order. A
                        ' shorter record throws and goes to the Catch.
                        Dim sData() As String = {sSplit1(0), sSplit1(1), sSplit1(2), sSplit1(3), sSplit1(4), sSplit1(5), sSplit1(6), sSplit1(7), sSplit1(8), sSplit1(9), sSplit1(10)}
                        dgMeeting.Rows.Add(sData)
                    Next
                    ' After the loop, i equals UBound(sSplit), the count of rows added. Three
                    ' records plus the trailing "~" give UBound 3, so i is 3.
                    lblRecNo.Text = " تعداد رکورد ها : " & i
            End Select
            Cursor = Cursors.Default
            grpWait.Visible = False

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    Private Sub cmbU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        ' Keeps the code combo on the same index, so Fill_dg reads the matching code.
        cmbUCd.SelectedIndex = cmbU.SelectedIndex
    End Sub

    Private Sub cmbCPName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCPName.SelectedIndexChanged
        ' Keeps cmbCPNameCd on the same index as the chosen company or person name.
        cmbCPNameCd.SelectedIndex = cmbCPName.SelectedIndex
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub dgMeeting_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMeeting.CellClick
        ' A column header click gives row index -1, a row header click column index -1.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        ' Copies the clicked cell's value into lblPath.
        lblPath.Text = dgMeeting.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value
    End Sub
End Class
