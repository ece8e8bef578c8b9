' Provides shared process state and plain record classes, plus an entry point that opens an
' account history window. GVal holds one log manager, one database manager reference and the
' current user, all reachable from anywhere in the assembly. The TNeeded classes are field-only
' carriers for account, invoice, finance, product, store check and serial history rows.
' HighLevelDll.Main forwards its four arguments to clsObraRix.Main, which builds and shows
' frmAccountHistory with them.
Imports System.Windows.Forms
Imports ZalreVan.Factor
Imports DalvaZa.ReportFactor
Imports NorreMex.Factor

Module GVal
    Public g_LogMng As New clsLogManager
    ''' <summary>
    ''' Unlike the other two globals this one has no New, so it stays Nothing until some code
    ''' assigns it.
    ''' </summary>
    Public g_DatabaseMng As clsDatabaseManager
    Public g_User As New TUser
End Module

Public Class TUser
    Public bAdmin As Boolean = False
    Public strName As String = ""
    Public strUserName As String = ""
    Public strPassword As String = ""
    ''' <summary>
    ''' Defaults to -1 rather than 0 until a user is filled in.
    ''' </summary>
    Public iUserID As Integer = -1
End Class


Public Enum TIOType
    Facture
    IOForm
    Packing
    Produce
End Enum

Public Enum TAction
    pack
    open
    IO
    produce
End Enum

''' <summary>
''' Only 1 and 3 are named, so a cast from 0 or 2 yields a value with no member name.
''' </summary>
Public Enum TProductType
    componet = 1
    product = 3
End Enum

Public Enum TFinanceType
    input
    output
    none
End Enum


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
    ''' Not initialised, so this starts as input (0), not none, because none is the third member.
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
    ''' Left at its default 0, which matches neither componet (1) nor product (3) until assigned.
    ''' </summary>
    Public iType As TProductType
    Public lStuffID As Long
    Public strStuffName As String
    Public lCountOfWithoutPack As Long
    Public lCountOfPack As Long
    Public lCountOfTotalInPack As Long
    Public lTotalCount As Long
    Public strComment As String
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

Public Class clsObraRix
    ''' <summary>
    ''' Show opens the form modelessly, so this returns the boxed 0 at once without waiting for the
    ''' window to close; the arguments pass to the form unchanged.
    ''' </summary>
    Public Function Main(ByVal ConnectionString As String, ByVal iUsreID As Integer, ByVal sPassword As String, ByVal strQuery As String) As Object
        Dim frmA As New frmAccountHistory(ConnectionString, iUsreID, sPassword, strQuery)
        frmA.Show()
        Return 0
    End Function
End Class

Public Class HighLevelDll
    ''' <summary>
    ''' A new clsObraRix is made on every call, so each call opens its own form, and the 0 it
    ''' returns is passed back.
    ''' </summary>
    Public Function Main(ByVal ConnectionString As String, ByVal iUsreID As Integer, ByVal sPassword As String, ByVal strQuery As String) As Object
        Dim MainF As New clsObraRix

        Return MainF.Main(ConnectionString, iUsreID, sPassword, strQuery)
    End Function
End Class
