' Listens on a UDP port on a background worker and shows each received datagram as text in a list,
' with a running byte count. Load takes the port from the command line and starts the worker. The
' worker thread binds a UdpClient, blocks on Receive, and passes status (progress 0 or -1) and
' message text (progress 1) to bw_ProgressChanged, which updates the controls on the UI thread.
' Pause sets m_stop and closes the shared client so the blocked Receive fails. The worker loop
' then ends and RunWorkerCompleted re-enables Start. Received lines can be cleared or saved to a
' text file.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO

Public Class frmMain
    ''' <summary>
    ''' Default port, replaced in Load when the command line parses as an integer; PortNumber reads
    ''' and writes the same field.
    ''' </summary>
    Protected m_nPort As Integer = 2001
    Protected m_ep As IPEndPoint
    Protected m_stop As Boolean = False
    ''' <summary>
    ''' Running total of received bytes, shown after each message and reset to zero by Pause.
    ''' </summary>
    Protected m_nRecBytes As ULong
    Private m_byte() As Byte
    ''' <summary>
    ''' Shared by both threads: the worker creates and reads it, and Pause closes it to break out of
    ''' a blocked Receive.
    ''' </summary>
    Private nd As UdpClient = Nothing

    Public Property PortNumber() As Integer
        Get
            Return m_nPort
        End Get
        Set(ByVal value As Integer)
            m_nPort = value
        End Set
    End Property

    Private Sub frmMain_FormClosing(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        Try
            btnPause_Click(Me, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object,
                                   ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Command() gives the raw argument text, so "3000" selects port 3000, while "abc" or
            ' "3000 x" fails TryParse and leaves 2001.
            Dim sCmd As String = Command()
            If (sCmd.Length > 0) Then
                Dim nPort As Integer = 2001
                If (Integer.TryParse(sCmd, nPort)) Then
                    m_nPort = nPort
                End If
            End If
            Me.Text = "Norvivex UDP Watcher port " + m_nPort.ToString
            m_ep = New IPEndPoint(IPAddress.Broadcast, m_nPort)
            btnStart_Click(Me, Nothing)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub bw_DoWork(ByVal sender As System.Object, _
                     ByVal e As System.ComponentModel.DoWorkEventArgs) _
                Handles bw.DoWork
        Try
            ' A pass of ListenToUDP returns only when its receive loop exits or throws; the
            ' half-second sleep spaces out rebind attempts after a failure.
            While (Not e.Cancel AndAlso _
                    Not bw.CancellationPending AndAlso _
                        m_stop = False)
                ListenToUDP(e)
                System.Threading.Thread.Sleep(500)
            End While
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListenToUDP(ByRef e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim str As String = ""
            Try
                ' A new client is bound on every pass and kept open, receiving datagrams until a
                ' stop is requested.
                nd = New UdpClient(m_nPort)
                bw.ReportProgress(0, "Connet to UDP port(" + m_nPort.ToString + "): successfully. ")
            Catch ex As Exception
                bw.ReportProgress(-1, "Can not Connet to UDP port(" + m_nPort.ToString + ") : " + ex.Message)
            End Try

            Try
                nd.ExclusiveAddressUse = False
            Catch ex As Exception

            End Try

            ' Receive overwrites m_ep with each datagram's sender, so this starting value does not
            ' limit which senders are accepted.
            If (My.Computer.Network.IsAvailable = False) Then
                m_ep = New IPEndPoint(IPAddress.Loopback, m_nPort)
            Else
                m_ep = New IPEndPoint(IPAddress.Broadcast, m_nPort)
            End If

            Do While (Not m_stop)
                m_byte = nd.Receive(m_ep)
                Try
                    m_nRecBytes += m_byte.Length
                Catch ex As Exception

                End Try
                ' ASCII decoding turns any byte above 127 into '?'.
                str = System.Text.Encoding.ASCII.GetString(m_byte)
                bw.ReportProgress(1, str)
            Loop

            Try
                nd.Close()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    Private Sub bw_ProgressChanged(ByVal sender As System.Object, _
                                   ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                        Handles bw.ProgressChanged
        Try
            ' Progress 0 is a normal status shown in black and a negative value is an error shown
            ' in red; a positive value carries a message for the list.
            If (e.ProgressPercentage <= 0) Then
                lblStatus.Text = e.UserState
                If (e.ProgressPercentage < 0) Then
                    lblStatus.ForeColor = Color.Red
                Else
                    lblStatus.ForeColor = Color.Black
                End If
            Else
                ' This handler runs on the UI thread, so the list and labels can be touched
                ' directly.
                SyncLock (lv)
                    Try
                        lv.Items.Add(e.UserState)
                    Catch ex As Exception

                    End Try
                End SyncLock
                lblRecbytes.Text = m_nRecBytes.ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' The IsBusy check keeps a second worker from starting; each start clears previously
            ' received messages.
            If (Not bw.IsBusy) Then
                m_stop = False
                lblStatus.Text = "Start connecting to " + m_nPort.ToString
                ClearListViewItem()
                bw.RunWorkerAsync()
                Me.btnPause.Enabled = True
                Me.Button1.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnPause.Click
        Try
            ' The flag is set before Close so that, when the closed client makes Receive throw,
            ' both loops see m_stop and exit instead of binding again.
            m_stop = True
            m_nRecBytes = 0
            nd.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As System.Object, _
                                      ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                Handles bw.RunWorkerCompleted
        ' Raised once the worker loop has ended, so Start can safely run the worker again.
        Me.btnPause.Enabled = False
        Me.Button1.Enabled = True
        lblStatus.Text = "Connection closed."
    End Sub

    Private Sub btnClearWithButtom_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            If (MsgBox("Are you sure you want to clear all received massages?", _
                        MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                Exit Sub
            End If
            ClearListViewItem()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearListViewItem()
        SyncLock (lv)
            Try
                lv.Items.Clear()
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If (SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
                SaveInFile(SaveFileDialog1.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SaveInFile(ByVal sFileName As String)
        Try
            ' The False argument overwrites an existing file rather than appending to it.
            Dim objSR As StreamWriter = Microsoft.VisualBasic.FileIO.FileSystem.OpenTextFileWriter(sFileName, False)
            For ii As Integer = 0 To lv.Items.Count - 1
                Try
                    ' Each list item goes on its own line; an item that fails to write is skipped
                    ' and the rest are still saved.
                    objSR.WriteLine(lv.Items(ii))
                Catch ex As Exception

                End Try
            Next
            objSR.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
