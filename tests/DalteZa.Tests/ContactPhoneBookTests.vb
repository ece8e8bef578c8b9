Imports DalteZa
Imports Xunit

Partial Public Class DalteZaTests
    ' A card saved as the customer form (082) saves it is named by the recorder's phone book (040) for its number.
    <Fact>
    Public Sub CompanyPerson_SavedCardIsNamedByThePhoneBook()
        Dim sId As String = New clsCompanyPerson().Save(1, Cs, "Tehrani", "Sara", -1, 0, -1, "", "09127770001", "", "", "", "", "", 14030101, "0217770001", "", "", "", "", "", "", "", "", "", 0, -1, -1, -1, -1, "")
        Dim strId As String = "", iId As Integer, strName As String = "", iPercent As Integer, eType As RalneTra.enumPhoneType
        Assert.True(New RalneTra.clsMain().Find(Cs, "0217770001", strId, iId, strName, iPercent, eType))
        Assert.Equal({sId, "Sara Tehrani"}, {iId.ToString(), strName})
    End Sub
End Class
