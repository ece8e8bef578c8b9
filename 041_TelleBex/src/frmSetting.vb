' Collects SQL Server connection settings from the user, tests them and saves them. LoadServers
' fills the server combo box from a network scan and then from the local registry.
' btnConnect_Click builds an ElriRix string and a Master string through BuildConnectionString and
' opens the Master one with CheckConnectionString. On success it stores the ElriRix string in
' g_strConnectionString and saves it and the server name through ZendeZa.clsXmlSearch. The
' authentication combo index controls both the login panel and the builder arguments, with index 0
' meaning integrated security.
Imports System.Text
Imports System.Data.Sql
Imports Microsoft.Win32
Imports System.Windows.Forms

Public Class frmSetting
    ''' <summary>
    ''' The server list is cleared and rebuilt on each call, so repeated refreshes do not pile up
    ''' entries.
    ''' </summary>
    Private Sub LoadServers()
        ' DoEvents around each label change lets the please-wait label repaint before the blocking
        ' enumeration starts, and again before it is hidden.
        Application.DoEvents()
        lblPleaseWait.Visible = True
        Application.DoEvents()
        Dim Srctable As DataTable = Nothing
        Dim row As DataRow = Nothing
        cmbBoxServerName.Items.Clear()
        Try
            Srctable = SqlDataSourceEnumerator.Instance.GetDataSources
            Dim count As Integer = 1
            For Each row In Srctable.Rows
                Dim objtcp As New clsTcpClient(count, row(0).ToString, 2000)
                ' Column 0 holds the server name and column 1 the instance name. A server "SRV"
                ' with instance "SQLEXPRESS" becomes "SRV\SQLEXPRESS", while an empty instance
                ' leaves just "SRV".
                If row(1).ToString.Length = 0 Then
                    cmbBoxServerName.Items.Add(row(0).ToString)
                Else
                    cmbBoxServerName.Items.Add(row(0).ToString & "\" & row(1).ToString)
                End If

                count += 1
            Next
        Catch SqlEx As SqlClient.SqlException
            MsgBox(SqlEx.Message, MsgBoxStyle.Exclamation, "Error!")

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "Error!")
        Finally
            row = Nothing
            Srctable = Nothing
        End Try
        ' A second pass adds local instances listed in the registry that the network scan may have
        ' missed. Any exception here, including a missing key or value, is swallowed, leaving
        ' whatever the scan already found.
        Dim RegKey As RegistryKey = Nothing
        Try
            RegKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server")
            Dim InstalledInstance() As String = CType(RegKey.GetValue("InstalledInstances"), String())
            If InstalledInstance.Length > 0 Or Not IsNothing(InstalledInstance) Then
                Dim strServerName As String = ""
                For Each InsName As String In InstalledInstance
                    ' MSSQLSERVER is the default instance and is addressed by the machine name
                    ' alone. Named instances become "Machine\Instance".
                    If InsName = "MSSQLSERVER" Then
                        strServerName = Environment.MachineName
                    Else
                        strServerName = Environment.MachineName & "\" & InsName
                    End If
                    ' A linear scan of the existing items keeps a locally found instance from
                    ' being listed twice when the network scan already returned it.
                    Dim blnChk As Boolean = False
                    For i = 0 To cmbBoxServerName.Items.Count - 1
                        If strServerName = cmbBoxServerName.Items(i) Then
                            blnChk = True
                            Exit For
                        End If
                    Next
                    If Not blnChk Then cmbBoxServerName.Items.Add(strServerName)
                Next
            End If
        Catch ex As Exception
        Finally
            If RegKey IsNot Nothing Then RegKey.Close()
        End Try

        Application.DoEvents()
        lblPleaseWait.Visible = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Both save helpers return whatever clsXmlSearch returns and pass strLog through, so error
    ''' text from either call lands in the caller's variable.
    ''' </summary>
    Private Function SetLastConnectionString(ByVal strLastConnectionString As String, ByRef strLog As String)
        Dim xs As New ZendeZa.clsXmlSearch

        Return xs.SetLastConnectionString(strLastConnectionString, strLog)
    End Function

    Private Function SetLastSqlServerName(ByVal strServerName As String, ByRef strLog As String)
        Dim xs As New ZendeZa.clsXmlSearch

        Return xs.SetSQLServerName(strServerName, strLog)
    End Function
    ''' <summary>
    ''' With integrated security, login and password are ignored. Otherwise both are set, even when
    ''' empty.
    ''' </summary>
    Private Function BuildConnectionString(ByVal strServerName As String, ByVal strCatalog As String, ByVal blnTrusted As Boolean, ByVal strLogin As String, ByVal strPassword As String) As String
        Dim csb As New SqlClient.SqlConnectionStringBuilder()
        csb.DataSource = strServerName
        csb.InitialCatalog = strCatalog
        If blnTrusted Then
            csb.IntegratedSecurity = True
        Else
            csb.UserID = strLogin
            csb.Password = strPassword
        End If
        Return csb.ConnectionString
    End Function

    ''' <summary>
    ''' Returns 1 on a successful open and 0 on any exception. The result doubles as an index into
    ''' imageList1, so image 0 shows failure and image 1 shows success.
    ''' </summary>
    Private Function CheckConnectionString(ByVal strConnectionString As String) As Integer
        Try
            Dim cn As New SqlClient.SqlConnection(strConnectionString)
            cn.Open()
            cn.Close()
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Setting index 1 raises SelectedIndexChanged, which enables the login panel, so the form
    ''' opens in SQL-login mode.
    ''' </summary>
    Private Sub frmSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.cmbBoxAuthentication.SelectedIndex() = 1
    End Sub
    Dim strStandardSecurity As String = "Data source={0};Initial catalog={1};User Id={2};Password={3};"
    Dim strTrustedConnection As String = "Data source={0};Initial catalog={1};Trusted_Connection=True;"
    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        Dim strConnectionString = ""
        Dim strConnectionStringMaster = ""
        If Me.cmbBoxAuthentication.SelectedIndex() = 0 Then
            strConnectionString = BuildConnectionString(Me.cmbBoxServerName.Text, "ElriRix", True, "", "")
            strConnectionStringMaster = BuildConnectionString(Me.cmbBoxServerName.Text, "Master", True, "", "")

        Else
            ' Only the login name is required; an empty password is accepted.
            If Me.txtBoxLogin.Text.Length() = 0 Then
                MsgBox("Please enter the login name.")
                Exit Sub
            End If

            strConnectionString = BuildConnectionString(Me.cmbBoxServerName.Text, "ElriRix", False, Me.txtBoxLogin.Text, Me.txtBoxPassword.Text)
            strConnectionStringMaster = BuildConnectionString(Me.cmbBoxServerName.Text, "Master", False, Me.txtBoxLogin.Text, Me.txtBoxPassword.Text)

        End If
        Dim numRes As Integer
        ' Only the Master catalog is opened here. Success proves the server and login work, but
        ' not that ElriRix exists; the saved string still names ElriRix.
        numRes = CheckConnectionString(strConnectionStringMaster)
        PicBoxServerConnectionStatus.Image = imageList1.Images(numRes)
        If numRes = 1 Then
            ' The global is updated before saving, so it holds the new string even if the save
            ' below fails.
            g_strConnectionString = strConnectionString
            Dim strLog As String = ""
            ' AndAlso means the server name is saved only after the connection string saves
            ' successfully. Both calls write failure text into the same strLog.
            If SetLastConnectionString(strConnectionString, strLog) AndAlso SetLastSqlServerName(Me.cmbBoxServerName.Text, strLog) Then
                ' After success only the relabelled Cancel button remains, and it simply closes
                ' the form.
                btnConnect.Visible = False
                btnAdvanced.Visible = False
                btnCancel.Text = "Ok"
            Else
                MessageBox.Show("error in saving your information : " & strLog)

            End If
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAdvanced_Click(sender As Object, e As EventArgs) Handles btnAdvanced.Click
        ' Yes passes True and No passes False to frmAdvancedSetting. ShowDialog blocks until that
        ' form closes, and this form then closes regardless of what happened there.
        If MessageBox.Show("جهت اتصال به پایگاه اطلاعاتی مایل به تنظیمات اتوماتیک می باشید؟", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            g_frmSetting = New frmAdvancedSetting(True)
        Else
            g_frmSetting = New frmAdvancedSetting(False)
        End If

        g_frmSetting.ShowDialog()

        Me.Close()
    End Sub

    Private Sub btnRefreshSqlServer_Click(sender As Object, e As EventArgs) Handles btnRefreshSqlServer.Click
        LoadServers()
    End Sub

    ''' <summary>
    ''' Index 0 (integrated security) clears and disables the credential boxes, since
    ''' BuildConnectionString ignores them in that mode.
    ''' </summary>
    Private Sub cmbBoxAuthentication_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxAuthentication.SelectedIndexChanged
        If Me.cmbBoxAuthentication.SelectedIndex() = 0 Then
            Me.txtBoxLogin.Text = ""
            Me.txtBoxPassword.Text = ""
            Me.pnlLogin.Enabled = False
        Else
            Me.pnlLogin.Enabled = True
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
End Class
