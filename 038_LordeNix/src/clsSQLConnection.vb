' Opens and revalidates SQL Server connections for the rest of the program from one connection
' string kept in shared state, so every instance connects the same way. SimpleConnectToDB either
' builds a new connection or reuses the one passed in. It probes an already open connection
' through TestConnection and retries when an error message mentions a timeout. The shared bTry
' flag lets any caller stop further attempts. The two access properties ask clsSecurityObjects for
' the level stored for the shared iUserId.
Imports System.Data.SqlClient

Public Class clsSQLConnection

    Private Shared m_tmpCon As SqlConnection
    Private Shared m_sServer As String = ""
    Private Shared m_sDB As String = "ElriRix"
    Private Shared m_bInGetAccess As Boolean = False
    Public Shared bTry As Boolean = True
    Private Shared sCon As String = ""
    ''' <summary>
    ''' The setter keeps the previous string when the new value has one character or fewer, so
    ''' assigning an empty string leaves the connection string unchanged.
    ''' </summary>
    Public Shared Property sConnectionString() As String
        Get
            Return sCon
        End Get
        Set(ByVal value As String)
            If value.Length > 1 Then
                sCon = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Closes and reopens an open connection, then runs a catalog query. True means the round trip
    ''' worked; any exception becomes False instead of propagating.
    ''' </summary>
    Private Function TestConnection(ByRef c As SqlConnection) As Boolean
        Try
            If c.State = ConnectionState.Open Then
                c.Close()
                c.Open()
            End If
            Dim cmd As New SqlCommand("select * from sysobjects", c)
            cmd.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns an open connection or Nothing. When cn is Nothing a new connection is built from the
    ''' shared string; otherwise cn itself is reused and returned.
    ''' </summary>
    Public Function SimpleConnectToDB(ByRef cn As SqlConnection) As SqlConnection

        Dim cnn As SqlConnection = Nothing
        Dim bIma As Boolean = False
        If m_sServer.Length = 0 Then bIma = True

Re_Connect:
        If cn Is Nothing Then
            cnn = New SqlConnection(sConnectionString)
        Else
            cnn = cn
        End If

        If bTry = False Then Return Nothing
        Dim i As Int16 = 0
        Dim bbb As Boolean = False
Next_Try:
        ' This is checked before each attempt, so clearing bTry elsewhere stops the retry loop.
        If bTry = False Then Return Nothing
        Try
            ' i counts attempts, and both retry branches jump back only while i is under 4, so one
            ' connection object gets at most four passes.
            i += 1
            Select Case (cnn.State)
                Case ConnectionState.Closed
                    ' A closed connection receives the current shared string before opening, so a
                    ' changed connection string takes effect when the connection is reused.
                    cnn.ConnectionString = sConnectionString
                    cnn.Open()
                Case Else
                    ' A connection that fails the probe and is not mid-connect is closed, then
                    ' opened again with the shared string.
                    If TestConnection(cnn) = False AndAlso cnn.State <> ConnectionState.Connecting Then
                        cnn.Close()
                        If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then
                            cn.Dispose()
                            cn = Nothing
                            GoTo Re_Connect
                        End If
                        cnn.ConnectionString = sConnectionString
                        cnn.Open()
                    ElseIf cnn.State <> ConnectionState.Open AndAlso i < 4 Then
                        cnn.Close()
                        GoTo Next_Try
                    End If
            End Select
            Return cnn
        Catch ex As Exception
            ' Only messages containing "time", in any case, are retried. Other failures, and a
            ' fourth failure, return Nothing.
            If i < 4 Then
                If LCase(ex.Message).Contains("time") Then
                    GoTo Next_Try

                End If
            End If
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' A shared user id that the access properties read; it starts at -1.
    ''' </summary>
    Public Shared iUserId As Integer = -1

    ''' <summary>
    ''' Connects through the overload above, then switches the connection's current database to sDB.
    ''' On failure cn becomes Nothing and is returned.
    ''' </summary>
    Public Function SimpleConnectToDB(ByRef cn As SqlConnection, ByVal sDB As String) As SqlConnection
        cn = SimpleConnectToDB(cn)
        If cn IsNot Nothing Then cn.ChangeDatabase(sDB)
        Return cn
    End Function

    ''' <summary>
    ''' Each read creates a new clsSecurityObjects and queries the stored level for iUserId, then
    ''' passes that level to clsSecurityManager.IsAccessed.
    ''' </summary>
    Public ReadOnly Property bGetAccessToRR() As Boolean
        Get
            Return clsSecurityManager.IsAccessed(New clsSecurityObjects().GetAccess(iUserId.ToString, clsSecurityManager.RECORDREPORT))
        End Get
    End Property

    Public ReadOnly Property bGetAccessToServiceMonitoring() As Boolean
        Get
            Return clsSecurityManager.IsAccessed(New clsSecurityObjects().GetAccess(iUserId.ToString, clsSecurityManager.SERVICEMONITORING))
        End Get
    End Property

End Class
