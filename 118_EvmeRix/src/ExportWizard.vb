''' <summary>
''' A three-step export wizard whose Next and Back buttons move between the welcome, settings and
''' detail panels by position. Finish creates a WabManager, connects it to the chosen SQL server and
''' runs its Export on a BackgroundWorker. While the worker runs, a timer on the UI thread drains
''' the manager's mproccessed queue into the grid, the counter and the progress bar. The shared
''' state is the panel index, the mwab instance and the running counter, and Finish must run before
''' the timer or worker have anything to do.
''' </summary>
Public Class ExportWizard
    ''' <summary>
    ''' The panels are held in step order, so the value of index is the position of the one visible
    ''' panel.
    ''' </summary>
    Dim pnlArray As New ArrayList
    Dim index As Short = 0
    Dim pnlcount = 3
    Public LogFilepath As String = ""
    ''' <summary>
    ''' The detail panel's designer height is captured in the constructor and used later by
    ''' chkDetail to restore the form size.
    ''' </summary>
    Dim mheight As Integer
    Dim mfrmAbout As New frmAboutBox
    Private WithEvents mwab As WabManager
    Private counter As Integer = 0

    Private Sub chkLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLog.CheckedChanged
        rbAll.Enabled = chkLog.Checked
        rbError.Enabled = chkLog.Checked
        lblLogfileLocation.Enabled = chkLog.Checked
        lbllocation.Enabled = chkLog.Checked
    End Sub

    ''' <summary>
    ''' Choosing the shared option clears sfdExport.FileName, so the export later receives an empty
    ''' path instead of a file.
    ''' </summary>
    Private Sub rbshare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbshare.CheckedChanged
        txtWabFile.Enabled = Not rbshare.Checked
        btnBrowse.Enabled = txtWabFile.Enabled
        ' When no path has been typed, Next is enabled only while the shared option is checked.
        If txtWabFile.Text = "" Then
            btnNext.Enabled = rbshare.Checked
        End If
        If rbshare.Checked = True Then
            sfdExport.FileName = ""
        End If
    End Sub
    Public Sub New(ByVal logPath As String, ByVal Server As String)

        ' This call is required by the designer.
        InitializeComponent()
        pnlWellCome.Visible = True
        pnlSettings.Visible = False
        pnlDetail.Visible = False
        ' The order of these additions defines the index mapping: 0 is welcome, 1 is settings and
        ' 2 is detail.
        pnlArray.Add(pnlWellCome)
        pnlArray.Add(pnlSettings)
        pnlArray.Add(pnlDetail)


        LogFilepath = logPath
        lblLogfileLocation.Text = LogFilepath
        mheight = pnlDetail.Height
        lblServerName.Text = Server
        mainExport = Me

    End Sub
    ''' <summary>
    ''' Next needs either a file path or the shared option. For example, moving from index 0 to 1
    ''' shows pnlSettings and disables Next again until a path is chosen or typed.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If txtWabFile.Text = "" And rbshare.Checked = False Then
            MsgBox("Please Choose a wab file or select Sahred Contact")
            Exit Sub
        End If
        index = index + 1
        If index = 1 Then btnNext.Enabled = False
        If btnBack.Enabled = False Or btnBack.Visible = False Then
            btnBack.Enabled = True
            btnBack.Visible = True
        End If
        ' Exactly the panel whose position equals index is left visible, and the other two are
        ' hidden.
        For i = 0 To 2
            If i = index Then
                pnlArray.Item(i).visible = True
            Else
                pnlArray.Item(i).visible = False
            End If
        Next
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        index = index - 1

        ' At the first step there is nowhere to go back to, so Back is disabled there.
        If index = 0 Then btnBack.Enabled = False
        If btnNext.Enabled = False Then btnNext.Enabled = True
        For i = 0 To 2
            If i = index Then
                pnlArray.Item(i).visible = True
            Else
                pnlArray.Item(i).visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The timer is started before the worker so that queued reports are picked up as soon as they
    ''' appear. If the server connection throws, a message is shown and the method exits before the
    ''' worker starts.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Try
            mwab = New WabManager
            mwab.LogFilePath = LogFilepath
            ExportWizard_Resize(Nothing, Nothing)
            Timer1.Enabled = True
            Try

                btnNext.Enabled = False
                btnBack.Enabled = False
                mwab.ConnectToSqlServer(lblServerName.Text)
                If Not rbshare.Checked Then sfdExport.FileName = txtWabFile.Text
                bkwExport.RunWorkerAsync()
                btnFinish.Enabled = False
                btnStop.Select()
                Me.MaximizeBox = True
                Me.MinimizeBox = True


            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        Catch ex As System.Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        pnlDetail.BringToFront()
        pnlDetail.Visible = True
        ' The form is grown to fit the detail checkbox plus twice its height and a 100-pixel
        ' margin.
        Me.Height = chkDetail.Bottom + (chkDetail.Height * 2) + 100
    End Sub

    Private Sub ExportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        pnlArray.Item(0).visible = True
        pnlArray.Item(1).visible = False
        pnlArray.Item(2).visible = False
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If sfdExport.ShowDialog = DialogResult.OK Then
            txtWabFile.Text = sfdExport.FileName
            btnNext.Enabled = True
            btnNext.Select()
        End If
    End Sub

    Private Sub txtWabFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWabFile.TextChanged
        If btnNext.Enabled = False Then btnNext.Enabled = True
    End Sub

    Private Sub chkDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDetail.CheckedChanged
        If chkDetail.Checked Then
            ' When checked, the form takes the saved detail height plus the border and title-bar
            ' difference between Height and ClientSize.Height. When unchecked, the form is trimmed
            ' to just above the grid.
            Me.Height = mheight + (Me.Height - Me.ClientSize.Height)
        Else
            Me.Height = dgvDetail.Top + chkDetail.Height + 10
        End If
    End Sub
    Private Sub bkwExport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkwExport.DoWork
        If mwab IsNot Nothing Then
            ' Finish copies the text box path into FileName; the shared-book option clears it, so
            ' Export then receives an empty path.
            mwab.Export(sfdExport.FileName)
            ' Cancellation is read here only after Export has returned.
            e.Cancel = bkwExport.CancellationPending
        End If
    End Sub
    Delegate Sub ProccessOnrow(ByVal Contact As ExportReport, ByVal success As Boolean, ByVal index As Integer)

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is switched off while the queue is drained so that ticks cannot overlap, and
        ' it is switched back on at the end.
        Timer1.Enabled = False

        Try
            If mwab Is Nothing Then
                Timer1.Enabled = False
                Return
            End If
            While mwab.mproccessed.Count > 0

                ' On the first pending report the progress bar is set up with Totalrows as its
                ' maximum, and the tick returns without dequeuing. Consumption begins on the next
                ' tick.
                If pgbCount.Visible = False Then
                    lblproccess.Visible = False
                    pcbwait.Visible = False
                    pgbCount.Visible = True
                    pgbCount.Maximum = mwab.Totalrows
                    Timer1.Enabled = True
                    Return
                End If
                Dim rep As ExportReport = mwab.mproccessed.Dequeue
                counter += 1
                lblCount.Text = counter.ToString
                ' A true Status shows image 0 and a false one shows image 1.
                dgvDetail.Rows.Add(IIf(rep.Status, ImageList1.Images.Item(0), ImageList1.Images.Item(1)), rep.dispalyName, rep.Description)
                pgbCount.Value += 1

            End While
            ' Polling stops for good once the queue is empty and the worker is no longer busy.
            If bkwExport.IsBusy = False Then Timer1.Enabled = False : Return
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Timer1.Enabled = True

    End Sub

    Private Sub bkwExport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkwExport.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        ElseIf e.Cancelled Then
            MsgBox("Export canceled!")
        Else
            MsgBox("Export finished.", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub bkwExport_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bkwExport.ProgressChanged
        Debug.Print(e.ProgressPercentage.ToString)
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' CancelAsync only raises CancellationPending. The worker reports the run as cancelled
        ' only if that flag is set when Export returns.
        bkwExport.CancelAsync()
    End Sub

    Private Sub ExportWizard_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The layout is derived from the form height. For example, a 500-pixel form with a
        ' 40-pixel button panel puts flpnl.Top at 400 and makes pnlSettings 400 pixels high.
        flpnl.Top = Me.Height - flpnl.Height - 60
        pnlSettings.Width = Me.Width - 50
        pnlSettings.Height = flpnl.Top
        dgvDetail.Width = pnlDetail.Width
        dgvDetail.Height = pnlSettings.Height - 20 - dgvDetail.Top

    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        mfrmAbout.Show()
    End Sub
    ''' <summary>
    ''' A single server dialog instance is reused across clicks, and its text is copied only when it
    ''' returns OK.
    ''' </summary>
    Dim frmChServer As New frmChooseServer
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        If frmChServer.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lblServerName.Text = frmChServer.ServerNameMTB.Text
        End If
    End Sub
End Class
