' A three-step wizard form gathers an import source (a chosen wab file or the shared-contact
' option), log settings and a server name, then runs the import on a BackgroundWorker through a
' WabManager. Next and Back move a shared index over the three panels held in pnlArray, showing
' only the panel at that index. Finish builds the manager, connects it to the server shown in
' lblServerName, puts the file path into the open-file dialog and starts the worker, whose DoWork
' reads that path. While the worker runs, a timer on the UI thread drains the manager's queue of
' ImportReport items into the detail grid and progress bar.
Imports System.ComponentModel
Imports System.Globalization
Public Class ImportWizard
    Private mLogFilepath As String = ""
    Private mServer As String
    Private mUserId As Integer = 1
    ''' <summary>
    ''' Persian-calendar date packed as yyyymmdd, set in Load and handed to the WabManager on
    ''' Finish.
    ''' </summary>
    Private mPersianDate As Integer
    Private pnlArray As New ArrayList
    ''' <summary>
    ''' Position of the visible panel in pnlArray: 0 welcome, 1 settings, 2 detail.
    ''' </summary>
    Private index As Short = 0
    Private pnlcount = 3
    ''' <summary>
    ''' Full form height captured in the constructor, restored when the detail check box is ticked.
    ''' </summary>
    Private mheight As Integer
    Private mfrmabout As New frmAboutBox
    Private WithEvents mwab As WabManager

    ''' <summary>
    ''' Running total of reports dequeued across all timer ticks, shown in lblCount.
    ''' </summary>
    Private counter As Integer = 0

    Dim frmchserver As New frmChooseServer
    '=================
    'Properties
    '=================

    Public Property PersianDate() As Integer
        Get
            Return mPersianDate
        End Get
        Set(ByVal value As Integer)
            mPersianDate = value
        End Set
    End Property
    Public Property UserId()
        Get
            Return mUserId
        End Get
        Set(ByVal value)
            mUserId = value
        End Set
    End Property
    Public Property LogFilepath() As String
        Get
            Return mLogFilepath
        End Get
        Set(ByVal value As String)
            mLogFilepath = value
        End Set
    End Property
    Private Sub chkLog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLog.CheckedChanged
        rbAll.Enabled = chkLog.Checked
        rbError.Enabled = chkLog.Checked
        lblLogfileLocation.Enabled = chkLog.Checked
        lbllocation.Enabled = chkLog.Checked
    End Sub

    ''' <summary>
    ''' In shared mode the dialog's FileName is cleared and Finish does not refill it, so DoWork
    ''' passes an empty name; Next follows this option only while the path box is empty.
    ''' </summary>
    Private Sub rbshare_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbshare.CheckedChanged
        txtWabFile.Enabled = Not rbshare.Checked
        btnBrowse.Enabled = txtWabFile.Enabled
        If txtWabFile.Text = "" Then
            btnNext.Enabled = rbshare.Checked
        End If
        If rbshare.Checked Then
            ofdlgImport.FileName = ""
        End If

    End Sub

    Private Sub chkDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDetail.CheckedChanged
        If chkDetail.Checked Then
            Me.Height = mheight
        Else
            ' Collapsed height keeps the form just tall enough to show the check box below the
            ' grid's top edge.
            Me.Height = dgvDetail.Top + chkDetail.Height + 10
        End If
    End Sub


    ''' <summary>
    ''' From index 1 Next is disabled, so the settings panel is the last step reached this way and
    ''' Finish takes over.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If txtWabFile.Text = "" And Not rbshare.Checked Then
            MsgBox("Please Choose a wab file or select Sahred Contact")
            Exit Sub
        End If

        index += 1
        If index = 1 Then
            btnNext.Enabled = False
        End If
        If btnBack.Enabled = False Or btnBack.Visible = False Then
            btnBack.Enabled = True
            btnBack.Visible = True
        End If

        For i As Short = 0 To 2
            If i = index Then
                pnlArray(i).visible = True
            Else
                pnlArray(i).visible = False
            End If
        Next

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Back at index 0 is disabled, which keeps index from going below the first panel.
        index -= 1
        If index = 0 Then
            btnBack.Enabled = False
        End If
        If btnNext.Enabled = False Then
            btnNext.Enabled = True
        End If
        For i As Short = 0 To 2
            If i = index Then
                pnlArray(i).visible = True
            Else
                pnlArray(i).visible = False
            End If
        Next

    End Sub


    ''' <summary>
    ''' Order matters: the log path is set before connecting, and FileName is filled before
    ''' RunWorkerAsync because the worker reads it. If either Try fails, the message is shown and
    ''' the detail panel stays hidden.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        Try
            mwab = New WabManager(UserId, PersianDate)
            mwab.LogFilePath = Me.LogFilepath
            ImportWizard_Resize(Nothing, Nothing)
            Timer1.Enabled = True
            Try
                btnNext.Enabled = False
                btnBack.Enabled = False
                mwab.ConnectToSqlServer(lblServerName.Text)
                If Not rbshare.Checked Then ofdlgImport.FileName = txtWabFile.Text
                bkwImport.RunWorkerAsync()

                btnFinish.Enabled = False

                MaximizeBox = True
                MinimizeBox = True


                btnStop.Select()

            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try


        ' Reached only when the worker was started; switches to the detail panel and enlarges the
        ' form for the grid.
        Me.pnlDetail.BringToFront()
        pnlDetail.Visible = True

        Me.Height = chkDetail.Bottom + chkDetail.Height * 2 + 100

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If ofdlgImport.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtWabFile.Text = ofdlgImport.FileName
            btnNext.Enabled = True
            btnNext.Select()
        End If
    End Sub

    ''' <summary>
    ''' Only raises CancellationPending; DoWork reads that flag after mwab.Import returns.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        bkwImport.CancelAsync()
    End Sub

    Private Sub bkwImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkwImport.RunWorkerCompleted
        ' Cancellation is checked before Error, so a cancelled run reports only the cancel
        ' message.
        If e.Cancelled = True Then
            MsgBox("Import canceled!")
        ElseIf Not (e.Error Is Nothing) Then
            MsgBox(e.Error.Message)
        Else
            MsgBox("Import finished.", MsgBoxStyle.Information)

        End If
    End Sub

    Private Sub bkwImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkwImport.DoWork
        If Not (mwab Is Nothing) Then
            ' Runs on the worker thread. The dialog's FileName is passed; Finish copies the text
            ' box path into it before the worker starts.
            mwab.Import(Me.ofdlgImport.FileName)
            ' Setting e.Cancel makes RunWorkerCompleted see Cancelled when Stop was pressed during
            ' the import.
            e.Cancel = bkwImport.CancellationPending
        End If
    End Sub

    Private Sub bkwImport_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bkwImport.ProgressChanged
        Debug.Print(e.ProgressPercentage.ToString)

    End Sub

    ''' <summary>
    ''' Panels are added in the order 0, 1, 2 that index uses; the server name goes into the label
    ''' that Finish connects to.
    ''' </summary>
    Sub New(ByVal LogFilePath As String, ByVal Server As String, Optional ByVal iUserId As Integer = 1)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.pnlWellCome.Visible = True
        pnlSettings.Visible = False
        pnlDetail.Visible = False
        pnlArray.Add(pnlWellCome)
        pnlArray.Add(pnlSettings)
        pnlArray.Add(pnlDetail)
        Me.LogFilepath = LogFilePath
        Me.lblLogfileLocation.Text = LogFilepath
        mheight = Me.Height
        lblServerName.Text = Server
        mainImport = Me
        mUserId = iUserId


    End Sub


    Private Sub ImportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlArray(0).visible = True
        pnlArray(1).visible = False
        pnlArray(2).visible = False

        Try
            ' Packs year, month and day into one number, e.g. year 1390, month 5, day 7 gives
            ' 1390*100+5 = 139005, then 139005*100+7 = 13900507.
            Dim pc As New PersianCalendar
            Dim temp As Integer = pc.GetYear(Now)
            temp *= 100
            temp += pc.GetMonth(Now)
            temp *= 100
            temp += pc.GetDayOfMonth(Now)
            mPersianDate = temp
        Catch ex As Exception
            mPersianDate = 13851223
        End Try
    End Sub

    ''' <summary>
    ''' Any edit, including clearing the box, re-enables Next; btnNext_Click rejects an empty path
    ''' when shared mode is off.
    ''' </summary>
    Private Sub txtWabFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWabFile.TextChanged

        If btnNext.Enabled = False Then
            btnNext.Enabled = True
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped while draining so a long drain cannot overlap the next tick; it is
        ' restarted at the end unless the worker has finished or there is no manager.
        Timer1.Enabled = False
        Try
            If Not (mwab Is Nothing) Then
                If Not (mwab.mproccessed Is Nothing) Then
                    Do While (mwab.mproccessed.Count > 0)

                        If Me.pgbCount.Visible = False Then
                            pgbCount.Visible = True
                            ' The maximum is set once, when the first report arrives, from the
                            ' manager's row total.
                            pgbCount.Maximum = (mwab.Totalrows)
                        End If
                        Dim rep As ImportReport = CType(mwab.mproccessed.Dequeue, ImportReport)
                        counter += 1
                        lblCount.Text = counter.ToString

                        ' Image 0 marks a successful report, image 1 a failed one.
                        Me.dgvDetail.Rows.Add(IIf(rep.Status, ImageList1.Images(0), ImageList1.Images(1)), rep.dispalyName, rep.Description)
                        ' Only reports whose name matches their contact's display name advance the
                        ' bar, so other reports appear in the grid without moving it.
                        If rep.dispalyName = rep.Contact.DisplayName Then
                            pgbCount.Value += 1
                        End If

                    Loop
                    ' Stops polling only after the queue is empty and the worker is idle, so
                    ' reports queued before completion are still shown.
                    If Not (bkwImport.IsBusy) Then
                        Timer1.Enabled = False
                        Exit Sub
                    End If
                End If
            Else
                Timer1.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Also reached after an exception or when the queue is Nothing, so polling continues in
        ' those cases.
        Timer1.Enabled = True
    End Sub

    Private Sub ImportWizard_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The button panel sits 60 pixels above the form's bottom; the settings panel fills the
        ' space above it and the grid fills that height less 20 below its own top.
        flpnl.Top = Me.Height - flpnl.Height - 60

        pnlSettings.Width = Me.Width - 50
        pnlSettings.Height = flpnl.Top
        dgvDetail.Width = pnlDetail.Width
        dgvDetail.Height = pnlSettings.Height - 20 - dgvDetail.Top
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        mfrmabout.Show()
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' On OK the chosen name replaces the label text that Finish passes to ConnectToSqlServer.
        If frmchserver.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.lblServerName.Text = frmchserver.ServerNameMTB.Text
        End If
    End Sub
End Class
