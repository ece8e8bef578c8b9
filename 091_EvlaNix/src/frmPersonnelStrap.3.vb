' Loads and shows one person's pay record for the selected month and year, and starts a background
' fetch of that person's time entries. Fill_Salary first asks for a saved record for the month. If
' one exists, it loads the salary row that record points to and the saved gratuity and record
' rows. If none exists, it takes the latest salary row dated up to the month's end, computes fresh
' figures and shows an estimated yearly bonus. Fill_dgTime builds a date filter and hands it to
' bwRefresh, whose DoWork runs the load off the UI thread.
Imports DalteZa

Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    Private Sub Fill_Salary()

        lblPersonnelStrapId.Text = ""

        dgSalary.Rows.Clear()
        If cmbUCd.SelectedIndex = -1 Then Exit Sub

        Dim iUserCd As Integer = cmbUCd.SelectedItem
        Dim sUserInfo As String = ""

        Dim clsPersonnelTime As New DalteZa.clsPersonnelTime
        sRes = clsPersonnelTime.Load_PersonnelStrap(iUserCd, sConnect, cmbMonth.SelectedIndex + 1, cmbYear.SelectedItem)

        Dim clsPersonnel As New DalteZa.clsPersonnel
        Select Case sRes
            Case "Error"
                msg.ShowMessage(0, "Error in Load_PersonnelStrap for User Id: " & iUserCd, "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub


            ' With no saved record, the query picks the salary row with the newest iDate not after
            ' day 31 of the selected month. For example, year 2023 with month index 2 gives the
            ' bound 20230331.
            Case "Z1"
                sRes = clsPersonnel.Load_PersonnelSalary(iUserId, sConnect, "select * from tblIMS_PersonnelSalary WHERE iUserId = " & iUserCd & " AND iDate =(SELECT MAX(iDate) FROM tblIMS_PersonnelSalary WHERE  iUserId =" & iUserCd & " AND iDate<= " & cmbYear.SelectedItem & Microsoft.VisualBasic.IIf(cmbMonth.SelectedIndex + 1 < 10, 0 & cmbMonth.SelectedIndex + 1, cmbMonth.SelectedIndex + 1) & 31 & ")")

            Case Else
                sUserInfo = sRes
                Dim word As String() = Split(sUserInfo, "|")
                lblPersonnelStrapId.Text = word(0)

                ' Field 7 of the saved record holds the id of the salary row it was built from, so
                ' that exact row is reloaded.
                sRes = clsPersonnel.Load_PersonnelSalary(iUserId, sConnect, "select * from tblIMS_PersonnelSalary where iUserId=" & iUserCd & " and iId=" & word(7))
        End Select
        Select Case sRes
            Case "Error"
                msg.ShowMessage(0, "Error in Load_PersonnelStrap for User Id: " & iUserCd, "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub


            Case "Z1"
                msg.ShowMessage(0, ". برای این فرد هنوز حقوقی تعیین نشده است", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub

            Case Else
                ' Rows are separated by "~", and the second-to-last piece is used, so the last
                ' piece is expected to be empty after a trailing separator.
                Dim word As String() = Split(sRes, "~")
                Dim iUserInfo() As String = Split(word(UBound(word) - 1), "|")

                ' The '#' format drops zeros, so a value of 20230315 becomes "2023/03/15". A zero
                ' or missing date becomes "//", which is stored as Nothing in the grid.
                Dim compareDate As String = Val(iUserInfo(2)).ToString("####/##/##")
                Dim iItem() As String = {iUserInfo(0), iUserInfo(1), Microsoft.VisualBasic.IIf(compareDate = "//", Nothing, compareDate), iUserInfo(3), iUserInfo(4), iUserInfo(5), iUserInfo(6), iUserInfo(7), iUserInfo(8), iUserInfo(9)}
                dgSalary.Rows.Add(iItem)


                ' A nonzero field 5 shows the status and code controls and runs IncreaseHour.
                If iUserInfo(5) <> "0" Then
                    StatusLabel.Visible = True
                    CodeBox.Visible = True
                    IncreaseHour()
                Else
                    StatusLabel.Visible = False
                    CodeBox.Visible = False
                End If
                Fill_GratuityManual()
                '_________________________________________________________________________
                If Val(dgSalary.Rows(0).Cells("coliFix").Value) = 0 Then
                    lblWorkNo.Visible = True
                    StatusLabel.Visible = False
                Else
                    lblWorkNo.Visible = False
                    StatusLabel.Visible = True
                End If
                ' Reached only on the "Z1" path (no saved record for the month), so figures are
                ' computed live and the bonus estimate is shown.
                If lblPersonnelStrapId.Text = "" Then
                    Gratuity()
                    Strap()
                    lblEidi.Visible = True
                    chkEidi.Visible = True
                    Dim clsGeneral As New clsGenaral


                    Dim mSumFromPerson As Integer
                    ' Sums iSalary over every saved record of this person for the whole selected
                    ' year. If this query fails or finds nothing, the bonus label is blanked and
                    ' the method stops.
                    sRes = clsGeneral.GeneralQuery_asM(iUserId, sConnect, "select sum(iSalary) M from tblIMS_PersonnelStrap where iUserId=" & cmbUCd.SelectedItem & " and iYear=" & cmbYear.SelectedItem)

                    Select Case sRes
                        Case "Error", "Z1"
                            lblEidi.Text = ""
                            Exit Sub


                        Case Else
                            mSumFromPerson = Val(sRes)

                            Dim mSumAddGr As Integer
                            sRes = clsGeneral.GeneralQuery_asM(iUserId, sConnect, "select sum(iPrice) M from tblIMS_PersonnelStrapGratuityManual where iPId=" & cmbUCd.SelectedItem & " and iYear=" & cmbYear.SelectedItem & " and  bAccHidden=1 and bAdd=1")
                            Select Case sRes
                                Case "Error", "Z1"
                                    mSumAddGr = 0
                                    ' A failed or empty sum of hidden added amounts counts as 0,
                                    ' and control jumps straight to the query for subtracted
                                    ' amounts.
                                    GoTo co

                                Case Else
                                    mSumAddGr = Val(sRes)

                                    Dim mSumAddSubGr As Integer
co:                                 sRes = clsGeneral.GeneralQuery_asM(iUserId, sConnect, "select sum(iPrice) M from tblIMS_PersonnelStrapGratuityManual where iPId=" & cmbUCd.SelectedItem & " and iYear=" & cmbYear.SelectedItem & " and  bAccHidden=1 and bAdd=0")
                                    Select Case sRes
                                        Case "Error", "Z1"
                                            mSumAddSubGr = 0
                                            GoTo So

                                        Case Else
                                            mSumAddSubGr = Val(sRes)
So:


                                            ' Bonus is (yearly salary sum + lblEidi.Tag +
                                            ' subtracted gratuities − added gratuities) / 12, with
                                            ' the fraction cut off. For example, 12,000,000 +
                                            ' 600,000 + 0 − 1,200,000 gives 11,400,000 / 12 =
                                            ' 950,000.
                                            lblEidi.Text = Fix((CInt(mSumFromPerson) + lblEidi.Tag + mSumAddSubGr - mSumAddGr) / 12)
                                    End Select
                            End Select
                    End Select
                Else
                    ' A saved record exists, so its stored gratuities and record are shown, and
                    ' the bonus controls are hidden.
                    Fill_Gratuity()

                    Fill_Strap()
                    lblEidi.Visible = False
                    chkEidi.Visible = False
                End If
        End Select
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub Fill_dgTime()

        Try
            frmClear()
            sQTerm = ""

            If cmbMonth.SelectedIndex <> -1 Then

                Dim sDate As String = cmbYear.SelectedItem & "/" & Microsoft.VisualBasic.IIf(cmbMonth.SelectedIndex + 1 < 10, "0" & cmbMonth.SelectedIndex + 1, cmbMonth.SelectedIndex + 1)
                ' Dates are compared as "yyyy/MM/dd" strings. Days 01 to 31 cover any month,
                ' whatever its real length.
                sQTerm &= " and chDate>='" & sDate & "/01' and  chDate<='" & sDate & "/31'"

            End If

            ' The worker filters by card number, so a selected person without a numeric card
            ' number would return nothing useful.
            If cmbU.SelectedItem <> "" And Val(txtKartNumber.Text) = 0 Then
                msg.ShowMessage(0, ". برای این فرد هنوز شماره کارت تعیین نشده است", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If

            dgTime.Rows.Clear()
            Me.Cursor = Cursors.WaitCursor
            grpWait.Visible = True
            grpWait.Width = Me.Width

            sRes = ""
            ' RunWorkerAsync throws if the worker is still busy. That exception is caught below
            ' and logged like any other.
            bwRefresh.RunWorkerAsync(New Object() {Val(txtKartNumber.Text), sQTerm})
        Catch ex As Exception
            Call bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dgTime", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub bwRefresh_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwRefresh.DoWork
        Dim clsPersonnelTime As New DalteZa.clsPersonnelTime
        ' The card number and filter are captured by Fill_dgTime when the worker starts.
        Dim args As Object() = DirectCast(e.Argument, Object())
        ' Runs on the worker thread. The loaded result goes back through e.Result to the worker's
        ' completion handler, which runs on the UI thread.
        e.Result = clsPersonnelTime.Load(iUserId, sConnect, args(0), args(1))
    End Sub
End Class
