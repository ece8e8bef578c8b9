''' <summary>
''' Mirrors ExportReport, but its contact is typed as clsContact, not Object.
''' </summary>
Public Structure ImportReport
    Public Description As String
    Public Contact As clsContact
    Public index As Integer
    Public Status As Boolean
    Public dispalyName As String
End Structure
