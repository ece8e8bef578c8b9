''' <summary>
''' Plain record classes that each hold one row of values in public fields, with no methods, so
''' callers assign and read the fields directly. Most fields start at zero, False or an empty
''' string. The exceptions are noted on the fields below.
''' </summary>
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
    ''' This field has no initializer, so a new instance starts as TFinanceType.input, the enum
    ''' member with value zero.
    ''' </summary>
    Public fType As TFinanceType

    ''' <summary>
    ''' Cash, cheque and transfer amounts are kept in separate fields, and the class holds no
    ''' combined total of them.
    ''' </summary>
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
    Public iType As TProductType

    ''' <summary>
    ''' None of the fields from here through iAction has an initializer. The Long fields start at 0,
    ''' the enum fields at their zero value, and the strings at Nothing rather than an empty string.
    ''' </summary>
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
    ''' <summary>
    ''' This record starts as TIOType.Facture with iIOTypeID set to -1, unlike the zero defaults of
    ''' its other numeric fields.
    ''' </summary>
    Public iIOType As TIOType = TIOType.Facture
    Public iIOTypeID As Integer = -1
    Public strComment As String = ""
    Public iStuffRetCount As Integer = 0
End Class
