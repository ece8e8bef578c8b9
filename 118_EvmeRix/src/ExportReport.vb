''' <summary>
''' Groups an export result's description, untyped contact, index, Boolean status and display name.
''' </summary>
Public Structure ExportReport
    Public Description As String
    Public Contact As Object
    Public index As Integer
    Public Status As Boolean
    Public dispalyName As String
End Structure
