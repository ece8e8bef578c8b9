' Builds a monthly pay slip for the staff member, month and year chosen on this form. Fill_Strap
' loads the stored strap record, splits it on "|" and writes labelled rows into dgStrap, then
' appends every addition and deduction row currently held in dgGratuity and dgGratuityManual.
' Fill_Gratuity needs the strap id that Fill_Strap writes into lblPersonnelStrapId; when no
' gratuity rows are stored for that id it calls Gratuity, which computes them from the dgSalary
' settings, the hour boxes and the penalty text boxes. The loaders share one result convention:
' "Z1" means no data, "Error" means failure, and otherwise the result is "~"-separated records
' whose fields are separated by "|".
Imports DalteZa

Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the label and the grid first, so when the load returns "Z1" or "Error" the slip stays
    ''' empty and lblPersonnelStrapId stays blank. The gratuity rows it copies are whatever the two
    ''' gratuity grids hold at call time.
    ''' </summary>
    Private Sub Fill_Strap()
        lblPersonnelStrapId.Text = ""
        dgStrap.Rows.Clear()
        Dim clsO As New clsPersonnelTime
        Dim sTemp As String = clsO.Load_PersonnelStrap(cmbUCd.SelectedItem, sConnect, cmbMonth.SelectedIndex + 1, CInt(cmbYear.SelectedItem))
        ' The fixed salary is read from the first dgSalary row, so dgSalary must already hold at
        ' least one row. A zero value means an hourly employee, and it decides which labels go on
        ' rows 5 and 6 of the slip.
        Dim iFix As Integer = Val(dgSalary.Rows(0).Cells("coliFix").Value)
        If sTemp <> "Z1" And sTemp <> "Error" Then
            Dim s() As String = Split(sTemp, "|")
            ' Update dgStrap
            lblPersonnelStrapId.Text = s(0)
            txtLate.Text = s(9)
            txtEnd.Text = s(10)
            dgStrap.Columns(1).HeaderText = "فیش حقوقی خانم/آقای " & cmbU.SelectedItem
            dgStrap.Columns(2).HeaderText = cmbMonth.SelectedItem & cmbYear.SelectedItem
            dgStrap.Rows.Add("", "شماره کارت", txtKartNumber.Text)
            dgStrap.Rows.Add("", "شماره حساب بانکی", txtAccountNo.Text)
            dgStrap.Rows.Add("", "تعداد روزهای کاری", s(3))
            dgStrap.Rows.Add("", "مبلغ ساعتی", s(4))
            ' If fix salary<>0
            If iFix = 0 Then
                dgStrap.Rows.Add("", "ساعت کاری", s(5))
                dgStrap.Rows.Add("", "حقوق", s(6))
            Else
                dgStrap.Rows.Add("", "اضافه کاری", s(5))
                dgStrap.Rows.Add("", "اضافه حقوق", s(6))
            End If
            dgSalary.Tag = s(7)
            Dim i As Integer
            ' Update dgStrap for all gratuality
            For i = 0 To dgGratuity.Rows.Count - 1
                ' Rows with an empty colAdd are skipped. A row whose colAdd is exactly "اضافه" is
                ' prefixed as an addition, and every other non-empty value is prefixed as a
                ' deduction.
                If dgGratuity.Rows(i).Cells("colAdd").Value <> "" Then
                    dgStrap.Rows.Add("", IIf(dgGratuity.Rows(i).Cells("colAdd").Value = "اضافه", "اضافه: ", "کسر: ") & dgGratuity.Rows(i).Cells("colDes").Value, dgGratuity.Rows(i).Cells("colPrice").Value)
                End If
            Next
            ' Update dgStrap for all gratuality manual
            For i = 0 To dgGratuityManual.Rows.Count - 1
                If dgGratuityManual.Rows(i).Cells("colAdd2").Value <> "" Then
                    dgStrap.Rows.Add("", IIf(dgGratuityManual.Rows(i).Cells("colAdd2").Value = "اضافه", "اضافه: ", "کسر: ") & dgGratuityManual.Rows(i).Cells("colDes2").Value, dgGratuityManual.Rows(i).Cells("colPrice2").Value)
                End If
            Next
            ' Update dgStrap for fix salary
            If iFix <> 0 Then
                dgStrap.Rows.Add("", "حقوق ثابت", iFix)
            End If
            lblEidi.Tag = s(8)
            ' With no eidi the slip shows a single total row. Otherwise it shows the salary, the
            ' eidi and their numeric sum; for example s(8)="5000000" and s(12)="1000000" add to
            ' 6000000.
            If s(12) = "0" Then
                dgStrap.Rows.Add("", "دریافتی تومان", s(8))
            Else
                dgStrap.Rows.Add("", "حقوق تومان", s(8))
                dgStrap.Rows.Add("", "مبلغ عیدی تومان", s(12))
                dgStrap.Rows.Add("", "دریافتی عیدی و حقوق", Val(s(8)) + Val(s(12)))
            End If
            dgStrap.Rows.Add("", "توضیحات", s(11))
        End If
    End Sub

#Region "Gratuity"
    ''' <summary>
    ''' Each row added here has the layout {1, add/deduct label, description, price, type code,
    ''' quantity}. Type codes 1–8 and 13 mark the kind of row, and Fill_Gratuity later treats code 8
    ''' as a sales row.
    ''' </summary>
    Private Sub Gratuity()
        Try
            ' Joins the year with a two-digit month, so year 1402 and month 3 give "140203", and
            ' compares that string with the first six characters of iFarsiDate. A selected period
            ' later than that leaves the grid untouched.
            If cmbYear.SelectedItem & IIf(cmbMonth.SelectedIndex + 1 > 9, cmbMonth.SelectedIndex + 1, "0" & cmbMonth.SelectedIndex + 1) > Strings.Left(iFarsiDate, 6) Then Exit Sub
            Dim sName As String = ""
            Dim price As Integer = 0
            Dim iHourSums As Integer = 0
            dgGratuity.Rows.Clear()
            ' اضافه کاری بر اساس آئین نامه
            'Fill dgGratuality with اضافه کاری
            If dgSalary.Rows(0).Cells("coliByLawGeneral").Value <> "0" Then
                price = Val(dgSalary.Rows(0).Cells("coliByLawGeneral").Value)
                sName = "آیین نامه انظباطی"
                dgGratuity.Rows.Add(New String() {1, "اضافه", sName, price, 1, 0})
                ' iHourSums starts as the general by-law amount and acts as a budget for the
                ' deductions below. The unit by-law amount does not add to this budget.
                iHourSums = price
            End If
            ' اضافه کاری بر اساس آئین نامه واحد پرسنل
            'Fill dgGratuality with اضافه کاری واحد پرسنلی
            If dgSalary.Rows(0).Cells("coliByLawUnit").Value <> "0" Then
                price = Val(dgSalary.Rows(0).Cells("coliByLawUnit").Value)
                sName = "آیین نامه واحد پرسنل"
                dgGratuity.Rows.Add(New String() {1, "اضافه", sName, price, 2, 0})
            End If
            'حداقل ساعت ماهیانه برای بیمه
            Dim iSum As Integer = Math.Round(Val(HoursBox.Text) + (Val(MinutesBox.Text) / 60))
            If dgSalary.Rows(0).Cells("bInsurance").Value Then
                Dim iInsuranceHour As Integer = Val(txtInsuranceHour.Text)
                If iSum < iInsuranceHour And Val(dgSalary.Rows(0).Cells("coliFix").Value) = 0 Then
                    sName = "کسر بیمه"
                    If iSum = 0 Then
                        price = Val(txtInsurancePrice.Text)
                    Else
                        ' Deducts the share of the insurance price matching the missing hours. For
                        ' example, a minimum of 100 hours, 75 worked and a price of 400000 gives
                        ' (25/100)*400000 = 100000, recorded with quantity 25. Zero hours takes
                        ' the whole price.
                        price = ((iInsuranceHour - iSum) / iInsuranceHour) * Val(txtInsurancePrice.Text)
                    End If
                    dgGratuity.Rows.Add(New String() {1, "کسر", sName, price, 3, iInsuranceHour - iSum})
                End If
            End If
            ' When the general by-law amount is zero, no card, lateness, work-report or
            ' hour-shortfall deduction is added at all.
            If iHourSums <> 0 Then
                'نزدن کارت
                'Fill dgGratuality with نزدن کارت
                Dim iKartNo As Integer = Val(txtKartNo.Text)
                If iKartNo > 0 Then
                    price = iKartNo * Val(txtKartSub.Text)
                    sName = "نزدن کارت" & iKartNo & "بار "
                    ' Each deduction is capped at the remaining budget. With a budget of 500 and a
                    ' card deduction of 3*200 = 600, the row records 500 and the budget drops to
                    ' 0, so later deductions in this block record 0.
                    If iHourSums > price Then
                        iHourSums = iHourSums - price
                    Else
                        price = iHourSums
                        iHourSums = 0
                    End If
                    dgGratuity.Rows.Add(New String() {1, "کسر", sName, price, 4, iKartNo})
                End If
                'کسر دقیقه تاخیر صبح
                Dim iLateNo As Integer = Val(txtLateNo.Text)
                ' Only late arrivals beyond the allowed count in nLateNo are charged; for example
                ' 5 late arrivals with 2 allowed charges 3 times txtLateSub.
                If iLateNo > Val(nLateNo.Text) Then
                    price = (iLateNo - Val(nLateNo.Text)) * Val(txtLateSub.Text)
                    sName = "دیر کرد صبح" & iLateNo - Val(nLateNo.Text) & "بار "
                    If iHourSums > price Then
                        iHourSums = iHourSums - price
                    Else
                        price = iHourSums
                        iHourSums = 0
                    End If
                    dgGratuity.Rows.Add(New String() {1, "کسر", sName, price, 5, iLateNo - Val(nLateNo.Text)})
                End If
                ' For fixed-salary staff the work-report and short-hour deductions are skipped.
                ' The sales commission block further down still runs.
                If dgSalary.Rows(0).Cells("coliFix").Value = "0" Then
                'کسر گزارس کار
                Dim iDailyNo As Integer = Val(txtDailyWorkNo.Text)
                If iDailyNo > 0 Then
                    price = iDailyNo * Val(txtWorkRepSub.Text)
                    sName = "نداشتن گزارش کار" & iDailyNo & "روز "
                    If iHourSums > price Then
                        iHourSums = iHourSums - price
                    Else
                        price = iHourSums
                        iHourSums = 0
                    End If
                    dgGratuity.Rows.Add(New String() {1, "کسر", sName, price, 6, iDailyNo})
                End If
                'کسر ساعت کاری ماه جاری
                Dim iHour As Integer = Val(txtWorkHour.Text)
                If iSum >= 0 And iSum < iHour Then
                    Dim bBenefit As Boolean = True
                    ' A shortfall counts as forgiven only when worked hours reach two thirds of
                    ' the required hours (for example 120 of 180) and the four newest strap
                    ' records all pass the per-month hour thresholds. Fewer records, or any record
                    ' under its threshold, keeps the deduction.
                    If iSum >= (2 * iHour) / 3 Then
                        bBenefit = False
                        Dim clsO2 As New clsGenaral
                        sRes = clsO2.GeneralQuery_asM(iUserId, sConnect, "select iMonth M1,iHourSum M2 from tblIMS_PersonnelStrap where iUserId=" & CInt(cmbUCd.SelectedItem) & " order by iId desc", 2)
                        If UBound(Split(sRes, "~")) < 4 Then
                            bBenefit = True
                        Else
                            Dim s2() As String = Split(sRes, "~")
                            Dim s3() As String
                            Dim i As Integer
                            For i = 0 To 3
                                s3 = Split(s2(i), "|")
                                ' A record whose month field is 1 is compared against 109 and any
                                ' other month against 179. The first record below its threshold
                                ' ends the check.
                                If s3(0) = 1 Then
                                    If s3(1) < 109 Then
                                        bBenefit = True
                                        Exit For
                                    End If
                                Else
                                    If s3(1) < 179 Then
                                        bBenefit = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' The shortfall is charged per missing hour at txtWorkHourSub and capped by
                    ' the budget like the other deductions.
                    price = (iHour - iSum) * Val(txtWorkHourSub.Text)
                    sName = iHour - iSum & " ساعت کسری کار از " & txtWorkHour.Text
                    If iHourSums > price Then
                        iHourSums = iHourSums - price
                    Else
                        price = iHourSums
                        iHourSums = 0
                    End If
                    dgGratuity.Rows.Add(New String() {1, "کسر", sName, price, 7, iHour - iSum})
                    If bBenefit = False Then
                        ' When the shortfall is forgiven, the deduction row is still written, and
                        ' an addition of the same price (code 13) is added to cancel it.
                        dgGratuity.Rows.Add(New String() {1, "اضافه", "عدم کسر بدلیل ساعت کاری ماههای قبل", price, 13, iHour - iSum})
                    End If
                End If
                End If
            End If
            'فروش
            'Fill dgGratuality with فروش
            btnFactor.Visible = False
            Dim clsS As New clsStore
            Dim sSale As String = clsS.Sale(Me.cmbUCd.SelectedItem, sConnect, CInt(cmbYear.SelectedItem), cmbMonth.SelectedIndex + 1)
            If sSale <> "Z1" And sSale <> "Error" And sSale <> "0" Then
                ' Drops the last character of the sales result before reading its numeric value.
                Dim iSale As Integer = Val(Strings.Left(sSale, (sSale.Length - 1)))
                Dim clsGen As New clsGenaral
                ' Picks the benefit tier with the largest iPrice that does not exceed the sales
                ' total. If no tier is that low, the query returns "Z1" and the smallest tier is
                ' used instead.
                Dim sql As String = "select iPrice as M1,iBenefit as M2 from tblIMS_BusinessBenefit where iPrice =(SELECT MAX(iPrice)as i FROM  tblIMS_BusinessBenefit WHERE iPrice <= " & iSale & ")"
                sSale = clsGen.GeneralQuery_asM(iUserId, sConnect, sql, 2)
                If sSale = "Error" Then
                    Exit Sub
                ElseIf sSale = "Z1" Then
                    sql = "select iPrice as M1,iBenefit as M2 from tblIMS_BusinessBenefit where iPrice =(SELECT Min(iPrice)as i FROM  tblIMS_BusinessBenefit)"
                    sSale = clsGen.GeneralQuery_asM(iUserId, sConnect, sql, 2)
                    If sSale = "Z1" Or sSale = "Error" Then Exit Sub
                End If
                btnFactor.Visible = True
                If dgSalary.Rows(0).Cells("bBenefit").Value Then
                    Dim s() As String = Split(sSale, "~")
                    Dim s2() As String
                    Dim i As Integer
                    For i = 0 To UBound(s) - 1
                        s2 = Split(s(i), "|")
                        ' An exact tier match pays the tier's benefit as it stands; otherwise the
                        ' benefit is scaled by the sales ratio. For example, sales of 150 against
                        ' a tier of 100 with a benefit of 10 pays 15. Non-positive results add no
                        ' row.
                        Dim fSale As Integer = IIf(iSale = s2(0), s2(1), (iSale / s2(0)) * s2(1))
                        If fSale > 0 Then
                            dgGratuity.Rows.Add(New String() {1, "اضافه", "بابت فروش " & iSale, fSale, 8, iSale})
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any exception is logged, and rows already added to dgGratuity stay in place.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Gratuity", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Stored rows for the current strap id take precedence. Only "Z1" triggers a fresh calculation
    ''' through Gratuity, and a non-numeric strap label raises an exception that is caught and
    ''' logged here.
    ''' </summary>
    Private Sub Fill_Gratuity()
        Try
            dgGratuity.Rows.Clear()
            Dim clsO As New clsPersonnelTime
            Dim s() As String

            sRes = clsO.Load_Gratuity(iUserId, sConnect, CInt(lblPersonnelStrapId.Text))
            Select Case sRes
                Case "Z1"
                    Gratuity()
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case ""
                Case Else
                    Dim Strs() As String = Split(sRes, "~")
                    Dim i As Integer
                    Dim Str() As String
                    For i = 0 To UBound(Strs) - 1
                        Str = Split(Strs(i), "|")
                        ' Stored records keep their id, description and price, and a flag field
                        ' chooses between the addition and deduction labels. The stored type code
                        ' decides whether the sales factor button appears.
                        s = New String() {Str(0), IIf(Str(1), "اضافه", "کسر"), Str(2), Str(3)}
                        dgGratuity.Rows.Add(s)
                        If Str(4) = 8 Then btnFactor.Visible = True
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_Gratuality", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike Fill_Gratuity, a "Z1" result leaves the manual grid empty, since no fallback
    ''' calculation exists for manual entries. Rows are keyed by year, month and user code, not by
    ''' strap id.
    ''' </summary>
    Private Sub Fill_GratuityManual()
        Try
            dgGratuityManual.Rows.Clear()
            Dim clsO As New clsPersonnelTime
            Dim s() As String
            sRes = clsO.Load_GratuityManual(iUserId, sConnect, CInt(cmbYear.SelectedItem), cmbMonth.SelectedIndex + 1, cmbUCd.SelectedItem)
            Select Case sRes
                Case "Z1"

                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case ""
                Case Else
                    Dim Strs() As String = Split(sRes, "~")
                    Dim i As Integer
                    Dim Str() As String
                    For i = 0 To UBound(Strs) - 1
                        Str = Split(Strs(i), "|")
                        ' The manual grid's column order differs from the stored field order:
                        ' field 4 is placed second, before the add/deduct label.
                        s = New String() {Str(0), Str(4), IIf(Str(1), "اضافه", "کسر"), Str(2), Str(3)}
                        dgGratuityManual.Rows.Add(s)
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_GratualityManual", "", "", 7, 0, "", True, 0)
        End Try

    End Sub

#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refreshing re-runs the user selection handler, and only when a user code is selected.
        If cmbUCd.SelectedItem Is Nothing Then Exit Sub
        cmbU_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' cmbU receives names and cmbUCd receives codes in the same order, so a shared index links a
    ''' name to its code. Both lists are cleared first, so "Z1" or "Error" leaves them empty.
    ''' </summary>
    Sub Fill_U(ByVal iActive As Integer)
        Try
            cmbU.Items.Clear()
            cmbUCd.Items.Clear()
            cmbU.Text = ""
            Dim clsO As New clsPersonnel
            Dim sTemp As String = clsO.Search_UseriIdName(iUserId, sConnect, iActive)
            Select Case sTemp
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case ""
                Case Else
                    Dim s() As String = Split(sTemp, "~")
                    Dim i As Integer
                    Dim sDate() As String
                    For i = 0 To UBound(s) - 1
                        sDate = Split(s(i), "|")
                        cmbU.Items.Add(sDate(2))
                        cmbUCd.Items.Add(sDate(0))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_U", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub frmPersonnelStrap_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub dgTime_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTime.CellContentClick

    End Sub
End Class
