' Holds the globals cls_CdDes relies on: the shared SQL command and connection, the connection and
' logging helpers, and Load's "~" and "|" separators.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Module mdlBravoVio

    Public cmd As SqlCommand
    Public tr As SqlTransaction
    Public msg As New clsConvertButton
    Public cn As New SqlConnection
    Public Connect As New clsConnectDB
    Public bug As New clsBug
    Public Const sChar As String = "~", sChar1 As String = "|"

End Module
