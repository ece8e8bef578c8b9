' Sets up shared archive state from a connection string and user id, loads general settings,
' collects the cartables the user may delete in, and then prepares an archive form. Init has to
' run before ArchiveForm returns a form. Main calls Init with an empty cartable list and shows the
' form modally. Shared fields on clsRecordsArchive and on both connection classes carry the
' connection string, the user and the server names to other code. CheckPassword looks up the
' current user id together with the given password in the User table.
Imports LordeNix
Imports ElriRixDBMng
Imports System.Data.SqlClient
Public Class clsElneNo
    Private m_sql As New ElriRixDBMng.clsSQLConnection
    Private m_con As SqlClient.SqlConnection = Nothing
    ''' <summary>
    ''' Shared list that each Init rebuilds; it holds the cartable ids that were both passed in and
    ''' flagged deletable for the user.
    ''' </summary>
    Public Shared arActionCartables As New ArrayList
    Public Shared m_uc As clsSecurityManager
    Private m_bInit As Boolean = False
    Private m_Archiveform As frmArchive
    Public Property ArchiveForm() As frmArchive
        Set(ByVal Value As frmArchive)
            m_Archiveform = Value
        End Set
        Get
            ' Returns Nothing until Init has run. After that it creates a new form whenever the
            ' held one is missing or disposed, so a caller gets a fresh instance after the dialog
            ' closes.
            If m_bInit = False Then
                Return Nothing
            Else
                If m_Archiveform Is Nothing OrElse m_Archiveform.IsDisposed = True Then
                    m_Archiveform = New frmArchive
                End If
                Return m_Archiveform
            End If
        End Get
    End Property
    ''' <summary>
    ''' Reads the DataSource part of the shared connection string; for example, "Data
    ''' Source=SRV1;..." gives "SRV1".
    ''' </summary>
    Private Function GetSqlServerName() As String

        Dim cSrv As SqlClient.SqlConnectionStringBuilder = New SqlClient.SqlConnectionStringBuilder(clsRecordsArchive.m_sconnectionString)
        Return cSrv.DataSource

    End Function
    Public Sub Init(ByVal sConnectionString As String, ByVal iUserId As Integer, ByVal sPassword As String, _
                        ByRef dg As DataGridView, ByRef ar As Array, ByVal sCartabls As ArrayList, ByVal bSelected As Boolean)

        clsRecordsArchive.m_sconnectionString = sConnectionString
        ElriRixDBMng.clsSQLConnection.sConnectionString = clsRecordsArchive.m_sconnectionString
        clsRecordsArchive.m_iUserId = iUserId
        clsRecordsArchive.m_sSqlServerName = GetSqlServerName()
        Dim fnGS As New clsGeneralSetting
        fnGS.GetGeneralSetting()
        ' Upper-casing the name and stripping its spaces makes "(local)" or "Lo cal" match the
        ' literal checks below, which then swap in the SQL server's own name.
        clsRecordsArchive.m_sArchiveServer = clsRecordsArchive.m_sArchiveServer.ToUpper.Replace(" ", "")
        If clsRecordsArchive.m_sArchiveServer = "(LOCAL)" OrElse clsRecordsArchive.m_sArchiveServer = "LOCAL" Then
            clsRecordsArchive.m_sArchiveServer = clsRecordsArchive.m_sSqlServerName
        End If
        m_bInit = True
        Dim bRet As Boolean = True
        Try
            LordeNix.clsSQLConnection.sConnectionString = ElriRixDBMng.clsSQLConnection.sConnectionString
            m_uc = New clsSecurityManager
            m_uc.InitUsers(iUserId)
            clsRecordsArchive.m_sUserName = m_uc.sUserName
            arActionCartables.Clear()
            ' Nested match over both lists; a repeated id in sCartabls is added once per repeat,
            ' and only when its delete flag is set.
            For i As Integer = 0 To m_uc.m_UserInfo.arCartabls.Count - 1
                For j As Integer = 0 To sCartabls.Count - 1
                    If sCartabls(j) = m_uc.m_UserInfo.arCartabls(i).m_sId Then
                        If m_uc.m_UserInfo.arCartabls(i).m_bDelete Then
                            arActionCartables.Add(m_uc.m_UserInfo.arCartabls(i).m_sId)
                        End If
                    End If
                Next
            Next
            ' Hides the delete checkbox when the user has no records-list access and no deletable
            ' cartable.
            If m_uc.m_UserInfo.bAccessToDRecordsList = False AndAlso arActionCartables.Count = 0 Then
                bRet = False
            End If
        Catch ex As Exception
            ' Any failure during security setup also hides the checkbox.
            bRet = False
            MsgBox(ex.Message + " in hear 6")
        End Try
        If bRet = False Then
            Try
                ArchiveForm.chkDel.Visible = False
            Catch ex As Exception
                MsgBox(ex.Message + " in hear 7")
            End Try
        End If
        Try
            ArchiveForm.Init(dg, ar, bSelected)
        Catch ex As Exception
            MsgBox(ex.Message + " in hear 6")
        End Try
    End Sub
    Public Sub Main(ByVal sConnectionString As String, ByVal iUserId As Integer, ByVal sPassword As String, _
                        ByRef dgv As DataGridView, ByRef ar As Array, ByVal bselected As Boolean)
        ' With an empty cartable list, the checkbox stays visible only when the user has
        ' records-list access.
        Init(sConnectionString, iUserId, sPassword, dgv, ar, New ArrayList, bselected)
        ArchiveForm.ShowDialog()
    End Sub
    Public Function CheckPassword(ByVal sPassword As String, ByVal sQuery As String) As Boolean
        Try
            m_con = m_sql.SimpleConnectToDB(m_con)
            Dim com As SqlCommand = New SqlCommand("Select NickName From [User] Where Id = " & clsRecordsArchive.m_iUserId.ToString & " And Password=@Password", m_con)
            ' A Nothing password is sent as DBNull, so it matches no row. A missing row or a null
            ' NickName is treated as a wrong password.
            com.Parameters.AddWithValue("@Password", If(sPassword, CObj(DBNull.Value)))
            Dim obj As Object = com.ExecuteScalar()
            If obj Is Nothing OrElse IsDBNull(obj) = True Then
                MsgBox("رمز ورود صحیح نمی باشد")
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
