' Defines the enums and field-only record classes used elsewhere, and the entry path that opens
' the frmSNHistory window. The record classes have no behaviour. Most of their fields start at 0,
' empty text or -1, but several have no initializer and so start at their type's default.
' HighLevelDll.Main builds a clsTalleTor and forwards the connection string, user id and password.
' clsTalleTor.Main passes these to the form's constructor and shows the form.
Imports ZalreVan
Public Enum TFinanceType
    input = 0
    output = 1
    none = 2
End Enum
Public Enum TIOType
    Facture = 0
    IOForm = 1
    Packing = 2
    Produce = 3
End Enum
Public Enum TProductType
    ''' <summary>
    ''' Values are explicit and skip 2, so only stored numbers 1 and 3 match a named member.
    ''' </summary>
    componet = 1
    product = 3
End Enum
Public Enum TAction
    pack = 0
    open = 1
    IO = 2
    produce = 3
End Enum

Public Class TUser
    Public bAdmin As Boolean = False
    Public strName As String = ""
    Public strUserName As String = ""
    Public strPassword As String = ""
    Public iUserID As Integer = -1
End Class

'----------------------------------------------
Public Class TNeededTotalAccountItems

    Public lID As Long = 0
    Public strDate As String = ""
    Public lCompanyPersonID As Long = 0
    Public strCompanyPersonName As String = ""
    Public lQuarintine As Long = 0
    Public strQuarintine As String = ""
    Public lTotalAcount As Long = 0

   
End Class

Public Class TNeededFactureItems
    Public dFactureNO As Decimal = 0
    Public dID As Decimal = 0
    Public bIsPreFacture As Boolean = False
    Public bIsDone As Boolean = False
    Public lCPID As Long = 0
    Public dTotalPrice As Decimal = 0
    Public bIsDeleted As Boolean = False
    Public strDate As String = ""
End Class

Public Class TNeededFinanceFormItems

    Public dFactureNO As Decimal = 0
    Public dID As Decimal = 0
    Public bIsDone As Boolean = False
    Public lCPID As Long = 0
    ''' <summary>
    ''' No initializer, so it starts as 0, which is TFinanceType.input.
    ''' </summary>
    Public fType As TFinanceType
    Public dTotalCash As Decimal = 0
    Public dTotalCheque As Decimal = 0
    Public dTotalTransfer As Decimal = 0
    Public bIsDeleted As Boolean = False
    Public strDate As String = ""
    Public strRelatedType As String = ""
    Public dRelatedID As Decimal = 0

End Class

Public Class TNeededTotalProductItems

    Public lID As Long = 0
    ''' <summary>
    ''' No initializer, so it starts as 0, which matches no TProductType member.
    ''' </summary>
    Public iType As TProductType
    Public lStuffID As Long
    ''' <summary>
    ''' This and the other String fields in this class have no initializer, so they start as Nothing
    ''' rather than an empty string.
    ''' </summary>
    Public strStuffName As String
    Public lCountOfWithoutPack As Long
    Public lCountOfPack As Long
    Public lCountOfTotalInPack As Long
    Public lTotalCount As Long
    Public strComment As String
    ''' <summary>
    ''' Starts as 0, which is TAction.pack.
    ''' </summary>
    Public iAction As TAction
End Class
Public Class TNeededCheckStoreItems

    Public lID As Long = 0
    Public bIsDeleted As Boolean = False
    Public lUserID As Long = 0
    Public strUserName As String = ""
    Public lStuffID As Long = 0
    Public strStuffName As String = ""
    Public strCheckDate As String = ""
    Public iCountWithoutPack As Integer = 0
    Public iCountPack As Integer = 0

    Public iECountWithoutPack As Integer = 0
    Public iECountPack As Integer = 0

    Public strComment As String = ""
End Class
Public Class TNeededSNHistoryItems
    Public lID As Long = 0
    Public strDate As String = ""
    Public lFormNO As Long = 0
    Public lStuffID As Long = 0
    Public strStuffName As String = ""
    Public strSN As String = ""
    Public iIO As Integer = 0
    Public iIOType As TIOType = TIOType.Facture
    Public iIOTypeID As Integer = -1
    Public strComment As String = ""

    
End Class
Public Class HighLevelDll
    Sub New()

    End Sub


    ''' <summary>
    ''' Passes the arguments unchanged to a new clsTalleTor on each call, so every call opens
    ''' another window.
    ''' </summary>
    Public Function Main(ByVal ConnectionString As String, iUsreID As Integer, sPassword As String) As Object

        Dim libMng As New clsTalleTor
        ' Returns whatever clsTalleTor.Main returns, which is always 0.
        Return libMng.Main(ConnectionString, iUsreID, sPassword)

    End Function

End Class

Public Class clsTalleTor
    Public Sub New()
    End Sub


    Public Function Main(ByVal ConnectionString As String, iUsreID As Integer, sPassword As String) As Object
        Dim frm As New TalleTor.frmSNHistory(ConnectionString, iUsreID, sPassword)
        ' Shown only if the constructor did not dispose it; Show is modeless, so Main returns
        ' without waiting for the window to close.
        If Not frm.IsDisposed Then frm.Show()
        ' 0 whether or not the window opened, so the result does not report failure.
        Return 0
    End Function


End Class
