' Connects the program to a remote network resource through the Windows MPR API, and turns native
' wide-string pointers into managed strings. It also declares structures and entry points for
' reading NetAPI results. AddSession puts the server name into a newly allocated BSTR and stores
' that address in a NETRESOURCE. It then drops any existing connection to the name, opens a new
' one with prompting allowed, frees the BSTR and returns the API status. PointerToString copies a
' native string into a BSTR, writes a hand-built VARIANT image into an Object, and lets
' marshalling produce the String.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Public Class FenvaRo

	''' <summary>
	''' Every field, pointer or number alike, is held as a 64-bit Int64, so the record is eight
	''' 8-byte slots.
	''' </summary>
	Private Structure TUser1
		Dim ptrName As Int64
		Dim ptrPassword As Int64
		Dim dwPasswordAge As Int64
		Dim dwPriv As Int64
		Dim ptrHomeDir As Int64
		Dim ptrComment As Int64
		Dim dwFlags As Int64
		Dim ptrScriptPath As Int64
	End Structure

	Private Structure TUser0
		Dim ptrName As Int64
	End Structure

	''' <summary>
	''' Hand-built image of a 16-byte VARIANT: vt plus three reserved shorts give 8 bytes, and bstr
	''' and temp add 4 each (2+2+2+2+4+4 = 16). That total is the byte count PointerToString copies.
	''' </summary>
	Private Structure TVariant
		Dim vt As Short
		Dim wr1 As Short
		Dim wr2 As Short
		Dim wr3 As Short
		''' <summary>
		''' Sits at byte offset 8, where a VARIANT keeps its BSTR pointer, and is held as a 32-bit
		''' Integer.
		''' </summary>
		Dim bstr As Integer
		Dim temp As Integer
	End Structure

	Private Structure MungeInt
		Dim XLo As Integer
		Dim XHi As Integer
		Dim Dummy As Integer
	End Structure
	
	Private Structure MungeLong
		Dim X As Int64
		Dim Dummy As Integer
	End Structure

	''' <summary>
	''' The four flag fields are UInteger and the four name fields are 32-bit Integer addresses, so
	''' callers must store native string pointers here, not String values.
	''' </summary>
	Private Structure NETRESOURCE
		Dim dwScope As UInteger
		Dim dwType As UInteger
		Dim dwDisplayType As UInteger
		Dim dwUsage As UInteger
		Dim lpLocalName As Integer
		Dim lpRemoteName As Integer
		Dim lpComment As Integer
		Dim lpProvider As Integer
	End Structure
	
	''' <summary>
	''' Six 4-byte fields make 6 × 4 = 24 bytes, the value of SIZE_SI_101.
	''' </summary>
	Private Structure SERVERINFO_101
		Dim dwPlatformId As Integer
		Dim lpszServerName As Integer
		Dim dwVersionMajor As Integer
		Dim dwVersionMinor As Integer
		Dim dwType As Integer
		Dim lpszComment As Integer
	End Structure
	
        ''' <summary>
        ''' Same field names as SERVERINFO_101, but each is an 8-byte Int64, so this record is 48
        ''' bytes.
        ''' </summary>
        Private Structure SERVER_INFO_101
                Dim dwPlatformId As Int64
                Dim lpszServerName As Int64
                Dim dwVersionMajor As Int64
                Dim dwVersionMinor As Int64
                Dim dwType As Int64
                Dim lpszComment As Int64
        End Structure
        ''' <summary>
        ''' Well-known Win32 code returned when the user dismisses a credential prompt; AddSession
        ''' passes such codes through unchanged.
        ''' </summary>
        Private Const ERROR_CANCELLED As Integer = 1223
        Private Const RESOURCETYPE_ANY As Integer = &H0
        ''' <summary>
        ''' AddSession ORs these two together: &amp;H8 Or &amp;H10 = &amp;H18.
        ''' </summary>
        Private Const CONNECT_INTERACTIVE As Integer = &H8
        Private Const CONNECT_PROMPT As Integer = &H10
        Private Const NO_ERROR As Integer = 0
        Private Const ERROR_SUCCESS As Integer = 0
        Private Const ERROR_MORE_DATA As Integer = 234

        Private Const SIZE_SI_101 As Integer = 24

        Private Const SV_TYPE_WORKSTATION As Integer = &H1
        Private Const SV_TYPE_SERVER As Integer = &H2
        Private Const SV_TYPE_SQLSERVER As Integer = &H4
        Private Const SV_TYPE_DOMAIN_CTRL As Integer = &H8
        Private Const SV_TYPE_DOMAIN_BAKCTRL As Integer = &H10
        Private Const SV_TYPE_TIME_SOURCE As Integer = &H20
        Private Const SV_TYPE_AFP As Integer = &H40
        Private Const SV_TYPE_NOVELL As Integer = &H80
        Private Const SV_TYPE_DOMAIN_MEMBER As Integer = &H100
        Private Const SV_TYPE_PRINTQ_SERVER As Integer = &H200
        Private Const SV_TYPE_DIALIN_SERVER As Integer = &H400
        Private Const SV_TYPE_XENIX_SERVER As Integer = &H800
        Private Const SV_TYPE_SERVER_UNIX As Integer = SV_TYPE_XENIX_SERVER
        Private Const SV_TYPE_NT As Integer = &H1000
        Private Const SV_TYPE_WFW As Integer = &H2000
        Private Const SV_TYPE_SERVER_MFPN As Integer = &H4000
        Private Const SV_TYPE_SERVER_NT As Integer = &H8000
        Private Const SV_TYPE_POTENTIAL_BROWSER As Integer = &H10000
        Private Const SV_TYPE_BACKUP_BROWSER As Integer = &H20000
        Private Const SV_TYPE_MASTER_BROWSER As Integer = &H40000
        Private Const SV_TYPE_DOMAIN_MASTER As Integer = &H80000
        Private Const SV_TYPE_SERVER_OSF As Integer = &H100000
        Private Const SV_TYPE_SERVER_VMS As Integer = &H200000
        Private Const SV_TYPE_WINDOWS As Integer = &H400000
        Private Const SV_TYPE_DFS As Integer = &H800000
        Private Const SV_TYPE_CLUSTER_NT As Integer = &H1000000
        Private Const SV_TYPE_TERMINALSERVER As Integer = &H2000000
        Private Const SV_TYPE_CLUSTER_VS_NT As Integer = &H4000000
        Private Const SV_TYPE_DCE As Integer = &H10000000
        Private Const SV_TYPE_ALTERNATE_XPORT As Integer = &H20000000
        Private Const SV_TYPE_LOCAL_LIST_ONLY As Integer = &H40000000
        ''' <summary>
        ''' As an Integer literal this has only the sign bit set, so its value is negative
        ''' (-2147483648).
        ''' </summary>
        Private Const SV_TYPE_DOMAIN_ENUM As Integer = &H80000000
        ''' <summary>
        ''' All 32 bits set, which is -1 as an Integer.
        ''' </summary>
        Private Const SV_TYPE_ALL As Integer = &HFFFFFFFF

        ''' <summary>
        ''' Masking a privilege value with &amp;H3 keeps the low two bits, giving 0, 1 or 2 for the
        ''' three USER_PRIV levels below.
        ''' </summary>
        Private Const USER_PRIV_MASK As Integer = &H3
        Private Const USER_PRIV_GUEST As Integer = &H0
        Private Const USER_PRIV_USER As Integer = &H1
        Private Const USER_PRIV_ADMIN As Integer = &H2
        Private Const UF_SCRIPT As Integer = &H1
        Private Const UF_ACCOUNTDISABLE As Integer = &H2
        Private Const UF_HOMEDIR_REQUIRED As Integer = &H8
        Private Const UF_LOCKOUT As Integer = &H10
        Private Const UF_PASSWD_NOTREQD As Integer = &H20
        Private Const UF_PASSWD_CANT_CHANGE As Integer = &H40
        Private Const UF_NORMAL_ACCOUNT As Integer = &H200
        Private Const FILTER_NORMAL_ACCOUNT As Integer = &H2

        ''' <summary>
        ''' buffer is ByRef, so the API writes a native buffer address into it. That buffer belongs
        ''' to NetAPI and is released through NetApiBufferFree.
        ''' </summary>
        Private Declare Function NetServerEnum Lib "netapi32.dll" (ByVal servername As String, ByVal level As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef entriesread As Integer, ByRef totalentries As Integer, ByVal servertype As Integer, ByVal domain As String, ByVal resumehandle As Integer) As Integer
        Private Declare Function NetApiBufferFree Lib "netapi32.dll" (ByVal BufPtr As Integer) As Integer
        ''' <summary>
        ''' Two overloads of one export, chosen by argument types. The first copies cbCopy bytes
        ''' from a native address into a SERVERINFO_101. The second is the one PointerToString uses
        ''' to write a TVariant over an Object.
        ''' </summary>
        Private Declare Sub RtlMoveMemory Lib "KERNEL32" (ByRef hpvDest As SERVERINFO_101, ByVal hpvSource As Integer, ByVal cbCopy As Integer)
        Private Declare Sub RtlMoveMemory Lib "KERNEL32" (ByRef hpvDest As Object, ByRef hpvSource As TVariant, ByVal cbCopy As Integer)
        Private Declare Function lstrcpyW Lib "KERNEL32" (ByVal lpszDest As String, ByVal lpszSrc As Integer) As Integer

        Private Declare Function SysAllocString Lib "OLEAUT32" (ByVal lpszSrc As Integer) As Integer
        Private Declare Function VariantClear Lib "OLEAUT32" (ByRef var As TVariant) As Integer

        ''' <summary>
        ''' Several of these aliases point at the same native export under different names: PtrToStr
        ''' and StrToPtr both call lstrcpyW, with source and destination roles swapped.
        ''' </summary>
        Public Declare Function NetGetDCName Lib "NETAPI32.DLL" (ByVal ServerName As Byte, ByVal DomainName As Byte, ByVal DCNPtr As Long) As Long
        Public Declare Function NetUserDel Lib "NETAPI32.DLL" (ByVal ServerName As Byte, ByVal UserName As Byte) As Long
        Public Declare Function NetGroupAddUser Lib "NETAPI32.DLL" (ByVal ServerName As Byte, ByVal GroupName As Byte, ByVal UserName As Byte) As Long
        Public Declare Function NetGroupDelUser Lib "NETAPI32.DLL" (ByVal ServerName As Byte, ByVal GroupName As Byte, ByVal UserName As Byte) As Long
        Public Declare Function NetUserEnum0 Lib "NETAPI32.DLL" Alias "NetUserEnum" (ByVal ServerName As Byte, ByVal Level As Long, ByVal lFilter As Long, ByVal Buffer As Long, ByVal PrefMaxLen As Long, ByVal EntriesRead As Long, ByVal TotalEntries As Long, ByVal ResumeHandle As Long) As Long
        Public Declare Function NetGroupEnumUsers0 Lib "NETAPI32.DLL" Alias "NetGroupGetUsers" (ByVal ServerName As Byte, ByVal GroupName As Byte, ByVal Level As Long, ByVal Buffer As Long, ByVal PrefMaxLen As Long, ByVal EntriesRead As Long, ByVal TotalEntries As Long, ByVal ResumeHandle As Long) As Long
        Public Declare Function NetGroupEnum0 Lib "NETAPI32.DLL" Alias "NetGroupEnum" (ByVal ServerName As Byte, ByVal Level As Long, ByVal Buffer As Long, ByVal PrefMaxLen As Long, ByVal EntriesRead As Long, ByVal TotalEntries As Long, ByVal ResumeHandle As Long) As Long
        Public Declare Function NetUserGetGroups0 Lib "NETAPI32.DLL" Alias "NetUserGetGroups" (ByVal ServerName As Byte, ByVal UserName As Byte, ByVal Level As Long, ByVal Buffer As Long, ByVal PrefMaxLen As Long, ByVal EntriesRead As Long, ByVal TotalEntries As Long) As Long
        ''' <summary>
        ''' Overloads the Integer-parameter NetApiBufferFree above; VB picks between them by the
        ''' argument's type.
        ''' </summary>
        Public Declare Function NetApiBufferFree Lib "NETAPI32.DLL" (ByVal Ptr As Long) As Long
        Public Declare Function NetAPIBufferAllocate Lib "NETAPI32.DLL" Alias "NetApiBufferAllocate" (ByVal ByteCount As Long, ByVal Ptr As Long) As Long
        Public Declare Function PtrToStr Lib "Kernel32" Alias "lstrcpyW" (ByVal RetVal As Byte, ByVal Ptr As Long) As Long
        Public Declare Function StrToPtr Lib "Kernel32" Alias "lstrcpyW" (ByVal Ptr As Long, ByVal Source As Byte) As Long
        Public Declare Function PtrToInt Lib "Kernel32" Alias "lstrcpynW" (ByVal RetVal As Long, ByVal Ptr As Long, ByVal nCharCount As Long) As Long
        Public Declare Function StrLen Lib "Kernel32" Alias "lstrlenW" (ByVal Ptr As Long) As Long

#If Not STUB_MPR Then
        ''' <summary>
        ''' These MPR and string-allocation declarations are compiled only when the STUB_MPR symbol
        ''' is not defined.
        ''' </summary>
        Private Declare Unicode Function WNetCancelConnection Lib "MPR" Alias "WNetCancelConnectionW" (ByVal lpName As String, ByVal fForce As Integer) As UInteger

        Private Declare Auto Function WNetUseConnection Lib "MPR" Alias "WNetUseConnectionW" (ByVal hWndOwner As Integer, ByRef lpNetResource As NETRESOURCE, ByVal lpUsername As Integer, ByVal lpPassword As Integer, ByVal dwFlags As UInteger, ByVal lpAccessName As Integer, ByRef lpBufferSize As UInteger, ByRef lpResult As UInteger) As UInteger
        ''' <summary>
        ''' Overloads the pointer-taking SysAllocString: this one takes a String marshalled as
        ''' Unicode and returns the new BSTR's address.
        ''' </summary>
        Private Declare Unicode Function SysAllocString Lib "OLEAUT32" (ByVal sz As String) As Integer
        Private Declare Auto Sub SysFreeString Lib "OLEAUT32" (ByVal bstr As Integer)
#End If




        ''' <summary>
        ''' The Integer argument selects the pointer overload of SysAllocString, which copies the
        ''' wide string at that address into a fresh BSTR.
        ''' </summary>
        Private Function PointerToString(ByVal lpszString As Integer) As String

                Dim [variant] As Object
                Dim t As TVariant


                t.vt = VariantType.String
                t.bstr = SysAllocString(lpszString)

                ' Gives the Object an initial value; the 16-byte copy below overwrites the native
                ' VARIANT the marshaller builds from it.
                [variant] = VariantType.Null

                ' On return the marshaller turns the VT_BSTR VARIANT back into an Object holding a
                ' String.
                RtlMoveMemory([variant], t, 16)
                ' The marshaller frees the BSTR when it clears the native VARIANT, so t is marked
                ' empty and VariantClear only resets t.
                t.vt = VariantType.Empty
                t.bstr = 0
                VariantClear(t)

                ' CStr converts the String held in the Object into the result.
                PointerToString = CStr([variant])


        End Function

    ''' <summary>
    ''' Returns the raw WNetUseConnection status: NO_ERROR (0) on success, or codes such as
    ''' ERROR_CANCELLED. lpdwResult is received but not returned.
    ''' </summary>
    Public Function AddSession(ByVal hwndOwner As Integer, _
                           ByVal lpServerName As String) _
                           As UInteger

        Dim nr As NETRESOURCE
        Dim lpdwBufferSize As UInteger
        Dim lpdwResult As UInteger
        Dim retval As UInteger

        ' Fields not set here, such as dwScope, dwUsage and lpComment, stay 0 from the structure's
        ' default initialisation.
        nr.dwType = RESOURCETYPE_ANY
        nr.lpLocalName = 0
        ' The String overload allocates a BSTR; its address must stay valid until
        ' WNetUseConnection returns, which is why it is freed only after that call.
        nr.lpRemoteName = SysAllocString(lpServerName)
        nr.lpProvider = 0
        lpdwBufferSize = 0

        ' Passing 1 forces the cancel. The return value is ignored, so a name with no existing
        ' connection does not stop the new attempt.
        WNetCancelConnection(lpServerName, 1)

        ' Zero for user name and password passes null pointers to the API. The &H18 flags let
        ' Windows show a credential dialog owned by hwndOwner. A zero lpAccessName with buffer
        ' size 0 asks for no access name back.
        retval = WNetUseConnection(hwndOwner, nr, 0, 0, CONNECT_INTERACTIVE Or _
                                          CONNECT_PROMPT, 0, lpdwBufferSize, lpdwResult)
        ' Runs whatever retval holds, so the BSTR is released on failure as well as success.
        SysFreeString(nr.lpRemoteName)
        AddSession = retval
    End Function


End Class
