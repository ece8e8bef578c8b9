Imports NorvivexShowVerion
Public NotInheritable Class SplashScreen1
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ApplicationTitle.Text = My.Application.Info.Description
        Copyright.Text = My.Application.Info.Copyright
        ' The local Version shadows the form's Version label, so Me.Version is needed to reach the
        ' label.
        Dim Version As New NorvivexShowVerion.Version
        Me.Version.Text = Version.VersionCaption("NorvivexLogIn")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Each tick shows the next lower-numbered picture and hides the previous one, running P20
        ' down to P0 as Tag goes 0 to 19. For example, Tag 3 shows P16 and hides P17. Past 19 no
        ' case matches, so the last picture stays while Tag keeps rising.
        Select Case Me.Tag
            Case 0
                P19.Visible = True : P20.Visible = False
            Case 1
                P18.Visible = True : P19.Visible = False
            Case 2
                P17.Visible = True : P18.Visible = False
            Case 3
                P16.Visible = True : P17.Visible = False
            Case 4
                P15.Visible = True : P16.Visible = False
            Case 5
                P14.Visible = True : P15.Visible = False
            Case 6
                P13.Visible = True : P14.Visible = False
            Case 7
                P12.Visible = True : P13.Visible = False
            Case 8
                P11.Visible = True : P12.Visible = False
            Case 9
                P10.Visible = True : P11.Visible = False
            Case 10
                P9.Visible = True : P10.Visible = False
            Case 11
                P8.Visible = True : P9.Visible = False
            Case 12
                P7.Visible = True : P8.Visible = False
            Case 13
                P6.Visible = True : P7.Visible = False
            Case 14
                P5.Visible = True : P6.Visible = False
            Case 15
                P4.Visible = True : P5.Visible = False
            Case 16
                P3.Visible = True : P4.Visible = False
            Case 17
                P2.Visible = True : P3.Visible = False
            Case 18
                P1.Visible = True : P2.Visible = False
            Case 19
                P0.Visible = True : P1.Visible = False
        End Select
        Me.Tag += 1
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        ExitProcess(0)
    End Sub

    Private Sub lblWait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWait.Click

    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ProgressBar1.Value += 1
        ' Stopping at Maximum keeps Value from going past it, which the ProgressBar would reject
        ' with an exception.
        If ProgressBar1.Value = ProgressBar1.Maximum Then Timer3.Enabled = False
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Timer2 disables itself so the connect form is created only once.
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer4.Enabled = True
        Dim f As Form = New NorvivexLogIn.frmConnect(Me.Copyright)
        f.Show()
    End Sub


    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        ' Any Tag other than -1 or 1 does nothing, so Timer4 keeps polling.
        Select Case Copyright.Tag
            Case -1
                Me.Close()
                Application.Exit()
                ExitProcess(0)
            Case 1
                ' Text must hold at least six fields: user id, connection, user name, server,
                ' password and version.
                Dim strs() As String = Split(Copyright.Text, "|")
                iUserId = strs(0) : sConnect = strs(1)


                Dim Cls As New DalteZa.clsGenaral
                Dim strTemp As String
                ' Builds the display name by joining chName and chPFName for the user's row.
                strTemp = Cls.GeneralQuery_asM(iUserId, sConnect, "select chName + ' ' + chPFName M from tblIMS_CompanyPerson where iId=" & iUserId)
                chUserName = strTemp
                sUserName = strs(2)
                sLatinUserName = strs(2)
                sServerName = strs(3)
                sUserPasswordDll = strs(4)
                chVersion = strs(5)
                Me.Visible = False
                clsMain.g_mdi.Show()
                ' Disabling here keeps the main window from being shown again on the next tick.
                Timer4.Enabled = False
        End Select
    End Sub

End Class
