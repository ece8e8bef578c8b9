' Declares Win32 entry points in MPR for connecting to and disconnecting from network resources,
' and in OLEAUT32 for allocating and freeing BSTR strings. The string fields of NETRESOURCE and
' several WNetUseConnection arguments are typed as Integer. Text passed through them therefore has
' to be a pointer, such as one from SysAllocString, which is later released with SysFreeString.
Imports System.Runtime.InteropServices

Public Class clsNetUtil
    Public Declare Unicode Function WNetCancelConnection Lib "MPR" Alias _
        "WNetCancelConnectionW" (ByVal lpName As String, ByVal fForce As Integer) As UInteger

    Public Declare Auto Function WNetUseConnection Lib "MPR" Alias "WNetUseConnectionW" ( _
        ByVal hWndOwner As Integer, _
        ByRef lpNetResource As NETRESOURCE, _
        ByVal lpUsername As Integer, _
        ByVal lpPassword As Integer, _
        ByVal dwFlags As UInteger, _
        ByVal lpAccessName As Integer, _
        ByRef lpBufferSize As UInteger, _
        ByRef lpResult As UInteger) As UInteger

    Public Declare Unicode Function SysAllocString Lib "OLEAUT32" (ByVal sz As String) As Integer
    Public Declare Auto Sub SysFreeString Lib "OLEAUT32" (ByVal bstr As Integer)

    Public Const NO_ERROR As Integer = 0
    ''' <summary>
    ''' ERROR_CANCELLED is the result code for a prompted connection the user cancels; NO_ERROR is
    ''' success.
    ''' </summary>
    Public Const ERROR_CANCELLED As Integer = 1223
    Private Const RESOURCETYPE_ANY As Integer = &H0
    ''' <summary>
    ''' dwFlags values that ask the system for interactive handling and for a credentials prompt.
    ''' </summary>
    Private Const CONNECT_INTERACTIVE As Integer = &H8
    Private Const CONNECT_PROMPT As Integer = &H10

    Public Structure NETRESOURCE
        Dim dwScope As UInteger
        Dim dwType As UInteger
        Dim dwDisplayType As UInteger
        Dim dwUsage As UInteger
        Dim lpLocalName As Integer
        Dim lpRemoteName As Integer
        Dim lpComment As Integer
        Dim lpProvider As Integer
    End Structure

End Class
