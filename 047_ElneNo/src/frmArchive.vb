' Archives files listed in a grid of data rows into a chosen folder, and can then delete them from
' the database and from storage. Init stores the grid, its row array and whether only selected
' rows count. The Archive button builds a clsAccessMgr for the target folder and starts the
' background worker with the delete choice. DoWork copies each row's file, logs the action, marks
' the record archived and, if asked, deletes it from the database and then the file. Every step
' posts a TProgress to ProgressChanged, which adds a coloured log line and advances the bar.
Imports System.IO
Imports System.Globalization
Imports LordeNix
Imports System.ComponentModel

Public Class frmArchive
    ''' <summary>
    ''' Names the step a progress entry describes; its name is printed before the file name in the
    ''' log list.
    ''' </summary>
    Private Enum enmAction As Short
        CopyFile = 0
        DeleteFromDataBase
        Insert
        DeleteFile

    End Enum
    ''' <summary>
    ''' One report handed from the worker to the UI thread as UserState; sDes is passed to the copy
    ''' and delete routines before being set to the shown text.
    ''' </summary>
    Private Structure TProgress
        Dim tStatus As TArchiveState
        Dim sFilename As String
        Dim sDes As String
        Dim Action As enmAction
    End Structure
    ''' <summary>
    ''' Switches the layout to right-to-left and sets the Persian captions; the volume labels are
    ''' blanked.
    ''' </summary>
    Public Sub ChangeUI()

        TableLayoutPanel1.RightToLeft = Windows.Forms.RightToLeft.Yes
        lblcRecordCount.Text = "تعداد رکوردهای انتخاب شده:"
        lblcVolum.Text = ""
        btnPath.Text = "تغییر مسیر"
        lblVolum.Text = ""
        lblcPath.Text = "مسیر آرشیو:"
        btnDefault.Text = "مسیر پیش فرض"
        btnArchive.Text = "شروع آرشیو گیری"
        btnStopArchive.Text = "پایان آرشیو گیری"
        chkDel.Text = "همراه با پاک کردن از بانک اصلی"
        colAction.Text = "عملیات"
        colStatus.Text = "وضعیت"
        Me.Text = "آرشیو"
    End Sub
    ''' <summary>
    ''' Takes the segment after the last backslash, then the text before its first dot, e.g.
    ''' "D:\rec\a.b.wav" gives "a".
    ''' </summary>
    Private Function GetFileName(ByVal s As String) As String

        Dim ar() As String = s.Split(New Char() {"\"})
        Dim sStr As String = ar(ar.Length - 1)
        ar = sStr.Split(New Char() {"."})
        Return ar(0)
    End Function
    ''' <summary>
    ''' Runs on the worker thread; e.Argument carries the delete checkbox value, and the grid is
    ''' read only for row indexes while all data comes from m_ar.
    ''' </summary>
    Private Sub bwArchive_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwArchive.DoWork
        Dim Stat As TArchiveState = TArchiveState.Error

        Dim i As Integer = 0
        Dim j As Integer
        ' Same selected/all choice as Init, so the row count matches the progress bar maximum set
        ' there.
        If m_bSelected Then
            i = m_dgv.SelectedRows.Count
        Else
            i = m_dgv.Rows.Count
        End If
        j = 0
        For index As Integer = 0 To i - 1 Step 1
            If m_bSelected Then
                ' The grid row's Index is used to pick the data row, so m_ar must line up with the
                ' grid's rows.
                j = m_dgv.SelectedRows.Item(index).Index
            Else
                j = m_dgv.Rows.Item(index).Index
            End If

            ' s is typed Object, so the Split below is bound at run time.
            Dim s As Object = m_ar(j)("Path")
            Dim sFilePath As String = clsFileInfo.GetFilePath(s)
            Dim sFileName As String = GetFileName(s)
            Dim ar() As String = s.Split(".")
            Dim sFileExt As String = ar(ar.Length - 1)
            Try
                ' Cancellation is checked only before each row, so a row already started finishes
                ' first; setting e.Cancel lets RunWorkerCompleted report a stop.
                If e.Cancel Then
                    Exit For
                End If
                If bwArchive.CancellationPending Then
                    e.Cancel = True
                    Exit For
                End If
                Dim tProg As New TProgress
                tProg.Action = enmAction.CopyFile
                If ar.Length = 0 Then
                Else

                    ' tProg.sDes is handed to the copy so later checks can keep its text or fall
                    ' back to a default when it stays empty.
                    If m_arch.CopyFile(sFilePath, sFileName, tProg.sDes) Then

                        Stat = TArchiveState.Success
                        Try
                            ' A failure to write the played log is swallowed so it never stops the
                            ' archive of this row.
                            m_pl.AddPlayedLogs(m_ar(j)("CallId").ToString, False, enmCallInfoActionType.Archive, "")
                        Catch ex As Exception
                        End Try
                        If Stat = TArchiveState.Success Then
                            ' The record is marked archived with the copy's sDes text; only on
                            ' success is the row reported and possibly deleted.
                            If m_CallInfo.UpdateArchived(m_ar(j)("CallId").ToString, tProg.sDes) = TArchiveState.Success Then
                                tProg.tStatus = TArchiveState.Success
                                tProg.sDes = "Success"
                                tProg.sFilename = s
                                bwArchive.ReportProgress(index, tProg)
                                ' With deleting chosen, two more entries follow for this row:
                                ' database removal, then file removal.
                                If CBool(e.Argument) Then
                                    tProg = New TProgress
                                    tProg.Action = enmAction.DeleteFromDataBase
                                    tProg.sFilename = s
                                    ' Its return value, not the entry's status, decides below
                                    ' whether the file may be removed.
                                    Dim tDelUaSp As TArchiveState = m_CallInfo.UpdateDelted(m_ar(j)("CallId").ToString, m_ar(j)("SecurityCartablId"), tProg.tStatus)
                                    bwArchive.ReportProgress(index, tProg)
                                    tProg = New TProgress
                                    tProg.Action = enmAction.DeleteFile
                                    tProg.sFilename = s
                                    ' The file is removed only when Lock is present, not 1, and
                                    ' the database delete succeeded; e.g. Lock = 1 with database
                                    ' success falls to the Select and shows "Locked", as does a
                                    ' null Lock.
                                    If m_ar(j)("Lock") IsNot DBNull.Value AndAlso m_ar(j)("Lock") <> 1 AndAlso tDelUaSp = TArchiveState.Success Then
                                        If m_arch.DeleteFile(sFilePath, tProg.sDes) Then
                                            tProg.sDes = "Success"
                                        End If
                                    Else
                                        ' Repeated and Error leave sDes as it is; other results
                                        ' get an explanation text.
                                        Select Case tDelUaSp
                                            Case TArchiveState.Success
                                                tProg.sDes = "Locked"
                                            Case TArchiveState.Repeated
                                            Case TArchiveState.Error
                                            Case TArchiveState.DelteInCatables
                                                tProg.sDes = "Not Last cartable or not access"
                                            Case TArchiveState.NotAccessToDeleting
                                                tProg.sDes = "Locked"
                                            Case Else
                                                tProg.sDes = "Locked"
                                        End Select

                                    End If
                                    bwArchive.ReportProgress(index, tProg)
                                End If
                            Else
                                ' Marking failed: an Error entry carries the copy's message, or
                                ' "Error" if there was none.
                                tProg.tStatus = TArchiveState.Error
                                If tProg.sDes = "" Then
                                    tProg.sDes = "Error"
                                End If
                                tProg.sFilename = s
                                bwArchive.ReportProgress(index, tProg)

                            End If


                        Else


                            If Stat = TArchiveState.Repeated Then
                                tProg.tStatus = Stat
                                tProg.sDes = "Repeated"
                                tProg.sFilename = s
                                bwArchive.ReportProgress(index, tProg)
                            Else
                                tProg.tStatus = TArchiveState.Error
                                If tProg.sDes = "" Then
                                    tProg.sDes = "Error"
                                End If
                                tProg.sFilename = s
                                bwArchive.ReportProgress(index, tProg)
                            End If

                        End If
                        ' Skips the copy-failure report below, which is reached only when the copy
                        ' returns False.
                        Continue For
                    End If
                End If

                ' Copy failed: reported as Error with the copy's message or the default text.
                tProg.tStatus = TArchiveState.Error
                If tProg.sDes = "" Then
                    tProg.sDes = "Can Not Copy File..."
                End If
                tProg.sFilename = s
                bwArchive.ReportProgress(index, tProg)

            Catch ex As Exception
                Dim tProg As New TProgress
                tProg.tStatus = TArchiveState.Error
                tProg.sDes = ex.Message
                tProg.sFilename = sFileName
                bwArchive.ReportProgress(index, tProg)
            End Try
        Next
    End Sub
    Private Function Delete(ByVal guid As String) As Boolean
        Try


        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Timestamp folder name built by btnDefault_Click; while it is non-empty, checkDefaultPath
    ''' creates the txtPath folder.
    ''' </summary>
    Private m_sDefaultPath As String = ""
    Private m_arch As clsAccessMgr
    Private m_CallInfo As clsRecordsArchive
    ''' <summary>
    ''' Data rows indexed by grid row Index; the Path, CallId, SecurityCartablId and Lock columns
    ''' are read.
    ''' </summary>
    Private m_ar As Data.DataRow() = Nothing
    Private m_dgv As DataGridView = Nothing
    Private m_bSelected As Boolean = False
    ''' <summary>
    ''' Created with the form and used by the worker to log each archived file.
    ''' </summary>
    Private m_pl As New clsPlayedLog

    ''' <summary>
    ''' Fills a default timestamp path as soon as the form opens.
    ''' </summary>
    Private Sub frmArchive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnDefault_Click(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Returns False when the grid is Nothing, leaving the stored grid and rows unchanged;
    ''' otherwise clears the log and resets the bar before storing them.
    ''' </summary>
    Public Function Init(ByRef dgv As DataGridView, ByRef ar As Array, ByVal bselected As Boolean) As Boolean
        chkDel.Checked = False
        If dgv Is Nothing Then
            Return False
        End If
        Dim i As Integer = 0
        If bselected Then
            i = dgv.SelectedRows.Count
        Else
            i = dgv.Rows.Count
        End If
        lblRecordCount.Text = i.ToString
        ' The maximum is set only above the minimum, e.g. 5 rows with Minimum 0 give Maximum 5;
        ' zero rows leave the old maximum.
        If i > pb.Minimum Then
            pb.Maximum = i
        End If
        Me.Text = "Archive:Compute Volume(0)"
        pb.Value = 0
        btnArchive.Enabled = False
        lv.Items.Clear()
        If m_CallInfo Is Nothing Then
            m_CallInfo = New clsRecordsArchive
        End If

        Try
            lblVolum.Text = "UnKnown"
        Catch ex As Exception
        End Try
        Me.Text = "Archive"
        m_dgv = dgv
        m_ar = ar
        m_bSelected = bselected
        btnArchive.Enabled = True


        Return True
    End Function
    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        Try
            ' Browsing starts at the Desktop; if the dialog is not accepted the path text is kept.
            fbd.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop

        Catch ex As Exception
        End Try

        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPath.Text = fbd.SelectedPath

        End If
    End Sub
    ''' <summary>
    ''' Creates the target folder only once a default name exists, which Load ensures; errors are
    ''' ignored here and show later as copy failures.
    ''' </summary>
    Private Sub checkDefaultPath()
        Try
            If m_sDefaultPath.Length > 0 Then
                If Not My.Computer.FileSystem.DirectoryExists(txtPath.Text) Then
                    My.Computer.FileSystem.CreateDirectory(txtPath.Text)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation only when deleting is chosen, needs a non-empty path, and refuses to
    ''' start while a run is busy.
    ''' </summary>
    Private Sub btnArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchive.Click
        checkDefaultPath()
        If chkDel.Checked Then
            If Not MsgBox("آیا برای پاک کردن رکوردها بعد از آرشیو مطمئن هستید؟", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Exit Sub
            End If

        End If
        If txtPath.Text.Length > 0 Then
            If Not bwArchive.IsBusy Then

                ' A new access manager per run so it targets the path currently in the box.
                m_arch = New clsAccessMgr(txtPath.Text)


                ' The checkbox value is passed as the argument so the worker never reads the
                ' control.
                bwArchive.RunWorkerAsync(chkDel.Checked)
                btnArchive.Enabled = False
                btnStopArchive.Visible = True
            End If
        Else
            MsgBox("لطفا مسیر آرشیو را انتخاب کنید")
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread; Value becomes index + 1 only while Maximum exceeds the index, e.g.
    ''' Maximum 5 and index 4 give 5, filling the bar on the last row.
    ''' </summary>
    Private Sub bwArchive_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwArchive.ProgressChanged
        '1-copy
        '2- delete from database
        '3- delete from storage
        Try
            If pb.Maximum > e.ProgressPercentage Then
                pb.Value = e.ProgressPercentage + 1
            End If

            If e.UserState Is Nothing Then

            Else
                Dim tPg As TProgress = e.UserState

                ' Entries without a file name are listed as "Unknown FileName"; colour is green
                ' for Success, orange for Repeated and red for any other status.
                If tPg.sFilename IsNot Nothing AndAlso tPg.sFilename.Length > 0 Then

                    Dim elv As New ListViewItem(tPg.Action.ToString & " " & tPg.sFilename)
                    elv.SubItems.Add(tPg.sDes)
                    If tPg.tStatus = TArchiveState.Success Then
                        elv.ForeColor = Color.Green
                    ElseIf tPg.tStatus = TArchiveState.Repeated Then
                        elv.ForeColor = Color.Orange

                    Else
                        elv.ForeColor = Color.Red
                    End If
                    lv.SuspendLayout()
                    lv.Items.Add(elv)
                    lv.ResumeLayout()
                Else

                    Dim elv As New ListViewItem("Unknown FileName")
                    elv.SubItems.Add(tPg.sDes)

                    If tPg.tStatus = TArchiveState.Success Then
                        elv.ForeColor = Color.Green
                    ElseIf tPg.tStatus = TArchiveState.Repeated Then
                        elv.ForeColor = Color.Orange

                    Else
                        elv.ForeColor = Color.Red
                    End If
                    lv.SuspendLayout()
                    lv.Items.Add(elv)
                    lv.ResumeLayout()
                End If

            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' e.Error is set only by exceptions outside the per-row Try; in every case the buttons return
    ''' to their idle state.
    ''' </summary>
    Private Sub bwArchive_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwArchive.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        ElseIf e.Cancelled Then
            MsgBox("آرشیو متوقف شد")
        Else
            MsgBox("آرشیو به پایان رسید")
        End If
        btnArchive.Enabled = True
        btnStopArchive.Visible = False
    End Sub

    Private Sub ClearLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearLogToolStripMenuItem.Click
        lv.Items.Clear()
    End Sub

    Private Sub btnStopArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopArchive.Click
        Try
            ' Only requests a stop; the loop sees CancellationPending at the start of its next
            ' row.
            bwArchive.CancelAsync()
        Catch ex As Exception
            MsgBox(ex.Message & " in Cancel Archive")
        End Try

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Builds the name from the Persian date and time: year minus 1300, then two-digit month, day,
    ''' hour and minute, e.g. 1402/7/3 14:05 gives "10207031405". The box is then disabled, but
    ''' btnPath can still replace its text.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        With New PersianCalendar
            m_sDefaultPath = (.GetYear(Now) - 1300).ToString _
                   & .GetMonth(Now).ToString("00") _
                   & .GetDayOfMonth(Now).ToString("00") _
                   & Now.Hour.ToString("00") _
                   & Now.Minute.ToString("00")
        End With

        txtPath.Text = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & m_sDefaultPath
        txtPath.Enabled = False
    End Sub

    Private Sub chkDel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDel.VisibleChanged

    End Sub

    Private Sub chkDel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDel.CheckedChanged

    End Sub
End Class
