' Points the shared LordeNix connection string at the caller's database and passes the uppercased
' word after FROM in the command to frmReport's shared m_sOfflineCallinfo. The four-argument Main
' then shows the report form modally, while the three-argument one only sets up. Each returns an
' exception message, or an empty string on success.
Option Explicit On
Option Strict On
Imports LordeNix.clsSecurityManager
Imports System.Data.SqlClient

Public Class clsGarvaRen
    Private m_User As LordeNix.clsSecurityManager
    Private m_reportForm As frmReport

    Public Property ReportForm() As frmReport
        Get
            ' Builds a new form when none exists or the last one was disposed.
            If m_reportForm Is Nothing OrElse m_reportForm.IsDisposed Then
                m_reportForm = New frmReport
            End If
            Return m_reportForm
        End Get
        Set(ByVal value As frmReport)
            m_reportForm = value
        End Set
    End Property

    Private Sub Init(ByVal sConnection As String, ByVal iUserId As Integer, ByVal sPassword As String, ByVal sCommand As String)
        LordeNix.clsSQLConnection.sConnectionString = sConnection

        Dim tablename As String = ""
        Try
            ' Splitting on single spaces means "select * from calls" gives CALLS, and a later FROM
            ' overwrites an earlier one.
            Dim parts() As String = sCommand.ToUpper.Split(" "c)
            For i As Integer = 0 To parts.Length - 1
                If parts(i) = "FROM" Then
                    ' If FROM is the final token this index throws, and the empty Catch keeps any
                    ' name found before it.
                    tablename = parts(i + 1)
                End If
            Next
        Catch ex As Exception
        End Try
        ' With no name found, the shared field keeps its previous value.
        If tablename.Length > 0 Then
            frmReport.m_sOfflineCallinfo = tablename
        End If
    End Sub

    Function Main(ByVal sConnection As String, ByVal iUserId As Integer, ByVal sPassword As String, ByVal sCommand As String) As Object
        Try
            Init(sConnection, iUserId, sPassword, sCommand)
            ReportForm.ShowDialog()
        Catch Ex As Exception
            Return Ex.Message()
        End Try
        Return ""
    End Function

    Function Main(ByVal sConnection As String, ByVal iUserId As Integer, ByVal sCommand As String) As Object
        Try
            Init(sConnection, iUserId, "", sCommand)
        Catch Ex As Exception
            Return Ex.Message()
        End Try
        Return ""
    End Function
End Class
