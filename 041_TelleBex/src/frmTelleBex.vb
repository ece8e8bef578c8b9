' Runs a login form that finds a reachable SQL Server database, lists its active users and checks
' the chosen user's password before passing control to other modules. On Shown it tries the
' connection string saved in XML; if that fails it sends a UDP request and, while a countdown
' runs, decrypts each reply's connection string and tries it. TryToConnect is the gate: on success
' it sets g_strConnectionString, shows the login controls and starts timerCheckUser, which fills
' three parallel user combos. The OK button verifies the password, saves server, user and
' optionally password, then runs the licence check and the follow-up modules; closing the form
' kills the process.
Imports System.Data.SqlClient
Imports ZendeZa
Imports BRIREVEL
Imports ZALMERIO
Imports PELRAVELEncryption
Imports System.Threading

Public Class frmTelleBex
    Private m_UdpSender As clsUDPSender
    ''' <summary>
    ''' Declared WithEvents so that assigning the receiver in frmTelleBex_Shown is enough for
    ''' OnUDPReceive to start handling its m_eventReceived.
    ''' </summary>
    Private WithEvents m_UdpReceiver As clsUDPReceiver
    Public Delegate Sub UdpInfoHandler(strNorvivexServer As String, strSqlServer As String, strConnectionString As String)
    Public Event m_eventUdpInfo As UdpInfoHandler
    ''' <summary>
    ''' Countdown for the UDP discovery window; StartUdpToFindNorvivexServer resets it to 59 and
    ''' timerUDPActivation_Tick stops discovery when it reaches 0.
    ''' </summary>
    Private m_iUdpTimerCounter As Integer = 59

    Public Sub RaisedUdpInfoEvent(strNorvivexServer As String, strSqlServer As String, strConnectionString As String)
        ' Called from the receive handler, which may run off the UI thread, so it re-invokes
        ' itself on the combo box's thread before touching any control.
        If cmbBoxSqlServers.InvokeRequired = True Then
            cmbBoxSqlServers.Invoke(New UdpInfoHandler(AddressOf Me.RaisedUdpInfoEvent), New Object() {strNorvivexServer, strSqlServer, strConnectionString})
            Exit Sub
        End If

        ToolTipNorvivexServerList.SetToolTip(picBoxNorvivex, ToolTipNorvivexServerList.GetToolTip(picBoxNorvivex) & vbCrLf & strNorvivexServer)
        ' Server and connection string are added to their combos in the same call, so equal
        ' indices stay paired for cmbBoxSqlServers_SelectedIndexChanged.
        cmbBoxSqlServers.Items.Add(strSqlServer)
        cmbBoxConnectionString.Items.Add(strConnectionString)

        ' Every reply is listed, but only a reply whose string actually connects becomes the
        ' selected entry; a later working reply replaces an earlier one.
        If TryToConnect(strConnectionString) = True Then
            cmbBoxSqlServers.Text = strSqlServer
            cmbBoxConnectionString.Text = strConnectionString
        End If
    End Sub

    Private Sub OnUDPReceive(strRec As String) Handles m_UdpReceiver.m_eventReceived
        If strRec.Contains("TelsaServer:") = True Then
            ' The payload after the prefix is star-separated, e.g. "TelsaServer:HOST*SQL*cipher"
            ' gives HOST, SQL and cipher.
            Dim arrNorvivexServer() As String = strRec.Replace("TelsaServer:", "").Split("*")
            Try
                Dim iConect As Integer = 0
                Dim arrFields(3) As String
                Dim strNorvivexServer As String
                Dim strSqlServer As String
                Dim strConnectionString As String

                ' Empty pieces, as from a doubled or trailing star, are skipped so the fields stay
                ' packed into slots 0 to 2; arrFields holds four slots, and a fifth non-empty
                ' piece throws and the reply is dropped by the empty Catch.
                For iCounter As Integer = 0 To arrNorvivexServer.Count - 1
                    If arrNorvivexServer(iCounter).Length > 0 Then
                        arrFields(iConect) = arrNorvivexServer(iCounter)

                        iConect += 1
                    End If
                Next

                strNorvivexServer = arrFields(0)
                strSqlServer = arrFields(1)
                ' Only the connection string travels encrypted; a reply that fails to decrypt is
                ' also dropped silently by the Catch.
                strConnectionString = clsStringCipher.Decrypt(arrFields(2), "YOUR_CIPHER_KEY")
                RaisedUdpInfoEvent(strNorvivexServer, strSqlServer, strConnectionString)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Function TryToConnect(strConnectionString As String) As Boolean
        ' Tests in two stages so the two status icons can differ: first the server alone, with the
        ' catalog removed, then the full string with its database.
        Dim strServerConnectionString As String = ConvertToServerConnectionString(strConnectionString)

        If OpenConnection(strServerConnectionString) = True Then
            ConnectToSqlServerStatus(True)

            If OpenConnection(strConnectionString) = True Then
                ' Only a string that opened both ways is made global, shown as connected, used to
                ' load users and saved as the last connection string; on failure the status icons
                ' are left as they were.
                g_strConnectionString = strConnectionString
                ConnectToElriRixStatus(True)

                FillUsersCombo()
                SetLastConnectionString_Xml()

                Return True
            End If
        End If

        Return False
    End Function

    Private Function GetLastConnectionstring_Xml() As String
        Dim XmlSearch As New clsXmlSearch
        Return XmlSearch.GetLastConnectionString
    End Function

    ''' <summary>
    ''' Reloads both combos from the XML settings with one entry each, so index 0 pairs the saved
    ''' server with the saved connection string.
    ''' </summary>
    Private Sub LoadSqlServerNameAndConnectionString()
        cmbBoxSqlServers.Items.Clear()
        cmbBoxConnectionString.Items.Clear()

        Dim XmlSearch As New clsXmlSearch
        g_strServerName = XmlSearch.GetSQLServerName

        cmbBoxSqlServers.Items.Add(g_strServerName)

        g_strConnectionString = GetLastConnectionstring_Xml()
        cmbBoxConnectionString.Items.Add(g_strConnectionString)

        ' Selecting index 0 fires cmbBoxSqlServers_SelectedIndexChanged, which selects the
        ' matching connection string.
        cmbBoxSqlServers.SelectedIndex = 0
    End Sub

    Private Function CheckDBReversionElriRix_v0() As Boolean
        ' Replace changes every occurrence, e.g. "Initial Catalog=ElriRix" becomes "Initial
        ' Catalog=ElriRix_v0"; the result is True only if that database opens.
        Dim connectionString = g_strConnectionString.Replace("ElriRix", "ElriRix_v0")
        Dim conn As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(connectionString)

        Try
            conn.Open()

            If ConnectionState.Open = conn.State Then
                conn.Close()
                Return True
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function

    Private Function RenameElriRixDatabase(strConnectionString As String) As Boolean
        Try
            Using conn As New SqlConnection(strConnectionString)
            Dim cmd As New SqlCommand
            cmd.Connection = conn
            cmd.Connection.Open()

            ' The database is forced to single-user, rolling back other sessions, because
            ' sp_renamedb needs exclusive access; it is returned to multi-user afterwards under
            ' its new name. Any failed step returns False.
            cmd.CommandText = "ALTER DATABASE ElriRix_v0_ SET SINGLE_USER WITH ROLLBACK IMMEDIATE; "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "EXEC sp_renamedb N'ElriRix_v0_', N'ElriRix_v0'; "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "ALTER DATABASE ElriRix_v0 SET MULTI_USER WITH ROLLBACK IMMEDIATE; "
            cmd.ExecuteNonQuery()
            End Using

            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function

    Private Sub PleaseWait(bOn As Boolean)
        pnlPleaseWait.Visible = bOn
        ' DoEvents lets the panel repaint before the caller goes on with blocking work on the UI
        ' thread.
        Application.DoEvents()

    End Sub

    Private Sub ConnectToSqlServerStatus(bGreen As Boolean)
        ' Tag keeps the state as a Boolean; image 1 is shown for True and image 0 for False, the
        ' same pair used by the other two status methods.
        PicBoxServerConnectionStatus.Tag = bGreen

        If bGreen = True Then
            PicBoxServerConnectionStatus.Image = imageList1.Images(1)
        Else
            PicBoxServerConnectionStatus.Image = imageList1.Images(0)
        End If

        Application.DoEvents()
    End Sub

    Private Sub ConnectToElriRixStatus(bGreen As Boolean)
        PicBoxElriRixConnectionStatus.Tag = bGreen

        ' The login controls stay hidden and OK and forgot-password disabled until the database
        ' itself has opened.
        cmbBoxUsers.Visible = bGreen
        picBoxUserLoad.Visible = bGreen
        lblUsers.Visible = bGreen
        txtBoxPassword.Visible = bGreen
        lblPassword.Visible = bGreen
        ChBoxRemember.Visible = bGreen

        btnOk.Enabled = bGreen
        btnForgotPass.Enabled = bGreen

        If bGreen = True Then
            PicBoxElriRixConnectionStatus.Image = imageList1.Images(1)
        Else
            PicBoxElriRixConnectionStatus.Image = imageList1.Images(0)
        End If

        Application.DoEvents()
    End Sub

    Private Sub FillUsersStatus(bGreen As Boolean)
        picBoxUserLoad.Tag = bGreen

        If bGreen = True Then
            picBoxUserLoad.Image = imageList1.Images(1)
        Else
            picBoxUserLoad.Image = imageList1.Images(0)
        End If

        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' A plain open-and-close probe: any exception, such as a bad string or an unreachable server,
    ''' gives False.
    ''' </summary>
    Private Function OpenConnection(strConnectionString As String) As Boolean
        Try
            Dim conn As System.Data.SqlClient.SqlConnection
            conn = New System.Data.SqlClient.SqlConnection(strConnectionString)
            conn.Open()
            conn.Close()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ConvertToServerConnectionString(ByVal strElriRixConnectionString As String)
        Dim strServerConnectionString As String = ""

        ' Drops each Initial Catalog field and empty field, re-adding ";" after the rest, e.g.
        ' "Data Source=S;Initial Catalog=ElriRix;User ID=u" gives "Data Source=S;User ID=u;".
        Dim arrConnectionString() As String = strElriRixConnectionString.Split(";")

        For Each strField As String In arrConnectionString
            If strField.ToUpper.Contains("INITIAL CATALOG") Then

            Else
                If strField.Length <> 0 Then
                    strServerConnectionString &= strField & ";"
                End If
            End If
        Next

        Return strServerConnectionString

    End Function

    ''' <summary>
    ''' Only clears the three parallel combos; the users are loaded by timerCheckUser_Tick, which
    ''' keeps retrying on each tick until it gets rows.
    ''' </summary>
    Private Sub FillUsersCombo()
        cmbBoxUsers.Items.Clear()
        cmbBoxIntUserId.Items.Clear()
        cmbBoxGuidUserId.Items.Clear()

        timerCheckUser.Enabled = True
    End Sub

    ''' <summary>
    ''' True only when a row with this nickname has a null Password; no such row or a failed query
    ''' gives False.
    ''' </summary>
    Private Function CheckIsNullPassword(ByVal strUsername As String) As Boolean
        Dim sqlSelect As String = "SELECT * FROM [User] WHERE Nickname = @Nickname and Password is null"
        Dim ds As New DataSet
        Dim sqlda As New SqlDataAdapter(sqlSelect, g_strConnectionString)
        sqlda.SelectCommand.Parameters.AddWithValue("@Nickname", strUsername)

        Try
            sqlda.Fill(ds)

            If ds.Tables(0).Rows.Count() <> 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' A nickname may match several rows; the first row that accepts the typed password ends the
    ''' loop, and a null stored password accepts any text. A failed query leaves the result False.
    ''' </summary>
    Private Function CheckUser() As Boolean
        Dim bReturn As Boolean = False

        Dim sqlSelect As String = "SELECT * FROM [User] WHERE Nickname = @Nickname"
        Dim ds As New DataSet
        Dim sqlda As New SqlDataAdapter(sqlSelect, g_strConnectionString)
        sqlda.SelectCommand.Parameters.AddWithValue("@Nickname", cmbBoxUsers.Text.Trim)

        Try

            sqlda.Fill(ds)

            For iRow = 0 To ds.Tables(0).Rows.Count() - 1
                If IsDBNull(ds.Tables(0).Rows(iRow).Item("Password")) = True Then
                    bReturn = True
                Else
                    Try
                        bReturn = clsHSA.VerifyHash(txtBoxPassword.Text, "SHA256", ds.Tables(0).Rows(iRow).Item("Password").ToString.Trim())
                    Catch ex As Exception
                        ' A stored password that is none of these hashes (the office program stores
                        ' plain text) is compared as written.
                        bReturn = (txtBoxPassword.Text = ds.Tables(0).Rows(iRow).Item("Password").ToString.Trim())
                    End Try
                End If

                If bReturn = True Then
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Writes the server name into the database's general settings under a fixed key, alongside the
    ''' XML copy.
    ''' </summary>
    Private Sub SetSqlServerName_Sql(ByVal strServerName As String)
        Dim generalSetting As New DraleDor.clsGeneralSetting(g_strConnectionString)

        generalSetting.UpdateStrValue_WithoutEncription("cde031ae-73eb-4968-932b-df12a345266a", strServerName, 1)
    End Sub

    Private Sub SetNorvivexUserName_NorvivexPass_SqlServerName()
        Dim strExeption As String = ""

        Dim XmlSearch As New clsXmlSearch
        XmlSearch.SetSQLServerName(g_strServerName, strExeption)
        SetSqlServerName_Sql(g_strServerName)

        XmlSearch.SetNorvivexUserName(g_strUsername, strExeption)

        ' The password is kept in XML only when Remember is ticked; otherwise an empty one is
        ' written, so LoadNorvivexUser will leave Remember unticked.
        If ChBoxRemember.Checked = True Then
            XmlSearch.SetNorvivexPassword(g_strPassword, strExeption)
        Else
            XmlSearch.SetNorvivexPassword("", strExeption)
        End If
    End Sub

    Private Sub SetLastConnectionString_Xml()
        Dim strException As String = ""
        Dim XmlSearch As New clsXmlSearch

        If XmlSearch.SetLastConnectionString(g_strConnectionString, strException) = False Then
            MsgBox("بروز خطا در ذخیره اطلاعات" & vbCrLf & strException)
        End If

    End Sub

    Private Function SetNewPassword(strNewPass As String) As Boolean
        ' The same hash is written to the User table and to the personnel table so both keep the
        ' same password; the two parameters are added once and used by both statements.
        Dim strHashPass As String = clsHSA.ComputeHash(strNewPass, "SHA256", Nothing)

        Try
            Using conn As New SqlConnection(g_strConnectionString)
            Dim cmd As New SqlCommand
            cmd.Connection = conn
            cmd.Connection.Open()

            cmd.Parameters.AddWithValue("@Password", strHashPass)
            cmd.Parameters.AddWithValue("@Nickname", cmbBoxUsers.Text)

            cmd.CommandText = "UPDATE [dbo].[User] " & _
                    "            SET Password = @Password " & _
                    "          WHERE Nickname   = @Nickname"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "UPDATE [dbo].[tblIMS_Personnel]" & _
                    "           SET    chPas = @Password " & _
                    "         WHERE chUserName = @Nickname"
            ' Both updates run on one connection with no transaction, so a failure in the second
            ' leaves the first in place and returns False.
            cmd.ExecuteNonQuery()
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored hash of the first row whose hash matches the typed password, and "" for
    ''' an empty password; the result is handed to the contact manager in btnOk_Click.
    ''' </summary>
    Private Function GetDatabasePassword(ByVal strUsername As String, strPass As String) As String
        Dim ds As New DataSet

        If strPass.Length = 0 Then
            Return ""
        End If

        Dim sqlSelect As String = "SELECT * FROM [User] WHERE Nickname = @Nickname"
        Dim sqlda As New SqlDataAdapter(sqlSelect, g_strConnectionString)
        sqlda.SelectCommand.Parameters.AddWithValue("@Nickname", strUsername)

        Try
            sqlda.Fill(ds)
            Dim bPass As Boolean = False

            For iRow = 0 To ds.Tables(0).Rows.Count() - 1
                bPass = clsHSA.VerifyHash(strPass, "SHA256", ds.Tables(0).Rows(iRow).Item("Password").ToString.Trim())

                If bPass = True Then
                    Return ds.Tables(0).Rows(iRow).Item("Password").ToString
                End If
            Next

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

    Private Sub LoadNorvivexUser()
        Dim XmlSearch As New clsXmlSearch
        g_strUsername = XmlSearch.GetNorvivexUserName

        For iCounter As Integer = 0 To cmbBoxUsers.Items.Count - 1
            ' The remembered name is matched without regard to case.
            If cmbBoxUsers.Items.Item(iCounter).ToString.ToUpper = g_strUsername.ToUpper Then
                ' Setting the index fires cmbBoxUsers_SelectedIndexChanged, which clears the
                ' password box and sets its visibility, so the saved password is read and filled
                ' in only after that.
                cmbBoxUsers.SelectedIndex = iCounter
                g_strPassword = XmlSearch.GetNorvivexPassword

                If g_strPassword.Length = 0 Then
                    ChBoxRemember.Checked = False
                Else
                    ChBoxRemember.Checked = True
                End If

                ' The box is filled only when it is visible, that is when the user has a stored
                ' password.
                If ChBoxRemember.Checked = True And txtBoxPassword.Visible = True Then
                    txtBoxPassword.Text = g_strPassword
                Else
                    txtBoxPassword.Text = ""
                End If

                Exit For
            End If
        Next


    End Sub

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Starts with every status shown as not connected; the connection attempt waits for Shown so
    ''' the form is on screen first.
    ''' </summary>
    Private Sub frmTelleBex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadSqlServerNameAndConnectionString()

        ConnectToSqlServerStatus(False)
        ConnectToElriRixStatus(False)
        FillUsersStatus(False)

        btnOk.Select()

    End Sub

    Private Sub frmTelleBex_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        PleaseWait(True)

        ' When the saved string fails, the combos are emptied and filled by UDP replies instead:
        ' the request goes out on port 2050, replies are read on port 2000, and the wait panel
        ' stays up until discovery stops or users load.
        If TryToConnect(g_strConnectionString) = False Then
            cmbBoxSqlServers.Items.Clear()
            cmbBoxConnectionString.Items.Clear()

            m_UdpSender = New clsUDPSender(2050)
            m_UdpReceiver = New clsUDPReceiver(2000)

            m_UdpSender.Send("GetTelsaServer!")
            Application.DoEvents()

            StartUdpToFindNorvivexServer()
        End If

    End Sub

    Private Sub cmbBoxUsers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxUsers.SelectedIndexChanged
        ' The three user combos are filled in the same row order, so the same index gives the
        ' user's integer id and GUID; a non-numeric id makes Convert.ToInt32 throw.
        cmbBoxIntUserId.SelectedIndex = cmbBoxUsers.SelectedIndex
        cmbBoxGuidUserId.SelectedIndex = cmbBoxUsers.SelectedIndex

        g_iUserId = Convert.ToInt32(cmbBoxIntUserId.Text)
        g_strUserId = cmbBoxGuidUserId.Text

        g_strUsername = cmbBoxUsers.Text
        txtBoxPassword.Text = ""

        ' A user without a stored password gets no password field, Remember box or label.
        If CheckIsNullPassword(cmbBoxUsers.Text) = True Then
            txtBoxPassword.Text = ""
            txtBoxPassword.Visible = False
            lblPassword.Visible = False
            ChBoxRemember.Visible = False
        Else
            txtBoxPassword.Visible = True
            lblPassword.Visible = True
            ChBoxRemember.Visible = True
        End If
    End Sub

    Private Sub txtBoxPassword_TextChanged(sender As Object, e As EventArgs) Handles txtBoxPassword.TextChanged
        ' Keeps g_strPassword equal to the box, so every code path that clears the box clears it
        ' too.
        g_strPassword = txtBoxPassword.Text
    End Sub

    Private Sub txtBoxServerName_TextChanged(sender As Object, e As EventArgs)
        g_strServerName = cmbBoxSqlServers.Text
    End Sub

    Private Function CheckLisence() As Boolean
        Dim generalSetting As New DraleDor.clsGeneralSetting(g_strConnectionString)
        ' Reads an integer setting under a fixed key and passes it with the connection string to
        ' the licence check.
        Dim iVer As Integer = generalSetting.GetIntValue("edb5c9dc-7e89-4117-b239-333b6345384a", 1)

        Return TFLicenceGeneralTools.clsCheck.CheckVer8Plus(g_strConnectionString, True, iVer)
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Dim bCheck As Boolean = False

            ' An empty password is accepted only for a user whose stored password is null; that
            ' user may set one now, and the box takes whatever g_strPassword holds once the dialog
            ' closes.
            If txtBoxPassword.Text = "" Then
                If CheckIsNullPassword(cmbBoxUsers.Text) = True Then
                    bCheck = True
                    If MsgBox(" آیا برای نام کاربری خود، مایل به تعیین رمز عبور می باشید؟", vbYesNo) = vbYes Then
                        Using frmChang As New frmChangPassword
                            frmChang.ShowDialog()
                        End Using
                        txtBoxPassword.Text = g_strPassword
                    Else

                    End If
                Else
                    MsgBox("لطفا رمز عبور را وارد نمایید.")
                End If

            Else
                If CheckUser() = True Then
                    bCheck = True
                End If
            End If

            If bCheck = True Then
                g_strServerName = cmbBoxSqlServers.Text
                g_strUsername = cmbBoxUsers.Text
                g_strPassword = txtBoxPassword.Text

                SetNorvivexUserName_NorvivexPass_SqlServerName()
                ' The form is hidden rather than closed, since closing it ends the process through
                ' FormClosed.
                Me.Hide()

                If CheckLisence() = True Then
                    Dim acceptance As New TFCustomerAcceptance.clsMain(g_strConnectionString)
                    acceptance.CheckAcceptance(True)

                    Dim Alarm As New NorvivexAlarm.clsMain
                    Alarm.ShowNotSeenAlarmUI(g_strConnectionString, g_strUserId, "c0fb00c2-6cf3-45bb-95c1-8e41207ef1df")

                    Dim localCon As New TFCustomerAcceptance.clsLocalConnectionManager(g_strConnectionString)
                    localCon.LoginNumberPlus()

                    Dim contactManager As New Norvivex3ContactManager.clsNorvivex3ContactManager
                    ' The contact manager receives the stored hash of the typed password, not the
                    ' typed text.
                    contactManager.Main(g_strConnectionString, g_strUserId, g_iUserId, GetDatabasePassword(cmbBoxUsers.Text, txtBoxPassword.Text))

                Else
                    ' A failed licence check closes the form and so ends the process.
                    Me.Close()
                End If
            Else
                MsgBox("نام کاربری و یا رمز عبور صحیح نمی باشد.")
            End If

        Catch ex As Exception
            MsgBox("خطا : " & ex.Message)
        End Try


    End Sub

    Private Sub btnSetting_Click(sender As Object, e As EventArgs) Handles btnSetting.Click
        ' Discovery is stopped first so UDP replies cannot change the combos while the settings
        ' dialog is open.
        StopUdpToFindNorvivexServer()

        Using frmSetting As New frmSetting
            frmSetting.ShowDialog()
        End Using
        LoadSqlServerNameAndConnectionString()
        txtBoxPassword.Text = ""

        PleaseWait(True)

        ConnectToSqlServerStatus(False)
        ConnectToElriRixStatus(False)
        FillUsersStatus(False)

        ' Retries with the connection string just reloaded from XML; the short sleep keeps the
        ' wait panel visible after a failure.
        If TryToConnect(g_strConnectionString) = False Then
            Thread.Sleep(500)
            Application.DoEvents()
        End If

        PleaseWait(False)
    End Sub

    Private Sub btnForgotPass_Click(sender As Object, e As EventArgs) Handles btnForgotPass.Click
        Dim rnd = New Random()
        ' The eight-digit code is shown to the user, and the temporary password is derived from
        ' its digits.
        Dim irnd As Integer = rnd.Next(10000000, 99999999)


        If MsgBox("لطفا جهت دریافت کلمه عبور موقت با شرکت fentedex تماس حاصل نمایید" & vbLf & vbCr & vbLf & vbCr & "کد هشت رقمی شما : " & irnd.ToString, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim strWeek As String = irnd.ToString
            Dim strNewPass As String = ""


            ' Takes the digits at positions 0, 2, 4 and 6 and adds 5 modulo 10 to each, e.g.
            ' 12345678 gives 1, 3, 5, 7 and so the password "6802".
            For iCounter = 0 To strWeek.Length - 1 Step 2
                Dim iChar As Integer = Convert.ToInt32(strWeek(iCounter).ToString)
                iChar += 5
                iChar = iChar Mod 10
                strNewPass &= iChar.ToString
            Next

            If MsgBox("آیا با حذف کلمه عبور قبلی مطمئن می باشید؟", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                SetNewPassword(strNewPass)
            End If
        End If
    End Sub


    Private Sub frmTelleBex_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        StopUdpToFindNorvivexServer()
        ' Killing the process ends the whole program, including anything still running after this
        ' form closes.
        System.Diagnostics.Process.GetCurrentProcess().Kill()
    End Sub

    Private Sub cmbBoxUsers_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbBoxUsers.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the user list logs in only for a user without a password field; otherwise
            ' the password box's own Enter handler does it.
            If txtBoxPassword.Visible = False Then
                btnOk_Click(sender, New EventArgs)
            End If
        End If
    End Sub

    Private Sub txtBoxPassword_KeyUp(sender As Object, e As KeyEventArgs) Handles txtBoxPassword.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnOk_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub timerCheckUser_Tick(sender As Object, e As EventArgs) Handles timerCheckUser.Tick
        PleaseWait(True)
        ' Lists only users whose noActive is null or 0, in nickname order; the three combos get
        ' nickname, Id and TF_Id from the same row so their indices line up.
        Dim strSql As String = "SELECT * FROM [User] where (noActive  is null) or (noActive = 0) order by NickName"

        Dim ds As New DataSet
        Dim sqlda As New SqlDataAdapter(strSql, g_strConnectionString)
        Try
            sqlda.Fill(ds)

            ' The timer is turned off only once rows arrive; an empty result or a failed query
            ' leaves it running to try again on the next tick.
            If ds.Tables(0).Rows.Count > 0 Then
                timerCheckUser.Enabled = False

                For iRow = 0 To ds.Tables(0).Rows.Count - 1
                    cmbBoxUsers.Items.Add(ds.Tables(0).Rows(iRow).Item("NickName").ToString.Trim)
                    cmbBoxIntUserId.Items.Add(ds.Tables(0).Rows(iRow).Item("Id").ToString)
                    cmbBoxGuidUserId.Items.Add(ds.Tables(0).Rows(iRow).Item("TF_Id").ToString)
                Next

                If cmbBoxUsers.Items.Count > 0 Then
                    cmbBoxUsers.SelectedIndex = 0
                End If

                FillUsersStatus(True)
                LoadNorvivexUser()
                PleaseWait(False)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cmbBoxSqlServers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxSqlServers.SelectedIndexChanged
        cmbBoxConnectionString.SelectedIndex = cmbBoxSqlServers.SelectedIndex
    End Sub

    Private Sub picBoxNorvivex_Click(sender As Object, e As EventArgs) Handles picBoxNorvivex.Click
        ToolTipNorvivexServerList.Show(ToolTipNorvivexServerList.GetToolTip(picBoxNorvivex), Me)
    End Sub

    Private Sub timerUDPActivation_Tick(sender As Object, e As EventArgs) Handles timerUDPActivation.Tick
        ' Ticks with the counter at 59 down to 1 show it, e.g. "00:59" and then "00:9" for single
        ' digits; the tick that finds 0 stops discovery, so the window lasts 60 ticks.
        If m_iUdpTimerCounter = 0 Then
            StopUdpToFindNorvivexServer()
        Else
            lblUDPTimer.Text = "00:" & m_iUdpTimerCounter.ToString
            m_iUdpTimerCounter -= 1
        End If
    End Sub

    ''' <summary>
    ''' Needs m_UdpReceiver to exist, which happens only on the discovery path in frmTelleBex_Shown.
    ''' </summary>
    Private Sub StartUdpToFindNorvivexServer()
        lblUDPTimer.Visible = True
        m_iUdpTimerCounter = 59
        m_UdpReceiver.Start()
        timerUDPActivation.Enabled = True
    End Sub

    Private Sub StopUdpToFindNorvivexServer()
        lblUDPTimer.Visible = False
        PleaseWait(False)
        timerUDPActivation.Enabled = False

        ' The receiver exists only if discovery was started, so Stop is called only when it is
        ' set.
        If m_UdpReceiver IsNot Nothing Then
            m_UdpReceiver.Stop()
        End If
    End Sub
End Class
