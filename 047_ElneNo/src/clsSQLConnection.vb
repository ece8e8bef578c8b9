' Opens or revives a SQL Server connection with bounded retries. All state is Shared:
' sConnectionString must be set before SimpleConnectToDB runs, and setting bTry to False makes a
' pending attempt return Nothing. SimpleConnectToDB reuses the caller's connection when given one,
' probes it with TestConnection, and returns an open connection or Nothing.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System
Public Class clsSQLConnection
    Private Shared m_tmpCon As SqlConnection
    Private Shared m_sServer As String = ""
    Private Shared m_sDB As String = "ElriRix"
    Private Shared m_bInGetAccess As Boolean = False
    Public Shared bTry As Boolean = True
    Public Shared sConnectionString As String = ""

    ''' <summary>
    ''' Any failure of the sysobjects query, including on a connection that is not open, counts as
    ''' unusable.
    ''' </summary>
    Private Function TestConnection(ByRef c As SqlConnection) As Boolean
        Try
            Dim cm As SqlCommand = New SqlClient.SqlCommand("select * from sysobjects", c)
            cm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    Public Function SimpleConnectToDB(ByRef cn As SqlConnection) As SqlConnection
        Dim tcon As SqlConnection = Nothing
        Dim bConEx As Boolean = False
        If m_sServer.Length = 0 Then bConEx = True

DoAgain:

        Do
            If cn Is Nothing Then

                tcon = New SqlConnection(clsSQLConnection.sConnectionString)
            Else

                tcon = cn

            End If
            If Not bTry Then Return Nothing
            Dim nTry As Short = 0
            Dim bConnected As Boolean = False
            Do
                If Not bTry Then Return Nothing


                Try

                    nTry = nTry + 1

                    If tcon.State = ConnectionState.Closed Then
                        tcon.ConnectionString = sConnectionString
                        tcon.Open()

                    ElseIf Not TestConnection(tcon) AndAlso tcon.State <> ConnectionState.Connecting Then

                        tcon.Close()
                        ' An open caller connection that fails the probe is disposed, the caller's
                        ' variable is cleared through ByRef, and the outer loop restarts with a
                        ' new connection.
                        If Not cn Is Nothing AndAlso cn.State = ConnectionState.Open Then
                            cn.Dispose()
                            cn = Nothing
                            GoTo DoAgain
                        End If
                        tcon.ConnectionString = sConnectionString
                        tcon.Open()

                    ElseIf tcon.State <> ConnectionState.Open AndAlso nTry < 4 Then
                        tcon.Close()
                        Continue Do
                    End If

                    Return tcon
                Catch ex As Exception
                    ' Errors whose message contains "time" in any case are retried until the
                    ' fourth attempt; any other error, or a fourth failure, returns Nothing.
                    If nTry < 4 AndAlso LCase(ex.Message).Contains("time") Then
                        Continue Do
                    Else
                        Return Nothing
                    End If

                End Try

            Loop While Not bConnected



        Loop
    End Function


End Class
