' Wraps a WABACCESS COM session so callers can count, read and add address-book contacts. Open
' creates the session and counts the entries in all containers. Contact and ContactCount then
' treat every container as one list with a single zero-based index. Each contact that is read is
' converted into a clsContact and cached under that index until Close. AddContact writes a
' clsContact's fields into a new entry in the container at index 1. Open must come before the
' other calls; after Close the instance can be opened again.
Imports System.Collections.ObjectModel
Imports WABACCESS
Public Class clsWapWrapper

    ''' <summary>
    ''' Cache of contacts already read, keyed by the index's string form; adding a key that is
    ''' already present throws, so InitContact checks Contains first.
    ''' </summary>
    Private Class clsInternalCache
        Inherits KeyedCollection(Of String, clsContact)
        Protected Overrides Function GetKeyForItem(item As clsContact) As String
            Return item.Index.ToString
        End Function
    End Class

    ''' <summary>
    ''' Only stored and returned by FileName; neither Open overload reads it.
    ''' </summary>
    Private m_sFileName As String
    ''' <summary>
    ''' -1 means the contacts were never counted or the last count failed; ContactCount turns that
    ''' value into an exception.
    ''' </summary>
    Private m_nContactCount As Integer = -1
    Private bOne As Boolean

    ''' <summary>
    ''' Message from the last failure caught by InitContactCount, InitContact or Contact.
    ''' </summary>
    Private sLastError As String = ""
    Private WithEvents objWAB As WABACCESS.Session

    Private m_element As WABACCESS.Elements
    Private m_contact As WABACCESS.Contact
    Private m_cont As WABACCESS.Container
    Private m_Cache As New clsInternalCache
    Public Property FileName As String
        Set(value As String)
            m_sFileName = value
        End Set
        Get
            Return m_sFileName
        End Get
    End Property
    ''' <summary>
    ''' Recounts on every read, so entries added since Open are included.
    ''' </summary>
    Public ReadOnly Property ContactCount As Integer
        Get
            InitContactCount()
            If m_nContactCount = -1 Then
                Throw New Exception(sLastError)
            End If
            ContactCount = m_nContactCount
        End Get
    End Property
    Public Function Open(ByVal sFileName As String, ByRef sError As String, Optional ByVal bProfile As Boolean = False) As Boolean
        ' A second Open throws instead of returning False, though sError is still filled in.
        If Not objWAB Is Nothing Then
            sError = "Object already Open"
            Throw New Exception(sError)
        End If
        Try
            ' objWAB is assigned before Open runs, so if Open throws, it is cleared again below.
            objWAB = CType(CreateObject("WABACCESS.Session"), WABACCESS.Session)
            objWAB.Open(bProfile, sFileName)
            sError = ""
            ' A counting failure is caught inside InitContactCount, so Open still returns True and
            ' ContactCount throws later.
            InitContactCount()
            Open = True
        Catch ex As Exception
            objWAB = Nothing
            sError = ex.Message
            Open = False
        End Try

    End Function
    'Use default wab
    Public Function Open(ByRef sError As String, Optional ByVal bProfile As Boolean = False) As Boolean
        If Not objWAB Is Nothing Then
            sError = "Object already Open"
            Throw New Exception(sError)
        End If
        Try
            objWAB = CType(CreateObject("WABACCESS.Session"), WABACCESS.Session)
            ' The empty file name makes the session use the default address book.
            objWAB.Open(bProfile, "")
            sError = ""
            InitContactCount()
            Open = True
        Catch ex As Exception
            objWAB = Nothing
            sError = ex.Message
            Open = False
        End Try


    End Function
    Public Function AddContact(ByVal c As clsContact, ByRef sError As String) As Boolean
        Dim objContactTemp As WABACCESS.Contact
        If Not objWAB Is Nothing Then
            Try

                ' DisplayName goes in here when the entry is created, which is why GetProperties
                ' does not add it.
                objContactTemp = objWAB.Containers(1).Elements.NewContact(False, c.DisplayName)
                GetProperties(c, objContactTemp.Properties)
                ' If no session is open, the function returns False and leaves sError unchanged.
                sError = ""
                AddContact = True
            Catch ex As Exception
                sError = ex.Message
            End Try

        End If

    End Function
    Public Sub Close()
        ' objWAB is cleared, so this instance can be opened again.
        If objWAB Is Nothing Then Throw New Exception("Wab Object not initialized")
        objWAB.Close()
        objWAB = Nothing
        ' Cached contacts are tied to the closed session's indexes, so they are dropped.
        m_Cache.Clear()
    End Sub
    ''' <summary>
    ''' Adds up the element counts of all containers. With no open session the call on objWAB
    ''' throws, and the count is set to -1.
    ''' </summary>
    Private Sub InitContactCount()
        Dim m_enumCont As System.Collections.IEnumerator
        Dim cont As WABACCESS.Container
        Dim element As WABACCESS.Elements

        Try

            m_nContactCount = 0
            m_enumCont = objWAB.Containers.GetEnumerator
            Do While m_enumCont.MoveNext
                cont = CType(m_enumCont.Current, WABACCESS.Container)
                element = cont.Elements
                m_nContactCount += element.Count
            Loop
        Catch ex As Exception
            sLastError = ex.Message
            m_nContactCount = -1
        End Try
    End Sub

    ''' <summary>
    ''' Maps a global index onto one container by subtracting each container's size in turn. For
    ''' example, with containers of 3 and 5 entries, index 4 skips the first container (4-3=1) and
    ''' reads item 2 of the second, because items are fetched one-based. Returns Nothing and sets
    ''' sLastError on any failure.
    ''' </summary>
    Private Function InitContact(index As Integer) As clsContact

        Dim cont As WABACCESS.Container

        Try
            If (index > m_nContactCount) Then
                Throw New Exception("Index was out of range")
            End If

            If m_Cache.Contains(index.ToString) Then
                Return m_Cache(index.ToString)
            End If

            ' Keeps the original global index, because index is reduced as the containers are
            ' walked.
            Dim nIndex As Integer = index
            For Each cont In objWAB.Containers
                ' m_element and m_contact are only scratch space for this walk.
                m_element = cont.Elements

                If (index >= m_element.Count) Then
                    index -= m_element.Count
                Else
                    m_contact = CType(m_element.Item(CObj(index + 1)), WABACCESS.Contact)
                    ' Built with the index across all containers, so the cache key is that global
                    ' number.
                    Dim c As New clsContact(nIndex)
                    DumpProperties(c, m_contact.Properties)
                    m_Cache.Add(c)
                    Return c
                End If
            Next

            ' Reached when the index is at least the total number of entries.
            Throw New Exception("Index was out of range")
        Catch ex As Exception
            sLastError = ex.Message
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Copies each clsContact field into the property list under a fixed numeric property id;
    ''' neither argument is reassigned despite ByRef.
    ''' </summary>
    Sub GetProperties(ByRef c As clsContact, ByRef objProps As WABACCESS.Properties)
        objProps.Add(975765535, c.BusinessAddress)
        objProps.Add(975634463, c.BusinessCity)
        objProps.Add(978386975, c.BusinessHomePage)
        objProps.Add(975831071, c.BusinessPostalCode)
        objProps.Add(975437855, c.BussinessFaxNumber)
        objProps.Add(973602847, c.BussinessTelephoneNumber)
        objProps.Add(805568543, c.Comment)
        objProps.Add(974520351, c.CompanyName)
        objProps.Add(973471775, c.FirstName)
        objProps.Add(979173407, c.HomeAddress)
        objProps.Add(978911263, c.HomeCity)
        objProps.Add(975503391, c.HomeFaxNumber)
        objProps.Add(979042335, c.HomePostalCode)
        objProps.Add(973668383, c.HomeTelephoneNumber)
        objProps.Add(974585887, c.JobTitle)
        objProps.Add(974192671, c.LastName)

        objProps.Add(974913567, c.MoblieTelephoneNumber)
        objProps.Add(978321439, c.PersonalHomePage)

    End Sub
    ''' <summary>
    ''' Fills a clsContact from a property list by casting each property id to enumSchema.
    ''' Properties with a Nothing value are skipped, and ids that match no case are ignored.
    ''' </summary>
    Sub DumpProperties(ByRef c As clsContact, ByVal objProps As WABACCESS.Properties)
        Dim objProperty As WABACCESS.Property

        For Each objProperty In objProps
            If objProperty.Value Is Nothing Then Continue For
            Select Case CType(objProperty.Id, enumSchema)
                Case enumSchema.cAutoDoorServcieme ' I am not sure what number this is so I assumed there is no primary phone.  AUTO_DOOR_SERVICE_ME
                Case enumSchema.cDisplayName ' Display name
                    c.DisplayName = objProperty.Value.ToString
                Case enumSchema.cWorkAddress
                    c.BusinessAddress = objProperty.Value.ToString 'Business address
                Case enumSchema.cWorkCity
                    c.BusinessCity = objProperty.Value.ToString 'Business City
                Case enumSchema.cWorkEmail
                    c.BusinessHomePage = objProperty.Value.ToString 'Business Email
                Case enumSchema.cWorkPostalCode
                    c.BusinessPostalCode = objProperty.Value.ToString 'Business Postal Code
                Case enumSchema.cWorkFaxNumber
                    c.BussinessFaxNumber = objProperty.Value.ToString 'Business fax number
                Case enumSchema.cWorkTelephoneNumber
                    c.BussinessTelephoneNumber = objProperty.Value.ToString 'Business phone
                Case enumSchema.cADComment  'comment
                    c.Comment = objProperty.Value.ToString
                Case enumSchema.cADCompanyName
                    c.CompanyName = objProperty.Value.ToString
                Case enumSchema.cADFirstName
                    c.FirstName = objProperty.Value.ToString
                Case enumSchema.cHomeAddress
                    c.HomeAddress = objProperty.Value.ToString 'Home address
                Case enumSchema.cHomeCity
                    c.HomeCity = objProperty.Value.ToString 'Home city
                Case enumSchema.cHomeFaxNumber
                    c.HomeFaxNumber = objProperty.Value.ToString 'Home fax number
                Case enumSchema.cHomePostalCode
                    c.HomePostalCode = objProperty.Value.ToString 'Home postal code
                Case enumSchema.cHomeTelephoneNumber
                    c.HomeTelephoneNumber = objProperty.Value.ToString 'Home telephone number
                Case enumSchema.cJobTitle
                    c.JobTitle = objProperty.Value.ToString
                Case enumSchema.cADLastName
                    c.LastName = objProperty.Value.ToString
                Case enumSchema.cCellTelephoneNumber
                    c.MoblieTelephoneNumber = objProperty.Value.ToString 'Cell number
                Case enumSchema.cPersonnalHomePage
                    c.PersonalHomePage = objProperty.Value.ToString 'Personal Home Page(email Address)
            End Select
            ' Prints every non-Nothing property, including those that matched no case.
            Debug.Print(Convert.ToString(objProperty.Value) & ":" & CType(objProperty.Id, enumSchema).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Out-of-range or failed reads give Nothing rather than an exception, because InitContact
    ''' already catches its own errors.
    ''' </summary>
    Default Public Property Contact(index As Integer) As clsContact
        Get
            Try
                Return InitContact(index)
            Catch ex As Exception
                sLastError = ex.Message
                Return Nothing
            End Try

        End Get
        Set(ByVal Value As clsContact)

        End Set
    End Property
End Class
