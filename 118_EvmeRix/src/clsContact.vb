''' <summary>
''' One address-book contact as the wizards read and write it; Index is its position in the book.
''' </summary>
Public Class clsContact
    Public Property Index As Integer
    Public Property DisplayName As String = ""
    Public Property FirstName As String = ""
    Public Property LastName As String = ""
    Public Property CompanyName As String = ""
    Public Property JobTitle As String = ""
    Public Property E_Mail As String = ""
    Public Property Comment As String = ""
    Public Property BusinessAddress As String = ""
    Public Property BusinessCity As String = ""
    Public Property BusinessHomePage As String = ""
    Public Property BusinessPostalCode As String = ""
    Public Property BussinessFaxNumber As String = ""
    Public Property BussinessTelephoneNumber As String = ""
    Public Property HomeAddress As String = ""
    Public Property HomeCity As String = ""
    Public Property HomeFaxNumber As String = ""
    Public Property HomePostalCode As String = ""
    Public Property HomeTelephoneNumber As String = ""
    Public Property MoblieTelephoneNumber As String = ""
    Public Property PersonalHomePage As String = ""

    Public Sub New(ByVal index As Integer)
        Me.Index = index
    End Sub
End Class
