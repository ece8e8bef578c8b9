' Rebuilds the salary rows of the strap grid once the particular days are known, and starts a
' separate unit calculation. Time-grid rows flagged as particular days get fixed times, and their
' hours are taken off the totals. Each labelled strap row is then renumbered into parts and
' repriced from the hour rate. dgTime.Tag is held at 1 for the whole pass and set back to 0 in
' Finally.
Imports DalteZa.clsRoutin
Imports System.Data.SqlClient
Imports DalteZa.clsConvertToTextNumber
Imports DalteZa
Imports FarsiLibrary.Win
Imports FarsiLibrary.Utils
Imports System.Data.SqlTypes
Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    Private Sub btnNewStrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewStrap.Click
        Dim iUd As Integer
        Dim iPart As Integer
        Dim udRw As String

        Dim iParticularDays As Integer

        ' Val gives 0 for empty or non-numeric text, so no hours are removed and the received row
        ' is skipped.
        iParticularDays = Val(txtParticularDayNo.Text)


        ' At least two rows are needed because col2 of the second-to-last row is read as
        ' iMohtaviat and col2 of the last row as udRw.
        If dgStrap.Rows.Count < 2 Then Exit Sub
        Dim iR As Integer
        Dim iMohtaviat As Integer
        iMohtaviat = dgStrap.Rows.Item(dgStrap.Rows.Count - 2).Cells("col2").Value
        iPart = 1
        Try
            dgTime.Tag = 1
            iR = dgTime.Rows.Count - 1
            For iUd = 0 To iR
                If dgTime.Rows.Item(iUd).Cells("bParticularDay").Value = True Then
                    dgTime.Rows.Item(iUd).Cells("chIn").Value = "08:45"
                    dgTime.Rows.Item(iUd).Cells("chOut").Value = "17:45"
                    dgTime.Rows.Item(iUd).Cells("chDef").Value = "08:00"
                End If
            Next

            ' Each particular day removes 12 hours, e.g. 2 days with HoursBox at 100 gives 76.
            ' CodeBox is reduced only when it is visible.
            HoursBox.Text = Val(HoursBox.Text) - (iParticularDays * 12)

            If iParticularDays > 0 And CodeBox.Visible = True Then CodeBox.Text = Val(CodeBox.Text) - (iParticularDays * 12)
            Dim iHourRate As Integer
            ' A nonzero coliIncreaseHour on the first salary row overrides coliHour.
            If dgSalary.Rows.Item(0).Cells("coliIncreaseHour").Value = 0 Then
                iHourRate = dgSalary.Rows.Item(0).Cells("coliHour").Value
            Else
                iHourRate = dgSalary.Rows.Item(0).Cells("coliIncreaseHour").Value
            End If
            udRw = dgStrap.Rows.Item(dgStrap.Rows.Count - 1).Cells("col2").Value
            iR = dgStrap.Rows.Count - 1

            For iUd = 0 To iR

                With dgStrap.Rows.Item(iUd)
                    ' Rows are matched by their col1 label, and iPart numbers the relabelled rows
                    ' in grid order. Account number, card number and work-day rows are left as
                    ' they are.
                    Select Case .Cells("col1").Value

                        Case "شماره حساب بانکی", "شماره کارت", "تعداد روزهای کاری"

                        Case "اضافه کاری"
                            .Cells("col2").Value = Val(CodeBox.Text)
                        Case "اضافه حقوق"
                            .Cells("col1").Value = "قسمت " & iPart & ": اضافه حقوق "
                            ' Extra salary is CodeBox hours times the current rate, e.g. 10 ×
                            ' 50000 = 500000.
                            .Cells("col2").Value = (Val(CodeBox.Text) * iHourRate)
                            iPart = iPart + 1

                        Case "مبلغ ساعتی"
                            ' An hourly amount row sets the rate for every row after it.
                            iHourRate = .Cells("col2").Value
                        Case "ساعت کاری"

                        Case "حقوق"
                            .Cells("col1").Value = "قسمت" & 1 & ":" & "حقوق"
                            iPart = iPart + 1

                            ' Minutes are turned into a fraction and rounded to one decimal, so 7
                            ' h 30 m gives 7.5 times the rate.
                            .Cells("col2").Value = iHourRate * Math.Round((Val(HoursBox.Text) + (Val(MinutesBox.Text) / 60)), 1)

                        Case "دریافتی تومان"
                            If iParticularDays > 0 Then
                                .Cells("col1").Value = "قسمت" & iPart & ": "
                                iPart = iPart + 1
                                ' A received amount that differs from iMohtaviat becomes the
                                ' difference; otherwise it is the removed hours times the rate.
                                ' The next row then takes iMohtaviat, and a description row
                                ' holding udRw is appended.
                                If .Cells("col2").Value <> iMohtaviat Then
                                    .Cells("col2").Value = iMohtaviat - .Cells("col2").Value
                                Else
                                    .Cells("col2").Value = (iParticularDays * 12) * iHourRate
                                End If

                                dgStrap.Rows.Item(iUd + 1).Cells("col1").Value = "دریافتی تومان"
                                dgStrap.Rows.Item(iUd + 1).Cells("col2").Value = iMohtaviat
                                dgStrap.Rows.Add("", "توضیحات", udRw)

                            End If
                            ' The loop stops at the received row even with no particular days, and
                            ' Finally still resets dgTime.Tag.
                            Exit Sub
                        Case Else
                            If InStr(.Cells("col1").Value, "اضافه: ") Then
                                ' Swaps the "اضافه: " prefix for the next part number.
                                .Cells("col1").Value = Replace(.Cells("col1").Value, "اضافه: ", "قسمت" & iPart & ": ")
                                iPart = iPart + 1
                            End If
                    End Select

                End With

            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dgTime.Tag = 0
        End Try
    End Sub

    Private Sub chkB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Re-runs the refresh handler so the grids reload.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub SqlConnection1_InfoMessage(ByVal sender As Object, ByVal e As System.Data.SqlClient.SqlInfoMessageEventArgs)

    End Sub


    Private Sub btnOffCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOffCalculate.Click
        Dim c1 As New JalveNix.clsMain
        ' Does nothing if no unit is selected. Throws if the item text is not an integer; this
        ' handler does not catch that.
        If cmbUCd.SelectedIndex < 0 Then Exit Sub
        c1.funcMain(sConnect, Convert.ToInt32(cmbUCd.Items(cmbUCd.SelectedIndex).ToString), iUserId)
    End Sub


    Private Sub frmPersonnelStrap_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

End Class
