' A Windows Forms dialog for assigning a group of companies to one user, loading candidate
' companies and existing records in the background and saving the checked rows through a second
' background worker. On load, two pairs of parallel combo boxes are filled, the first with users
' who have access to the quarantine form and the second with users for turning codes into names.
' bwLoad then fills dg and dg2, the user picks a user and checks rows, and btnUpdate starts bw1,
' whose result fills dg1. Each step passes its data through the shared sResult field, so only one
' of these steps should run at a time.
Imports DalteZa
Imports System.Windows.Forms.DataGridViewComboBoxColumn

Public Class frmGroupQuarantine
    ''' <summary>
    ''' Shared by both background workers, both Fill_User overloads and the grid edit handler; each
    ''' overwrites it, and completion handlers read whatever the last worker left here.
    ''' </summary>
    Dim sResult As String
    ''' <summary>
    ''' Checked rows packed as "id|type|name~" by btnUpdate_Click and read by bw1_DoWork.
    ''' </summary>
    Dim sCId As String
    Dim iUserId As Integer
    ''' <summary>
    ''' Server date with its slashes removed, passed to GroupQuarantine2.
    ''' </summary>
    Dim iFarsiDate As Integer
    Dim sConnect As String
    Dim sUserAccess As String
    ''' <summary>
    ''' Query text supplied by the caller and passed unchanged to both clsQuarantine calls.
    ''' </summary>
    Dim sQ As String
    Dim msg As New clsConvertButton
    Dim bug As New clsBug
    Dim imsModule As New clsIMS_Module
    ''' <summary>
    ''' Stores the caller's values before InitializeComponent, so every handler that later runs sees
    ''' them set.
    ''' </summary>
    Public Sub New(ByVal ConnectinString As String, ByVal UserId As Integer, ByVal UserAccess As String, ByVal Query As String)

        iUserId = UserId
        sConnect = ConnectinString
        sUserAccess = UserAccess
        sQ = Query

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub frmGroupQuarantine_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmGroupQuarantine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Each key typed on the form is passed to the shared module's Check_Text for filtering.
        imsModule.Check_Text(e)
    End Sub

    Private Sub frmGroupQuarantine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ms As New NorvivexShowVerion.Version
        Text = Text & " نسخه :" & ms.VersionCaption("PrineRio")

        Dim c As New clsSQL
        Dim sF As String
        sF = c.SQLDateP(iUserId, sConnect)

        ' The date text loses its "/" separators before Val, so a value shaped like "12/34/56"
        ' becomes the integer 123456.
        iFarsiDate = Val(Replace(sF, "/", ""))

        ' The parameterless overload fills cmbUser/cmbUserCd with the users who can be chosen as
        ' owner.
        Fill_User()
        ' This overload fills cmbU/cmbUCd, which bwLoad_RunWorkerCompleted uses to turn user codes
        ' into names, so it must finish before the worker is started.
        Fill_User(3)

        grpWait.Visible = False
        lblWait.Text = "لطفا تا پایان جستجو صبر نمایید"
        Me.Cursor = Cursors.WaitCursor
        grpWait.Visible = True
        grpWait.Width = Me.Width
        ' The grids are filled only in bwLoad_RunWorkerCompleted, after this worker sets sResult.
        bwLoad.RunWorkerAsync()
    End Sub


    ''' <summary>
    ''' Fills cmbU and cmbUCd in matching order, so the same index in both refers to the same user;
    ''' iActive is passed straight to the personnel search.
    ''' </summary>
    Private Sub Fill_User(ByVal iActive As Integer)

        Try
            Dim c As New clsPersonnel
            sResult = c.Search_UseriIdName(iUserId, sConnect, iActive)
            Select Case sResult
                ' "Z1" leaves the combos empty without a message.
                Case "Z1"
                    'No Action
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Is <> ""
                    Dim sD() As String
                    Dim i As Integer
                    sD = Split(sResult, "~")
                    Dim sT() As String
                    ' The loop stops one short of UBound, so the piece after the final "~" is
                    ' never read; a result ending in "~" leaves only an empty piece there.
                    For i = 0 To UBound(sD) - 1
                        sT = Split(sD(i), "|")
                        ' Field 2 is the display name and field 0 the user code; adding both at
                        ' the same step keeps the two lists index-aligned.
                        cmbU.Items.Add(sT(2))
                        cmbUCd.Items.Add(sT(0))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "Fill_User-iActive", "", "", 7, 0, "", True, 0)
        End Try


    End Sub
    ''' <summary>
    ''' Two queries run in sequence: first the id of the frmQuarantine row in tblIMS_Tables, then
    ''' the active personnel who have an access row for that form id.
    ''' </summary>
    Private Sub Fill_User()

        Try
            Dim c As New clsGenaral
            Dim [iF] As Integer = 0
            sResult = c.GeneralQuery_asM(iUserId, sConnect, " select iId as M from tblIMS_Tables where chEFormName='frmQuarantine'")
            If sResult = "Z1" Or sResult = "Error" Then
                msg.ShowMessage(0, "select iId as M from tblIMS_Tables where chEFormName='frmQuarantine':sResult=" & sResult, "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            ' A result that is neither "Z1" nor "Error" but not numeric makes CInt throw, which
            ' the Catch logs.
            [iF] = CInt(sResult)

            Dim cc As New clsPersonnel
            sResult = cc.Search_UseriIdName_SQ(iUserId, sConnect, " inner join tblIMS_PersonnelAccess as A on A.iUserId=P.iUserId where A.iFormId=" & [iF] & " and P.bActive=1  ")
            Select Case sResult
                Case "Z1"
                    'No Action
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                ' An empty result means no active user has access to the form, and a message says
                ' so; "Z1" instead passes silently.
                Case ""
                    msg.ShowMessage(0, ".هیچ یک از پرسنل مجوز مالکیت مشتری کردن ندارند لطفاً پس از اخذ مجوز مجدداً اقدام نمایید", "اطلاع", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Is <> ""
                    Dim sD() As String
                    Dim i As Integer
                    sD = Split(sResult, "~")
                    Dim sT() As String
                    For i = 0 To UBound(sD) - 1
                        sT = Split(sD(i), "|")

                        cmbUser.Items.Add(sT(2))
                        ' cmbUser and cmbUserCd stay index-aligned, which the two
                        ' SelectedIndexChanged handlers rely on.
                        cmbUserCd.Items.Add(sT(0))

                    Next
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "Fill_User", "", "", 7, 0, "", True, 0)

        End Try


    End Sub

    Private Sub cmbUserCd_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUserCd.SelectedIndexChanged
        ' Mirrors the index into the name combo; setting an index equal to the current one does
        ' not raise the event again, so the pair does not loop.
        cmbUser.SelectedIndex = cmbUserCd.SelectedIndex
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try

            ' An owner must be chosen before anything is packed or sent.
            If cmbUser.SelectedIndex = -1 Then
                msg.ShowMessage(0, ".لطفاً مشخص نمایید این گروه مالکیت مشتری چه کسی  باشد ", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                cmbUser.Focus()
                Exit Sub
            End If

            Dim i As Integer
            Dim iType As Integer
            sCId = ""
            ' Only checked rows are packed, and their type label becomes the same 0 to 3 code used
            ' in dg_CellValueChanged.
            For i = 0 To dg.RowCount - 1
                iType = -1
                If CBool(dg.Rows(i).Cells("colCheckBox").Value) Then
                    Select Case dg.Rows(i).Cells("colCType").Value
                        Case "خصوصي"
                            iType = 0
                        Case "دولتي"
                            iType = 1
                        Case "نيمه خصوصي"
                            iType = 2
                        Case "ساير"
                            iType = 3
                        Case Else
                            iType = -1
                    End Select

                    ' For example, a checked row with id 12, the label mapped to 1, and the name
                    ' "X" appends "12|1|X~".
                    sCId = sCId & dg.Rows(i).Cells("coliId").Value & "|" & iType & "|" & dg.Rows(i).Cells("colchName").Value & "~"

                End If
            Next

            If sCId = "" Then
                msg.ShowMessage(0, ".لطفاً شرکت های مالکیت مشتری گروهی را مشخص نمایید ", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                Exit Sub
            End If

            lblWait.Text = "لطفا تا زمان اتمام عملیات مالکیت مشتری گروهی صبر نمایید"


            ' Results of an earlier run are cleared so that Fill_dg1 shows only this run.
            dg1.Rows.Clear()

            Me.Cursor = Cursors.WaitCursor
            grpWait.Visible = True
            bw1.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "btnUpdate_Click", "", "", 7, 0, "", True, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Runs off the UI thread, sending the chosen owner's code, the date, sQ and the packed rows;
    ''' on an exception it logs and leaves sResult empty.
    ''' </summary>
    Private Sub bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        Try
            Dim c As New clsQuarantine
            sResult = c.GroupQuarantine2(iUserId, sConnect, CInt(cmbUserCd.SelectedItem), iFarsiDate, sQ, sCId)

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "bw1_DoWork", "", "", 7, 0, "", True, 0)
            ' With an empty sResult, Fill_dg1 adds no rows and reports a count of 0.
            sResult = ""

        End Try
    End Sub

    Private Sub bw1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw1.RunWorkerCompleted
        Me.Cursor = Cursors.Default

        ' Fill_dg1 hides the selection grid and shows only the outcome, so the form is then in a
        ' results-only state.
        Fill_dg1()
    End Sub

    Private Sub Fill_dg1()
        Try
            ldg.Visible = False
            dg.Visible = False
            chkAll.Visible = False
            Dim sD() As String
            sD = Split(sResult, "~")

            Dim sT() As String
            Dim i As Integer
            lblRecNo1.Text = ""
            ' Each result row is "f0|f1|flag|f3|f4"; when the flag is 1 it shows the first label
            ' and otherwise the second, and when the flag is 2 the fifth column is blank.
            For i = 0 To UBound(sD) - 1
                sT = Split(sD(i), "|")
                Dim s(5) As String
                s(0) = sT(0)
                s(1) = sT(1)
                s(2) = IIf(sT(2) = 1, "موقت", "دائم")
                s(3) = sT(3)
                s(4) = IIf(sT(2) = 2, "", sT(4))
                ' Every row is tagged with the owner chosen in cmbUser rather than a value from
                ' the result.
                s(5) = CStr(cmbUser.SelectedItem)
                dg1.Rows.Add(s)
            Next
            ' After the loop, i equals UBound(sD), so "a~b~" gives pieces a, b and "", loop
            ' indexes 0 and 1, and a count of 2.
            lblRecNo1.Text = "تعدادرکوردها : " & i
            Me.Cursor = Cursors.Default
            grpWait.Visible = False

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "\" & "Fill_dg1", "", "", 7, 0, "", True, 0)

        End Try
    End Sub

    Private Sub bwLoad_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLoad.DoWork
        Try
            Dim c As New clsQuarantine
            ' The result holds two sections split by "`", each a "~"-separated list of
            ' "|"-separated fields.
            sResult = c.GroupQuarantineLoad2_iCId_CName(iUserId, sConnect, sQ)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "bwLoad_DoWork", "", "", 7, 0, "", True, 0)
            ' "Error" makes the completion handler hide the wait panel and add no rows.
            sResult = "Error"

        End Try
    End Sub

    Private Sub cmbUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUser.SelectedIndexChanged
        cmbUserCd.SelectedIndex = cmbUser.SelectedIndex
    End Sub

    Private Sub dg2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg2.CellContentClick

    End Sub

    Private Sub bwLoad_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwLoad.RunWorkerCompleted
        lblRecNo1.Text = ""
        lblRecNo2.Text = ""


        Try

            ' "Z1" and "Error" both leave the grids empty but hide the wait panel.
            If sResult = "Z1" Or sResult = "Error" Then
                Me.Cursor = Cursors.Default
                grpWait.Visible = False
                Exit Sub
            End If
            Dim s() As String
            Dim l1 As String
            Dim l2 As String
            s = Split(sResult, "`")
            l1 = s(0)
            ' A result without a "`" has only one section, so reading s(1) throws and the Catch
            ' logs it.
            l2 = s(1)

            s = Split(l1, "~")
            Dim t() As String
            Dim i As Integer
            Dim sType As String = ""
            'l1 
            Dim tf As String
            For i = 0 To UBound(s) - 1
                t = Split(s(i), "|")
                ' Selecting the code in cmbUCd moves cmbU to the same index through its handler,
                ' so cmbU.SelectedItem then gives that user's name.
                cmbUCd.SelectedItem = t(0)
                tf = t(3)
                ' Type codes 0 to 3 map to the four labels used elsewhere on the form; -1 and any
                ' other value give an empty label, and such rows cannot be checked.
                Select Case tf
                    Case 0
                        sType = "خصوصي"
                    Case 1
                        sType = "دولتي"
                    Case 2
                        sType = "نيمه خصوصي"
                    Case 3
                        sType = "ساير"
                    Case -1
                        sType = ""
                    Case Else
                        sType = ""
                End Select

                Dim r1(4) As String
                ' The first column is a running row number starting at 1, not a value from the
                ' result.
                r1(0) = (i + 1)
                r1(1) = cmbU.SelectedItem
                r1(2) = t(1)
                r1(3) = t(2)
                r1(4) = sType

                dg.Rows.Add(r1)

            Next
            lblRecNo1.Text = "تعدادرکوردها : " & i


            s = Split(l2, "~")
            'l2
            Dim r2(5) As String
            For i = 0 To UBound(s) - 1
                t = Split(s(i), "|")
                ' In this section field 5 holds the user code, used for the name lookup as above;
                ' fields 2 and 4 follow the same display rules as in Fill_dg1.
                cmbUCd.SelectedItem = t(5)
                r2(0) = t(0)
                r2(1) = t(1)
                r2(2) = IIf(t(2) = 1, "موقت", "دائم")
                r2(3) = t(3)
                r2(4) = IIf(t(2) = 2, "", t(4))
                r2(5) = cmbU.SelectedItem

                dg2.Rows.Add(r2)

            Next
            lblRecNo2.Text = "تعدادرکوردها : " & i


            Me.Cursor = Cursors.Default
            grpWait.Visible = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "bwLoad_RunWorkerCompleted", "", "", 7, 0, "", True, 0)

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Two rules are kept here: a row cannot stay checked while its type is blank, and a type
    ''' change is written to the database at once.
    ''' </summary>
    Private Sub dg_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellValueChanged

        Try
            ' Header cells raise the event with row -1, which has no cells to read.
            If e.RowIndex = -1 Then
                Exit Sub
            End If

            Select Case dg.Columns(e.ColumnIndex).Name.ToString
                Case "colCheckBox"
                    If Trim(dg.Rows(e.RowIndex).Cells("colCType").Value) = "" Then
                        If dg.Rows(e.RowIndex).Cells("colCheckBox").Value = True Then
                            ' Unchecking the box raises this event again, but that pass finds the
                            ' value False and does nothing.
                            dg.Rows(e.RowIndex).Cells("colCheckBox").Value = False
                            msg.ShowMessage(0, "لطفاً ابتدا نوع شرکت را تعیین نماييد ", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                            Exit Sub
                        End If
                    End If

                Case "colCType"
                    Dim c As New clsPersonnelAccess
                    ' Users without access level 2 on frmCompanyPerson can change the cell, but
                    ' nothing is saved.
                    If c.AccessType(sUserAccess, "frmCompanyPerson", 2) = False Then
                        Exit Sub
                    End If

                    With dg.Rows(e.RowIndex)

                        If Trim(.Cells("colCType").Value) = "" Then
                            msg.ShowMessage(0, "نوع شرکت را تعیین نماييد", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                            Exit Sub
                        End If

                        Dim cc As New clsGenaral
                        Dim iType As Integer
                        Select Case .Cells("colCType").Value
                            Case "خصوصي"
                                iType = 0
                            Case "دولتي"
                                iType = 1
                            Case "نيمه خصوصي"
                                iType = 2
                            Case "ساير"
                                iType = 3
                            Case Else
                                ' A label outside the four known ones is not saved.
                                Exit Sub
                        End Select

                        ' Writes the new type code straight to tblIMS_CompanyPerson for the row's
                        ' id, reusing the shared sResult.
                        sResult = cc.ExecuteQuery(iUserId, sConnect, "Update tblIMS_CompanyPerson set iCType=" & iType & " where  iId=" & CLng(.Cells("coliId").Value))
                        If sResult = "Error" Then
                            msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                            Exit Sub
                        End If

                    End With
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "dg_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)

        End Try

    End Sub

    Private Sub dg_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dg.DataError
        ' Only errors while committing an edit are handled; the exception text goes to the row's
        ' error text, and Cancel keeps the cell from taking the bad value.
        If e.Context = DataGridViewDataErrorContexts.Commit Then
            ' An invalid value has been entered, try to notify the user.
            dg.Rows(e.RowIndex).ErrorText = e.Exception.ToString
            e.Cancel = True
        End If

    End Sub

    Private Sub cmbUCd_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUCd.SelectedIndexChanged
        ' Keeps cmbU aligned with cmbUCd, which the code-to-name lookups in
        ' bwLoad_RunWorkerCompleted depend on.
        cmbU.SelectedIndex = cmbUCd.SelectedIndex
    End Sub

    Private Sub cmbU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        cmbUCd.SelectedIndex = cmbU.SelectedIndex
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()

    End Sub


    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Dim i As Integer
        For i = 0 To dg.RowCount - 1
            ' Rows with no type are skipped, matching the rule in dg_CellValueChanged that such
            ' rows cannot be checked.
            If dg.Rows(i).Cells("colCType").Value <> "" Then
                dg.Rows(i).Cells("colCheckBox").Value = chkAll.Checked
            End If
        Next

    End Sub

    Private Sub dg_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellContentClick

    End Sub
End Class
