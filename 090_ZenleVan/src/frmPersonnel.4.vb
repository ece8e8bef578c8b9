Imports System.Data.SqlClient
Imports NorvivexPassword
Imports DalteZa

Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

#Region "dd"

    Private p As New clsHash
    ''' <summary>
    ''' Created without a connection string. The string is kept separately in sConnect, which the
    ''' constructor fills.
    ''' </summary>
    Dim cn As New SqlConnection
    Dim bug As New clsBug
    Dim msg As New clsConvertButton
    Dim a As New clsIMS_Module
    Dim sImageName As String = ""
    ''' <summary>
    ''' Public, so a caller can point the form at another table after construction.
    ''' </summary>
    Public tblName As String = "tblIMS_PersonnelManagerDes"
    ''' <summary>
    ''' Fields are set before InitializeComponent, so any handler raised while the designer builds
    ''' the controls already sees the connection string, user id and access string.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UAccess As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UAccess

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from the finalizer, and managed components must
        ' not be touched then.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
