''' <summary>
''' Holds one record's values in public fields with preset defaults and no methods, so callers read
''' and assign each field directly.
''' </summary>
Public Class TNeededProductHistoryItem
    Public lID As Long = 0
    Public bIsDeleted As Boolean = False
    Public strDate As String = ""
    Public strTransactType As String = ""
    Public numberTransactType As String = ""
    Public strIOType As String = ""
    Public lCount As Integer
    Public iStatus As TStatus
    Public iAction As TAction
    Public strCust As String = ""
    ''' <summary>
    ''' Unlike the other string fields, this one has no initializer, so it starts as Nothing rather
    ''' than an empty string.
    ''' </summary>
    Public stuffCount As String
    Public stuffRetCount As Boolean
    Public exprPay As String = ""
    Public bIsPre As Boolean = False
End Class
