' Declares the private state of a Windows Forms form whose class is split across partial files:
' SQL connection and command objects, DalteZa helper instances, user and image-path fields, and a
' user32 keyboard-layout import.
Imports DalteZa

Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

    Private bug As DalteZa.clsBug
    Private cmd As SqlClient.SqlCommand
    Private cn As SqlClient.SqlConnection
    Private Connect As DalteZa.clsConnectDB
    Private msg As DalteZa.clsConvertButton
    Private a As DalteZa.clsIMS_Module

    Private iUserId As Integer
    Private sConnect As String
    Private sUserAccess As String

    Private components As System.ComponentModel.IContainer

    Private sC, sPath, sResult As String
    Private bLoad As Boolean
    Private sImagePath As String
    Private sImageName1 As Object
    Private sImageName2 As String

    ''' <summary>
    ''' The ANSI Win32 LoadKeyboardLayout takes a layout identifier string and activation flags, and
    ''' returns a layout handle, or zero on failure.
    ''' </summary>
    Public Declare Ansi Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer

End Class
