' Reads and writes the offline archive settings table and the channel table over a connection
' obtained from clsSQLConnection. Getters return pipe-separated strings that callers split by
' position, and they return "" on any error. Setters return "" on success or the exception message
' on failure. Every UPDATE here lacks a WHERE clause, so it rewrites all rows of its table.
' GetGeneralSetting also sets clsRecordsArchive.m_sArchiveServer as a side effect.
Imports System.Data.SqlClient
Public Class clsGeneralSetting
    ''' <summary>
    ''' Created by the field initializer and again in the constructor. Each method takes its
    ''' connection from this object.
    ''' </summary>
    Private m_sql As New clsSQLConnection
    ''' <summary>
    ''' At the start of every method this is passed to SimpleConnectToDB and replaced by its result,
    ''' so one connection field is reused across calls.
    ''' </summary>
    Private m_cn As SqlConnection

    Public Sub New()
        m_sql = New clsSQLConnection
    End Sub

    ''' <summary>
    ''' Returns twelve fields in the order DeleteMinCall, ArchivePath, ArchiveSize, WithAccess,
    ''' WithPlayer, CodeMp3, MaxSqlRow, ServerName, ServerIP, UserName, Password, bUseIP. This order
    ''' differs from the SELECT order. A table with no row gives "".
    ''' </summary>
    Public Function GetGeneralSetting() As String
        Dim rs As SqlDataReader = Nothing
        GetGeneralSetting = ""
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cmd As New SqlCommand("Select [ArchivePath],[ArchiveSize],[DeleteMinCall], " & _
                                            " [WithAccess] ,[WithPlayer] ,[CodeMp3],[MaxSqlRow], " & _
                                            " [ServerName],[ServerIP],[UserName],[Password],[bUseIP] FROM " & _
                                            " dbo.OfflineGeneralSetting", m_cn)
            ' CloseConnection makes closing the reader also close the connection, so no separate
            ' Close of m_cn is needed here.
            rs = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If (rs.HasRows) Then
                rs.Read()
                GetGeneralSetting += rs("DeleteMinCall") & "|" & rs("ArchivePath") & "|" & rs("ArchiveSize") & "|" & rs("WithAccess") & "|" & rs("WithPlayer") & "|" & rs("CodeMp3") & "|" & rs("MaxSqlRow")

                Dim sServerName As String = ""
                Dim sServerIP As String = ""

                ' A null server, IP, user or password column still adds an empty field, which
                ' keeps later positions stable for callers that split the result.
                If (IsDBNull(rs("ServerName"))) Then
                    GetGeneralSetting += "|"
                Else
                    GetGeneralSetting += "|" + rs("ServerName")
                    sServerName = rs("ServerName")
                End If

                If (IsDBNull(rs("ServerIP"))) Then
                    GetGeneralSetting += "|"
                Else
                    GetGeneralSetting += "|" + rs("ServerIP")
                    sServerIP = rs("ServerIP")
                End If

                If (IsDBNull(rs("UserName"))) Then
                    GetGeneralSetting += "|"
                Else
                    GetGeneralSetting += "|" + rs("UserName")
                End If
                If (IsDBNull(rs("Password"))) Then
                    GetGeneralSetting += "|"
                Else
                    GetGeneralSetting += "|" + rs("Password")
                End If
                ' A null bUseIP is written as "False" and leaves m_sArchiveServer unchanged.
                ' Otherwise the archive server is the IP when the flag is set and the name when it
                ' is not. For example, ServerName "ARC1" with a null ServerIP and bUseIP 1 sets it
                ' to "".
                If IsDBNull(rs("bUseIP")) Then
                    GetGeneralSetting += "|" & "False"
                Else
                    GetGeneralSetting += "|" & rs("bUseIP").ToString
                    Dim bUseIPA As Boolean = False
                    bUseIPA = rs("bUseIP")
                    If bUseIPA = True Then
                        clsRecordsArchive.m_sArchiveServer = sServerIP
                    Else
                        clsRecordsArchive.m_sArchiveServer = sServerName
                    End If

                End If
            End If
            rs.Close()
        Catch ex As Exception
            GetGeneralSetting = ""
        Finally
            If (Not rs Is Nothing) Then
                If (Not rs.IsClosed) Then
                    rs.Close()
                End If
            End If
        End Try
    End Function
    ''' <summary>
    ''' Reports fax support as "detection|decoding". Each part is "1" when every channel has the
    ''' feature, "0" when none do and "2" for a mix. For example, 4 channels with 4 detecting and 1
    ''' decoding give "1|2". With no channels both counts equal zero, so the result is "1|1" because
    ''' the all-channels test comes first. Errors give "".
    ''' </summary>
    Public Function GetFaxSetting() As String
        Dim rs As SqlDataReader = Nothing
        GetFaxSetting = ""
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim ChannelCount As Integer = 0
            Dim CountFaxDetection As Integer = 0
            Dim CountFaxDecoding As Integer = 0
            Dim result As Object = Nothing
            Dim cmd As New SqlCommand("Select COUNT(*) as M FROM " & _
                                            " dbo.OfflineChannel ", m_cn)
            result = cmd.ExecuteScalar
            If IsDBNull(result) Then
                Return "0|0"
            Else
                ChannelCount = CInt(result)
            End If

            cmd.CommandText = "Select COUNT(*) as M FROM " & _
                                       "dbo.OfflineChannel WHERE [FaxDetection] = 1 "
            result = cmd.ExecuteScalar
            If Not IsDBNull(result) Then
                CountFaxDetection = CInt(result)
            End If

            cmd.CommandText = "Select COUNT(*) as M FROM " & _
                                      "dbo.OfflineChannel WHERE [FaxDecoding] = 1 "
            result = cmd.ExecuteScalar
            If Not IsDBNull(result) Then
                CountFaxDecoding = CInt(result)
            End If

            Dim s As String = ""
            ' The order of tests matters: equality with ChannelCount is checked before zero, which
            ' decides the empty-table case.
            If CountFaxDetection = ChannelCount Then
                s += "1"
            ElseIf CountFaxDetection = 0 Then
                s += "0"
            Else
                s += "2"
            End If
            s += "|"
            If CountFaxDecoding = ChannelCount Then
                s += "1"
            ElseIf CountFaxDecoding = 0 Then
                s += "0"
            Else
                s += "2"
            End If

            Return s
        Catch ex As Exception
            GetFaxSetting = ""
        Finally
            If (Not rs Is Nothing) Then
                If (Not rs.IsClosed) Then
                    rs.Close()
                End If
            End If
        End Try
    End Function
    ''' <summary>
    ''' Stores DeleteMinCall as a parameter, with Nothing mapped to "".
    ''' </summary>
    Public Function SetDeleteMinCall(ByVal DeleteMinCall As String) As String
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cmd As New SqlCommand("UPDATE OfflineGeneralSetting" & _
                                          " SET DeleteMinCall = @DeleteMinCall", m_cn)
            cmd.Parameters.AddWithValue("@DeleteMinCall", If(DeleteMinCall, ""))
            cmd.ExecuteNonQuery()
            ' Closing here and again in Finally does not throw, since SqlConnection.Close may be
            ' called on an already closed connection.
            m_cn.Close()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            If m_cn IsNot Nothing Then m_cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sets both fax flags on all channels at once. The booleans become literal 1 or 0 in the SQL
    ''' text, so no parameters are needed.
    ''' </summary>
    Public Function SetFaxSetting(ByVal bFaxDetection As Boolean, ByVal bFaxDecoding As Boolean) As String
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cmd As New SqlCommand("UPDATE OfflineChannel" & _
                                          " SET FaxDetection = " & IIf(bFaxDetection, "1", "0") & _
                                          ", FaxDecoding = " & IIf(bFaxDecoding, "1", "0"), m_cn)
            cmd.ExecuteNonQuery()
            m_cn.Close()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            If m_cn IsNot Nothing Then m_cn.Close()
        End Try

    End Function


    ''' <summary>
    ''' Follows the same pattern as SetDeleteMinCall, this time for ArchiveSize.
    ''' </summary>
    Public Function SetArchiveSize(ByVal ArchiveSize As String) As String
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cmd As New SqlCommand("UPDATE OfflineGeneralSetting" & _
                                          " SET ArchiveSize = @ArchiveSize", m_cn)
            cmd.Parameters.AddWithValue("@ArchiveSize", If(ArchiveSize, ""))
            cmd.ExecuteNonQuery()
            m_cn.Close()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            If m_cn IsNot Nothing Then m_cn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Writes the whole settings row in one UPDATE. Booleans are inlined as 1 or 0 literals, and
    ''' strings go in as parameters with Nothing mapped to "". Returns "" on success or the
    ''' exception message on failure.
    ''' </summary>
    Public Function SetSetting(ByVal ArchivePath As String, ByVal ArchiveSize As String, ByVal bWithAccess As Boolean, ByVal bWithPlayer As Boolean, ByVal bCodeMp3 As Boolean, ByVal MaxSqlRow As String, ByVal ServerName As String, ByVal ServerIP As String, ByVal UserName As String, ByVal Password As String, ByVal UseIP As Boolean) As String
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim WA As String = IIf(bWithAccess, "1", "0")
            Dim WP As String = IIf(bWithPlayer, "1", "0")
            Dim CM3 As String = IIf(bCodeMp3, "1", "0")
            Dim cmd As New SqlCommand("UPDATE OfflineGeneralSetting" & _
                                          " SET ArchivePath = @ArchivePath" & _
                                          " ,WithAccess = " & WA & _
                                          ",WithPlayer = " & WP & _
                                          ",MaxSqlRow = @MaxSqlRow" & _
                                          ",CodeMp3 = " & CM3 & _
                                          ",ArchiveSize = @ArchiveSize" & _
                                          ",ServerName= @ServerName" & _
                                          " , ServerIP = @ServerIP" & _
                                          " ,UserName = @UserName" & _
                                          " , Password = @Password" & _
                                          " , bUseIP = " & IIf(UseIP, "1", "0"), m_cn)
            ' AddWithValue infers the parameter type from the .NET string, so each of these
            ' columns receives an nvarchar value.
            cmd.Parameters.AddWithValue("@ArchivePath", If(ArchivePath, ""))
            cmd.Parameters.AddWithValue("@MaxSqlRow", If(MaxSqlRow, ""))
            cmd.Parameters.AddWithValue("@ArchiveSize", If(ArchiveSize, ""))
            cmd.Parameters.AddWithValue("@ServerName", If(ServerName, ""))
            cmd.Parameters.AddWithValue("@ServerIP", If(ServerIP, ""))
            cmd.Parameters.AddWithValue("@UserName", If(UserName, ""))
            cmd.Parameters.AddWithValue("@Password", If(Password, ""))
            cmd.ExecuteNonQuery()
            m_cn.Close()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            If m_cn IsNot Nothing Then m_cn.Close()
        End Try
    End Function
End Class
