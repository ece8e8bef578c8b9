Imports System.Data.SqlClient

Module mdlBravoVio
    Public cn As New SqlConnection
    Public cmd As SqlClient.SqlCommand
    Public Connect As New DalteZa.clsConnectDB
    Public bug As New DalteZa.clsBug
    '    ----------------------------------------------------------- Filled by SplashScreen1 after the login
    Public iUserId As Integer
    Public iFarsiDate As Integer
    Public sConnect, chVersion, sUserPasswordDll As String
    Public sServerName, chUserName, sUserName, sLatinUserName As String

    Public Declare Sub ExitProcess Lib "kernel32" Alias "ExitProcess" (ByVal nExitCode As Int32)
End Module

Public Class clsMain
    Public Shared g_mdi As New mdiMain
End Class

Public Delegate Sub m_evtShowContactRecordsEventHandler(ByVal sender As Object, ByVal e As EventArgs)
