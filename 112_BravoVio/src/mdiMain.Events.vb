' Code-behind of mdiMain: the handlers that work within the main window. The menu items that open
' plug-in parts get their handlers when those parts build.
Partial Public Class mdiMain

    Private Sub mdiMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lblUId.Text = iUserId
        Dim tSql As New DalteZa.clsSQL
        iFarsiDate = Val(Replace(tSql.SQLDateP(iUserId, sConnect), "/", ""))
        Timer1_Tick(Nothing, Nothing)
        Timer1.Enabled = True
        Timer2.Enabled = True
    End Sub

    Private Sub mdiMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Status bar: system name, user, active form, date and time, each as chosen in the View menu.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Dim s As String = ""
        If SysNameToolStripMenuItem.Checked Then s &= My.Application.Info.Description & "   "
        If UserNameToolStripMenuItem.Checked Then s &= chUserName & "   "
        If ActiveFormToolStripMenuItem.Checked AndAlso ActiveMdiChild IsNot Nothing Then s &= ActiveMdiChild.Text & "   "
        If DateToolStripMenuItem.Checked Then s &= iFarsiDate.ToString("####/##/##") & "   "
        If TimeToolStripMenuItem.Checked Then s &= Now.ToString("HH:mm:ss")
        ToolStripStatusLabel.Text = s
    End Sub

    ''' <summary>
    ''' Every 30 s: shows the reminders that are due (the ones frmAlarm marks as seen).
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        If m_frmAlarm IsNot Nothing AndAlso Not m_frmAlarm.IsDisposed Then Exit Sub
        Dim sDate As String = iFarsiDate.ToString("####/##/##")
        Dim sRes As String = New DalteZa.clsGenaral().GeneralQuery_asM(iUserId, sConnect, "select chAlarmDate M1, chDes M2 from tblIMS_Work where (iUserId = " & iUserId & _
            " AND bDelete = 0 AND chAlarmDate <> '' AND chAlarmDate < '" & sDate & "' AND bAlarmSee = 0) or (iUserId = " & iUserId & " AND bDelete = 0 AND chAlarmDate = '" & sDate & "' And chAlarmTime='' AND bAlarmSee = 0)", 2)
        If sRes = "Z1" Or sRes = "Error" Or sRes = "" Then Exit Sub
        m_frmAlarm = New frmAlarm
        m_frmAlarm.lblMsg.Text = Replace(Replace(sRes, "|", " : "), "~", vbCrLf)
        m_frmAlarm.Show()
    End Sub

    Private Sub toolColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then Me.BackColor = ColorDialog1.Color
    End Sub

    Private Sub toolNoteBook_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolNoteBook.Click, btnNoteBook.Click
        Dim f As New frmNoteBook With {.MdiParent = Me}
        f.Show()
    End Sub

    Private Sub toolSendMsg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolSendMsg.Click
        If m_frmMsg Is Nothing OrElse m_frmMsg.IsDisposed Then m_frmMsg = New frmMsg With {.MdiParent = Me}
        m_frmMsg.Show()
    End Sub

    Private Sub toolAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolAbout.Click
        If m_frmAbout Is Nothing OrElse m_frmAbout.IsDisposed Then m_frmAbout = New frmAbout
        m_frmAbout.ShowDialog()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarToolStripMenuItem.Click
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatusBarToolStripMenuItem.Click
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub toolSCript_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles toolSCript.SelectedIndexChanged
        MenuStrip.Dock = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}(toolSCript.SelectedIndex)
    End Sub

    Private Sub toolOpacity_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles toolOpacity.SelectedIndexChanged
        Opacity = Val(toolOpacity.Text) / 100
    End Sub
End Class
