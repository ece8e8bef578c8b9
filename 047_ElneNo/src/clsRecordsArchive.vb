Imports System.Data.SqlClient
''' <summary>
''' The archive run's settings, set once by clsElneNo.Init and shared by the part's classes, and the
''' marks it leaves on the archived calls.
''' </summary>
Public Class clsRecordsArchive
    Public Shared m_sconnectionString As String = ""
    Public Shared m_iUserId As Integer
    Public Shared m_sSqlServerName As String = ""
    Public Shared m_sArchiveServer As String = ""
    Public Shared m_sUserName As String = ""
    Public Shared m_sCallinfo As String = "OfflineCallInfo"
    Private m_sql As New clsSQLConnection
    Private m_cn As SqlConnection

    Private Function Mark(ByVal sColumn As String, ByVal sCallId As String) As TArchiveState
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cm As New SqlCommand("Update " & m_sCallinfo & " set " & sColumn & " = 1 where CallId = @CallId", m_cn)
            cm.Parameters.AddWithValue("@CallId", sCallId)
            Return If(cm.ExecuteNonQuery() > 0, TArchiveState.Success, TArchiveState.Error)
        Catch ex As Exception
            Return TArchiveState.Error
        End Try
    End Function

    Public Function UpdateArchived(ByVal sCallId As String, ByVal sDes As String) As TArchiveState
        Return Mark("IsArchived", sCallId)
    End Function

    ''' <summary>
    ''' A call is deleted only for a user who may delete records or may delete in the call's cartable.
    ''' </summary>
    Public Function UpdateDelted(ByVal sCallId As String, ByVal oCartablId As Object, ByRef tStatus As TArchiveState) As TArchiveState
        If clsElneNo.m_uc.m_UserInfo.bAccessToDRecordsList OrElse clsElneNo.arActionCartables.Contains(oCartablId.ToString) Then
            tStatus = Mark("IsDeleted", sCallId)
        Else
            tStatus = TArchiveState.NotAccessToDeleting
        End If
        Return tStatus
    End Function
End Class
