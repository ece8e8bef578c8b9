' Sets up the form that edits a company person, holding its database connection, helper objects
' and query state in fields shared by the form's code. Each constructor stores the connection
' string, user id and password value, then builds the controls; the second one also pre-fills the
' phone boxes from a list. Dispose frees the designer's components before the base form.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Object
Imports Microsoft.Win32
Imports LandaLio.CGeneralCodesDescriptions
Imports BravoDor.clsQuarantine
Imports PrineRio.clsGroupQuarantine
Imports PelsaRio.Employment
Imports DalteZa
Imports ZalreVan.frmFactor
Imports NorvivexShowVerion.FileInfo

Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' A new SqlConnection is made for each form instance but is not opened here.
    ''' </summary>
    Dim cn As New SqlConnection
    Dim Connect As New clsConnectDB
    Dim shDialog As New clsConvertButton, msg As New clsConvertButton
    Dim sBMP() As Byte
    Dim a As New clsIMS_Module
    Dim sGroupQuery As String = "", sGroup As String = ""
    ''' <summary>
    ''' These start empty and at zero until other code sets them.
    ''' </summary>
    Dim sQAdminUserId As String = "", iMaxFixQNo As Integer = 0
    Dim bug As New clsBug

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserPasswordDll As String)
        ' The three values are stored before InitializeComponent, so they are already set while
        ' the controls are built.
        iUserId = UserId
        sConnect = ConnectionString
        sUserPasswordDll = UserPasswordDll
        InitializeComponent()
    End Sub

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserPasswordDll As String, ByVal listPhones As List(Of String))
        iUserId = UserId
        sConnect = ConnectionString
        sUserPasswordDll = UserPasswordDll
        InitializeComponent()
        ' The nested checks copy list items in order into tTel1 to tTel10. For example, a list of
        ' three fills tTel1 to tTel3 and leaves the rest as the designer set them. Items after the
        ' tenth are ignored, an empty list changes nothing, and Nothing throws at Count.
        If listPhones.Count > 0 Then
            tTel1.Text = listPhones(0)
            If listPhones.Count > 1 Then
                tTel2.Text = listPhones(1)
                If listPhones.Count > 2 Then
                    tTel3.Text = listPhones(2)
                    If listPhones.Count > 3 Then
                        tTel4.Text = listPhones(3)
                        If listPhones.Count > 4 Then
                            tTel5.Text = listPhones(4)
                            If listPhones.Count > 5 Then
                                tTel6.Text = listPhones(5)
                                If listPhones.Count > 6 Then
                                    tTel7.Text = listPhones(6)
                                    If listPhones.Count > 7 Then
                                        tTel8.Text = listPhones(7)
                                        If listPhones.Count > 8 Then
                                            tTel9.Text = listPhones(8)
                                            If listPhones.Count > 9 Then
                                                tTel10.Text = listPhones(9)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component list is freed only when disposing is True, but the base Dispose always
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
