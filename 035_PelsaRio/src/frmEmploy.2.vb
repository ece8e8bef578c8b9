' Loads stored employee data into the controls of the employee form. Each record arrives as a
' string whose fields are split on "|", and multi-record lists are first split on "~". Every
' method writes its fields into labelled text boxes, radio buttons, combo boxes or grid rows by
' fixed position. Any exception stops filling at that point and is passed to bug.Save with the
' form caption, the method name and the raw input, so controls already set keep their new values
' and the rest keep their old ones.
Imports DalteZa.modDB
Imports DalteZa.modRecord
Imports DalteZa.modTools
Imports DalteZa.modGroup
Imports DalteZa.modField
Imports System.Runtime.InteropServices
Imports DalteZa.modCalendar
Imports LandaLio.frmGeneralCd
Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads one "|"-separated record of at least 70 fields into the personal, language, skill,
    ''' cooperation and employment controls; a shorter record raises an index error part-way, and
    ''' every control after that point keeps its previous value.
    ''' </summary>
    Private Sub Fill_grpPersonInfo(ByVal sR As String)
        ' Fill info to grpPersonInfo
        Try
            Dim x() As String
            Dim iRowNo As Int16
            Dim i As Int16
            x = Split(sR, "|")
            mskDate.Text = x(0)
            ' The field is compared with True, so it must convert to a Boolean; only the False
            ' branch reads x(2) as the soldier-state index, while the True branch clears and
            ' disables that combo.
            Select Case x(1)
                Case True
                    rbFemail.Checked = True
                    cmbSoldierState.SelectedIndex = -1
                    cmbSoldierState.Enabled = False
                Case False
                    rbMail.Checked = True
                    cmbSoldierState.Enabled = True
                    cmbSoldierState.SelectedIndex = x(2)
            End Select
            txtFName.Text = x(3)
            txtLName.Text = x(4)
            mskBirthDate.Text = x(5)
            cmbCityCd.SelectedItem = x(6)
            txtDadName.Text = x(7)
            txtShNo.Text = x(8)
            txtMeliCd.Text = x(9)
            txtNationality.Text = x(10)
            cmbReligion.SelectedIndex = x(11)
            ' True selects rbSingle and blanks the child count, so x(13) is read only for married
            ' records.
            If x(12) Then
                rbSingle.Checked = True
                txtChildNo.Text = ""
            Else
                rbMarried.Checked = True
                txtChildNo.Text = x(13)
            End If
            txtHomeTel.Text = x(14)
            txtMobileTel.Text = x(15)
            txtEmergencyTel.Text = x(16)
            txtE_Mail.Text = x(17)
            txtHomeAddress.Text = x(18)

            ' fill language
            ' Language Info
            dgLanguage.Rows.Clear()
            ' Builds five language rows, where row i takes x(19+i), x(24+i), x(29+i) and x(34+i);
            ' only the first row substitutes the fixed default name when its first field is empty.
            dgLanguage.Rows.Add(IIf(x(19) = "", "انگلیسی", x(19)), x(24), x(29), x(34))
            dgLanguage.Rows.Add(x(20), x(25), x(30), x(35))
            dgLanguage.Rows.Add(x(21), x(26), x(31), x(36))
            dgLanguage.Rows.Add(x(22), x(27), x(32), x(37))
            dgLanguage.Rows.Add(x(23), x(28), x(33), x(38))

            'Skil Info
            txtA.Text = x(39)
            txtB.Text = x(40)
            txtC.Text = x(41)
            txtD.Text = x(42)
            txtE.Text = x(43)
            txtF.Text = x(44)
            txtG.Text = x(45)

            'Driver Info
            Select Case x(46)
                Case 1
                    chk1.Checked = True
                Case 2
                    chk2.Checked = True
                Case 3
                    chk3.Checked = True
            End Select

            ' Val turns "", "0" or non-numeric text into 0, so for example "0" or "" both show an
            ' empty salary box instead of a zero.
            txtSalaryPrice.Text = IIf(Val(x(47)) = 0, "", x(47))
            txtPNote.Text = x(48)

            'HerasiNamed
            If x(49) <> "" Then
                If x(49) Then
                    rbHYes.Checked = True
                Else
                    rbHNo.Checked = True
                End If
            End If

            ' StartWork
            Select Case x(50)
                Case "1"
                    rb1.Checked = True
                Case "2"
                    rb2.Checked = True
                Case "3"
                    rb3.Checked = True
                Case "4"
                    rb4.Checked = True
            End Select

            txtPresentMan.Text = x(51)

            'roohiat Group
            If x(52) = "" Then
                cmbLikeGroupWork.SelectedIndex = -1
            Else
                cmbLikeGroupWork.SelectedIndex = x(52)
            End If

            'Tamayol dini
            If x(53) = "" Then
                cmbLikeReligion.SelectedIndex = -1
            Else
                cmbLikeReligion.SelectedIndex = x(53)
            End If

            'ledokhodKhareji
            If x(54) <> "" Then
                If x(54) Then
                    rbYes2.Checked = True
                Else
                    rbNo2.Checked = True
                End If
            End If

            'Enteqadiati
            If x(55) <> "" Then
                If x(55) Then
                    rbYes3.Checked = True
                Else
                    rbNo3.Checked = True
                End If
            End If
            ' DastavardHayeEmroz
            rich1.Text = x(56)
            rich2.Text = x(57)
            rich3.Text = x(58)

            'Khalqiat
            txtItem1.Text = x(59)
            txtItem2.Text = x(60)
            txtItem3.Text = x(61)
            txtItem4.Text = x(62)
            txtItem5.Text = x(63)
            txtItem6.Text = x(64)
            txtItem7.Text = x(65)
            txtItem8.Text = x(66)

            'VaziateEstekhdam
            Select Case x(67)
                Case "1"
                    rbEmploy1.Checked = True
                Case "2"
                    rbEmploy2.Checked = True
                Case "3"
                    rbEmploy3.Checked = True
                Case "4"
                    rbEmploy4.Checked = True
            End Select
            'FieldEmploy
            cmbCompanyUnitCd.SelectedItem = x(68)

            'Estekhdam & Kar In field
            If x(69) Then
                rbEmploy.Checked = True
            Else
                rbTrainee.Checked = True
            End If

        Catch ex As Exception
            ' The exception object is not passed on; the log gets the method name and the full
            ' input string instead.
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_grpPersonInfo", "sR:" & sR, "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the education grid with exactly 12 titled rows, placing each "~"-separated record
    ''' "rowNo|f1|f2|f3|f4|f5" at its row number and padding gaps and the tail with blank rows.
    ''' </summary>
    Private Sub Fill_grpSchoolDoc(ByVal sRes As String)
        Try
            Dim i As Integer
            Dim ii As Int16
            Dim X() As String
            Dim y() As String
            Dim h() As String
            Dim StudyTitle() As Object = New Object() {"دبیرستان", "کار آموزی دبیرستان", "فوق دیپلم", "کار آموزی فوق دیپلم", "پروژه پایانی فوق دیپلم" _
                   , "کارشناسی", "کار آموزی کارشناسی", "پروژه پایانی کارشناسی", "کارشناسی ارشد", "پروژه پایانی کارشناسی ارشد" _
                         , "دکترا", "پروژه پایانی دکترا"}

            'SchoolDoc Info
            Dim iRowNo As Integer
            X = Split(sRes, "~")
            ' A grid with one row or none is not cleared, so new rows are appended after any row
            ' already there.
            If dgSchoolDoc.Rows.Count > 1 Then
                dgSchoolDoc.Rows.Clear()
            End If
            iRowNo = 1
            ' Stops at UBound - 1, so the segment after the final "~" is skipped; input is
            ' expected to end with "~".
            For i = 0 To UBound(X) - 1
                y = Split(X(i), "|")
                ' Row numbers must rise and stay within 1 to 12; a number already passed or above
                ' 12 keeps this loop running past the 12 titles, and the resulting index error is
                ' caught and logged.
                Do While y(0) <> iRowNo.ToString
                    dgSchoolDoc.Rows.Add(StudyTitle(iRowNo - 1), "", "", "", "", "")
                    iRowNo = iRowNo + 1
                Loop
                ' Worked example: "1|a|b|c|d|e~3|f|g|h|i|j~" gives row 1 with data, blank row 2,
                ' row 3 with data, then rows 4 to 12 blank.
                dgSchoolDoc.Rows.Add(StudyTitle(iRowNo - 1), y(1), y(2), y(3), y(4), y(5))
                iRowNo = iRowNo + 1
            Next
            ' Pads from the next unused number up to 12, so the grid always ends with all twelve
            ' titles when no error occurs.
            For iRowNo = iRowNo To 12
                dgSchoolDoc.Rows.Add(StudyTitle(iRowNo - 1), "", "", "", "", "")
            Next
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_grpSchoolDoc", "sRes:" & sRes, "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the education grid to the same 12 titles in the same order as Fill_grpSchoolDoc, with
    ''' every data cell blank, so row n still matches record number n.
    ''' </summary>
    Private Sub Fill_dgSchoolDoc()
        Try
            Dim StudyTitle() As String = New String() {"دبیرستان", "کار آموزی دبیرستان", "فوق دیپلم", "کار آموزی فوق دیپلم", "پروژه پایانی فوق دیپلم" _
                    , "کارشناسی", "کار آموزی کارشناسی", "پروژه پایانی کارشناسی", "کارشناسی ارشد", "پروژه پایانی کارشناسی ارشد" _
                          , "دکترا", "پروژه پایانی دکترا"}
            Dim i As Integer
            dgSchoolDoc.Rows.Clear()
            For i = 0 To 11
                dgSchoolDoc.Rows.Add(StudyTitle(i), "", "", "", "", "")
            Next
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_dgSchoolDoc", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the work-history grid from "~"-separated records of at least ten "|" fields,
    ''' skipping the segment after the final "~".
    ''' </summary>
    Private Sub Fill_grpWorkHistory(ByVal sRes As String)
        Try
            Dim i As Integer
            Dim X() As String
            Dim y() As String
            X = Split(sRes, "~")
            dgWorkHistory.Rows.Clear()
            cmbPJobTitleCd.SelectedIndex = -1

            'WorkHistory Info
            For i = 0 To UBound(X) - 1
                y = Split(X(i), "|")
                ' The combo boxes act as lookups: y(3) becomes an index and y(4) an item, and they
                ' keep the last record's selection afterwards.
                cmbWType1.SelectedIndex = Val(y(3))
                cmbPJobTitleCd.SelectedItem = y(4)
                ' When y(4) is not in cmbPJobTitleCd its index stays -1 and the title cell is
                ' blank; a zero or non-numeric y(7) or y(8) also becomes blank.
                Dim ListItem() As String = New String() {y(1), y(2), cmbWType1.SelectedItem, IIf(cmbPJobTitleCd.SelectedIndex = -1, "", cmbWTitle1.SelectedItem), y(5), y(6), IIf(Val(y(7)) = 0, "", y(7)), IIf(Val(y(8)) = 0, "", y(8)), y(9)}
                dgWorkHistory.Rows.Add(ListItem)
            Next
            dgWorkHistory.Refresh()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_grpWorkHistory", "sRes:" & sRes, "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Each "~"-separated record "controlName|text|tag" checks the named check box and puts the
    ''' text and tag into its paired text box; unknown names are ignored.
    ''' </summary>
    Private Sub Fill_grpKnowledge(ByVal sRes As String)
        Try
            Dim i As Integer
            Dim X() As String
            Dim y() As String
            X = Split(sRes, "~")

            ' Boxes that do not appear in the input are never unchecked or cleared here, so
            ' earlier state remains unless it was reset before this call.
            For i = 0 To UBound(X) - 1
                y = Split(X(i), "|")
                Select Case y(0)
                    Case "chkA1"
                        chkA1.Checked = True
                        txtA1.Text = y(1)
                        txtA1.Tag = y(2)
                    Case "chkA2"
                        chkA2.Checked = True
                        txtA2.Text = y(1)
                        txtA2.Tag = y(2)
                    Case "chkA3"
                        chkA3.Checked = True
                        txtA3.Text = y(1)
                        txtA3.Tag = y(2)
                    Case "chkA4"
                        chkA4.Checked = True
                        txtA4.Text = y(1)
                        txtA4.Tag = y(2)
                    Case "chkA5"
                        chkA5.Checked = True
                        txtA5.Text = y(1)
                        txtA5.Tag = y(2)

                    Case "chkB1"
                        chkB1.Checked = True
                        txtB1.Text = y(1)
                        txtB1.Tag = y(2)
                    Case "chkB2"
                        chkB2.Checked = True
                        txtB2.Text = y(1)
                        txtB2.Tag = y(2)
                    Case "chkB3"
                        chkB3.Checked = True
                        txtB3.Text = y(1)
                        txtB3.Tag = y(2)
                    Case "chkB4"
                        chkB4.Checked = True
                        txtB4.Text = y(1)
                        txtB4.Tag = y(2)
                    Case "chkB5"
                        chkB5.Checked = True
                        txtB5.Text = y(1)
                        txtB5.Tag = y(2)

                    Case "chkC1"
                        chkC1.Checked = True
                        txtC1.Text = y(1)
                        txtC1.Tag = y(2)
                    Case "chkC2"
                        chkC2.Checked = True
                        txtC2.Text = y(1)
                        txtC2.Tag = y(2)
                    Case "chkC3"
                        chkC3.Checked = True
                        txtC3.Text = y(1)
                        txtC3.Tag = y(2)
                    Case "chkC4"
                        chkC4.Checked = True
                        txtC4.Text = y(1)
                        txtC4.Tag = y(2)
                    Case "chkC5"
                        chkC5.Checked = True
                        txtC5.Text = y(1)
                        txtC5.Tag = y(2)
                    Case "chkC6"
                        chkC6.Checked = True
                        txtC6.Text = y(1)
                        txtC6.Tag = y(2)
                    Case "chkC7"
                        chkC7.Checked = True
                        txtC7.Text = y(1)
                        txtC7.Tag = y(2)
                    Case "chkC8"
                        chkC8.Checked = True
                        txtC8.Text = y(1)
                        txtC8.Tag = y(2)
                    Case "chkC9"
                        chkC9.Checked = True
                        txtC9.Text = y(1)
                        txtC9.Tag = y(2)
                    Case "chkC10"
                        chkC10.Checked = True
                        txtC10.Text = y(1)
                        txtC10.Tag = y(2)

                    Case "chkD1"
                        chkD1.Checked = True
                        txtD1.Text = y(1)
                        txtD1.Tag = y(2)
                    Case "chkD2"
                        chkD2.Checked = True
                        txtD2.Text = y(1)
                        txtD2.Tag = y(2)

                    Case "chkE1"
                        chkE1.Checked = True
                        txtE1.Text = y(1)
                        txtE1.Tag = y(2)
                    Case "chkE2"
                        chkE2.Checked = True
                        txtE2.Text = y(1)
                        txtE2.Tag = y(2)
                    Case "chkE3"
                        chkE3.Checked = True
                        txtE3.Text = y(1)
                        txtE3.Tag = y(2)
                    Case "chkE4"
                        chkE4.Checked = True
                        txtE4.Text = y(1)
                        txtE4.Tag = y(2)
                    Case "chkE5"
                        chkE5.Checked = True
                        txtE5.Text = y(1)
                        txtE5.Tag = y(2)
                    Case "chkE6"
                        chkE6.Checked = True
                        txtE6.Text = y(1)
                        txtE6.Tag = y(2)

                    Case "chkF1"
                        chkF1.Checked = True
                        txtF1.Text = y(1)
                        txtF1.Tag = y(2)
                    Case "chkF2"
                        chkF2.Checked = True
                        txtF2.Text = y(1)
                        txtF2.Tag = y(2)
                    Case "chkF3"
                        chkF3.Checked = True
                        txtF3.Text = y(1)
                        txtF3.Tag = y(2)
                    Case "chkF4"
                        chkF4.Checked = True
                        txtF4.Text = y(1)
                        txtF4.Tag = y(2)
                End Select
            Next
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_grpKnowledge", "sRes:" & sRes, "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a six-field "|" record that holds the same driver, salary, note, yes/no, start-work
    ''' and presenter values as fields 46 to 51 of Fill_grpPersonInfo, using the same rules.
    ''' </summary>
    Private Sub Fill_grpCooperation(ByVal sR As String)
        ' Fill info to grpCopereation
        Try
            Dim X() As String
            Dim iRowNo As Int16
            Dim y() As String

            X = Split(sR, "|")

            'Driver Info
            Select Case X(0)
                ' Zero is matched on purpose so that it, like any other unmatched value, leaves
                ' all three boxes as they were.
                Case 0
                Case 1
                    chk1.Checked = True
                Case 2
                    chk2.Checked = True
                Case 3
                    chk3.Checked = True
            End Select

            txtSalaryPrice.Text = IIf(Val(X(1)) = 0, "", X(1))
            txtPNote.Text = X(2)

            'HerasiNamed
            If X(3) <> "" Then
                If X(3) Then
                    rbHYes.Checked = True
                Else
                    rbHNo.Checked = True
                End If
            End If

            ' StartWork
            Select Case X(5)
                Case "1"
                    rb1.Checked = True
                Case "2"
                    rb2.Checked = True
                Case "3"
                    rb3.Checked = True
                Case "4"
                    rb4.Checked = True
            End Select
            txtPresentMan.Text = X(4)

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_grpCooperation", "sRes:" & sR, "", 7, 0, "", True, 0)
        End Try
    End Sub

End Class
