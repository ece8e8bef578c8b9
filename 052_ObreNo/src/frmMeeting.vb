' Lets a user set a meeting's length and records the meeting. Typing hours and minutes into h3/m3
' runs Calculate, which takes the current clock time as the start and writes the end time into
' h2/m2. Timer1 then watches the clock and, when it reaches that end time, locks the time fields
' and shows grpFinish. On load the day name and date come from clsSQL and the user list from
' clsPersonnel; btnSave passes everything to clsMeeting.Save and then resets the form through
' btnNew_Click.
Imports DalteZa
Imports NorvivexShowVerion
Public Class frmMeeting

    ''' <summary>
    ''' Set on each Calculate call; btnSave sends them as the start time, so the start is when the
    ''' duration was last edited, not when it was saved.
    ''' </summary>
    Private iH1 As Integer
    Private iM1 As Integer

    Private sResult As String
    Private chDay As String
    Private iUserId As Integer
    ''' <summary>
    ''' The date from clsSQL.SQLDateP with its slashes removed, so its digits become one number;
    ''' btnNew_Click puts it back into mskDate without querying again.
    ''' </summary>
    Private iFarsiDate As Integer
    Private sConnect As String
    Private sUserAccess As String

    Public bug As New clsBug
    Public msg As New clsConvertButton

    Public Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer

    ''' <summary>
    ''' Marks backtick, tilde and pipe as handled so they are not typed; tilde and pipe are the
    ''' separators Fill_U splits on. It always returns True.
    ''' </summary>
    Public Function Check_Text(ByVal e As KeyPressEventArgs)
        If e.KeyChar = "`" Or e.KeyChar = "~" Or e.KeyChar = "|" Then
            e.Handled = True
        End If

        Check_Text = True
    End Function

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        '
        '   Needed for Windows Form Designer support
        '
        InitializeComponent()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The clock appears as seconds :minutes :hours, with no zero padding.
        Me.Text = "تعیین مدت زمان جلسه            " & Now.TimeOfDay.Seconds & " :" & Now.TimeOfDay.Minutes & " :" & Now.TimeOfDay.Hours
        ' Only hour and minute are compared, and the timer then turns itself off, so grpFinish
        ' appears once until btnNew_Click turns the timer back on.
        If Val(h2.Text) = Now.TimeOfDay.Hours And Val(m2.Text) = Now.TimeOfDay.Minutes Then
            h3.Enabled = False
            m3.Enabled = False
            h2.Enabled = False
            m2.Enabled = False
            grpFinish.Width = Me.Width
            grpFinish.Visible = True
            Timer1.Enabled = False
        End If

    End Sub

    Private Sub h3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h3.TextChanged
        ' Recalculates only if one duration field is positive; clearing both leaves the last end
        ' time in place.
        If Val(h3.Text) > 0 Or Val(m3.Text) > 0 Then
            Calculate()
        End If
        ' After two hour digits, focus moves on to the minutes box.
        If Len(h3.Text) = 2 Then
            m3.Focus()
        End If
    End Sub

    Private Sub m3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m3.TextChanged
        If Val(h3.Text) > 0 Or Val(m3.Text) > 0 Then
            Calculate()
        End If

    End Sub

    Private Sub Calculate()
        iH1 = Now.TimeOfDay.Hours
        iM1 = Now.TimeOfDay.Minutes

        ' Example: at 10:45 with a 1:30 duration, v = 75, so h2 = (1+10+1) Mod 24 = 12 and m2 =
        ' 15.
        Dim v As Integer = Val(m3.Text) + iM1
        If v >= 60 Then
            ' Mod 24 wraps past midnight: at 23:50 plus 0:20, v = 70 and h2 = (0+23+1) Mod 24 = 0,
            ' m2 = 10.
            h2.Text = (Val(h3.Text) + iH1 + 1) Mod 24
            m2.Text = v - 60
        Else

            h2.Text = (Val(h3.Text) + iH1) Mod 24
            m2.Text = v
        End If
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        grpFinish.Visible = False
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try

            txtDes.Text = ""
            Dim v As New Object
            ' Clears only the TextBoxes held directly in grp1's Controls.
            For Each v In grp1.Controls
                If TypeOf v Is TextBox Then
                    v.text = ""
                End If
            Next
            cmbU.SelectedIndex = -1
            cmbU.Text = ""
            mskDate.Text = iFarsiDate
            txtDay.Text = chDay
            h3.Enabled = True
            m3.Enabled = True
            h2.Enabled = True
            m2.Enabled = True
            m2.Text = ""
            Timer1.Enabled = True

        Catch ex As Exception
            ' Failures are logged through clsBug with the form title and handler name as their
            ' location.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "btnNew_Click", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmMeeting_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Check_Text(e)
    End Sub

    Private Sub frmMeeting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ver As New Version

        Me.Text = Me.Text & " نسخه :" & ver.VersionCaption("ObreNo")

        Dim Sql As New clsSQL

        chDay = Sql.SQLDateDay(iUserId, sConnect)
        Dim sFarsiDate As String
        sFarsiDate = Sql.SQLDateP(iUserId, sConnect)
        iFarsiDate = Val(Replace(sFarsiDate, "/", ""))
        Dim pwszKLID As String = "00000429"
        LoadKeyboardLayout(pwszKLID, 1)

        mskDate.Text = iFarsiDate
        txtDay.Text = chDay

        Fill_U()

    End Sub
    Sub Fill_U()
        Try
            Dim Usr As New clsPersonnel
            sResult = Usr.Search_UseriIdName(iUserId, sConnect, 1)
            ' On "Z1" and "Error" the combos are left empty.
            Select Case sResult
                Case "Z1"
                    Exit Sub
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Else
                    If sResult <> "" Then
                        Dim i As Integer
                        ' Records are split on "~" and fields on "|". Field 2 goes into cmbU and
                        ' field 0 into cmbUCd at the same index. The loop stops one short of
                        ' UBound, so the piece after a trailing "~" is skipped. "5|x|A~7|y|B~"
                        ' adds A/5 and B/7.
                        Dim staa() As String = Split(sResult, "~")
                        With cmbU
                            ' The blank entry paired with "-1" keeps the two lists' indexes
                            ' aligned.
                            .Items.Add("")
                            cmbUCd.Items.Add("-1")
                            Dim staaa() As String
                            For i = 0 To UBound(staa) - 1
                                staaa = Split(staa(i), "|")
                                .Items.Add(staaa(2))
                                cmbUCd.Items.Add(staaa(0))
                            Next
                        End With
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "Fill_U", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Meeting As New clsMeeting
        ' cmbUCd.SelectedItem is the code matched to cmbU's choice, or "-1" for the blank entry.
        ' Times are joined unpadded, such as "9:5".
        sResult = Meeting.Save(iUserId, sConnect, iFarsiDate, cmbUCd.SelectedItem, Trim(txtDay.Text), mskDate.Text, iH1 & ":" & iM1, h2.Text & ":" & m2.Text, h3.Text & ":" & m3.Text, Trim(txtName.Text), Trim(txtCompany.Text), Trim(txtSubject.Text), Trim(txtDes.Text))
        Select Case sResult
            Case "Error"
                msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            Case "Z"
                msg.ShowMessage(0, ".اطلاعات با موفقيت ذخيره شد", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                ' After a "Z" result the form is reset for the next entry; any result other than
                ' "Error" or "Z" is ignored.
                btnNew_Click(sender, e)
        End Select
    End Sub

    Private Sub cmbU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        ' Keeps the code list on the same index as the name list, so btnSave reads the matching
        ' code.
        cmbUCd.SelectedIndex = cmbU.SelectedIndex
    End Sub
End Class
