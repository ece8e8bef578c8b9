' Wraps Windows network and account APIs to list network servers, SQL Server machines and
' instances, users and groups, to connect to a server, and to add or remove users. Native results
' arrive as pointers: PointerToString turns one into a String through a BSTR variant, while the
' user and group enumerators copy each name with lstrcpyW into a 100-byte array. The enumerations
' call the API in a loop until the entries read match the reported total, then release the native
' buffer with NetApiBufferFree. Names for the Net* account calls are encoded as UTF-16 with a
' trailing null and passed by their first byte. EnumNetServer relies on EnumSQLServers to keep
' only servers that also announce SQL Server.
Namespace FenvaRos
Public Class clsFenvaRos


    Public Structure TUser0
        Dim ptrName As Int64
    End Structure

    ''' <summary>
    ''' Field order and widths follow the level-1 user record that NetUserAdd reads in a 64-bit
    ''' process: 8-byte pointers, 4-byte DWORDs.
    ''' </summary>
    Public Structure TUser1
        Dim ptrName As Int64
        Dim ptrPassword As Int64
        Dim dwPasswordAge As Integer
        Dim dwPriv As Integer
        Dim ptrHomeDir As Int64
        Dim ptrComment As Int64
        Dim dwFlags As Integer
        Dim ptrScriptPath As Int64
    End Structure

    ''' <summary>
    ''' lstrcpynW writes two-character copies into these 4-byte slots in EnumerateGroups and
    ''' EnumerateUsers; the pointer value those loops use comes from Marshal.ReadInt32.
    ''' </summary>
    Public Structure MungeInt
        Dim XLo As Integer
        Dim XHi As Integer
        Dim Dummy As Integer
    End Structure

    ''' <summary>
    ''' Holds a name pointer as a 64-bit value masked to its low 32 bits, the form that PtrToStr and
    ''' StrLen take.
    ''' </summary>
    Public Structure MungeLong
        Dim X As Int64
        Dim Dummy As Integer
    End Structure

    ''' <summary>
    ''' One row of the SQL Server instance list; the constants match the column names that
    ''' EnumSqlInstances reads, and a DBNull column is stored as an empty string.
    ''' </summary>
    Public Structure TSQlInstanceInfo
        Dim sServerName As String
        Dim sInstanceName As String
        Dim sVersion As String
        Dim sIsClustered As String

        Public Const ServerName = "ServerName"
        Public Const InstanceName = "InstanceName"
        Public Const IsClustered = "IsClustered"
        Public Const Version = "Version"
    End Structure


    ''' <summary>
    ''' Buffer receives the address of a native array of level-101 records; entriesread counts the
    ''' records in this call and totalentries counts all matching records.
    ''' </summary>
    Private Declare Function NetServerEnum Lib "netapi32.dll" (ByVal servername As String, ByVal level As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef entriesread As Integer, ByRef totalentries As Integer, ByVal servertype As Integer, ByVal domain As String, ByVal resumehandle As Integer) As Integer
    Private Declare Function NetApiBufferFree Lib "netapi32.dll" (ByVal BufPtr As Integer) As Integer
    ''' <summary>
    ''' Copies one SERVERINFO_101 record from a native address into the managed structure.
    ''' </summary>
    Private Declare Sub RtlMoveMemory Lib "KERNEL32" (ByRef hpvDest As SERVERINFO_101, ByVal hpvSource As Integer, ByVal cbCopy As Integer)

    ''' <summary>
    ''' Copies a TVariant's raw bytes into an Object passed by reference, so the interop layer
    ''' converts the variant into a managed value on return.
    ''' </summary>
    Private Declare Sub RtlMoveMemory Lib "KERNEL32" (ByRef hpvDest As Object, ByRef hpvSource As TVariant, ByVal cbCopy As Integer)
    Private Declare Function lstrcpyW Lib "KERNEL32" (ByVal lpszDest As String, ByVal lpszSrc As Integer) As Integer
    Private Declare Function SysAllocString Lib "OLEAUT32" (ByVal lpszSrc As Integer) As Integer
    Private Declare Function VariantClear Lib "OLEAUT32" (ByRef var As TVariant) As Integer

    ''' <summary>
    ''' Mirrors a 16-byte VARIANT: a 2-byte type tag and three 2-byte reserved words, then the
    ''' 4-byte BSTR pointer and 4 bytes of padding.
    ''' </summary>
    Private Structure TVariant
        Dim vt As Short
        Dim wr1 As Short
        Dim wr2 As Short
        Dim wr3 As Short
        Dim bstr As Integer
        Dim temp As Integer
    End Structure


    Public Const NO_ERROR As Integer = 0


    Private Const ERROR_MORE_DATA = 234

    ''' <summary>
    ''' Six 4-byte fields make 24 bytes, which is why SIZE_SI_101 is 24 and why the enumeration
    ''' loops step by that amount.
    ''' </summary>
    Private Structure SERVERINFO_101
        Dim dwPlatformId As Integer
        Dim lpszServerName As Integer
        Dim dwVersionMajor As Integer
        Dim dwVersionMinor As Integer
        Dim dwType As Integer
        Dim lpszComment As Integer
    End Structure

    Private Structure SERVER_INFO_101
        Dim dwPlatformId As Int64
        Dim lpszServerName As Int64
        Dim dwVersionMajor As Int64
        Dim dwVersionMinor As Int64
        Dim dwType As Int64
        Dim lpszComment As Int64
    End Structure
    Private Const SIZE_SI_101 As Integer = 24

    ' Member of the set contained in 'dwType' field within the SERVERINFO_101 structure
    Private Const SV_TYPE_WORKSTATION = &H1
    ''' <summary>
    ''' Server-type filter that EnumNetServer passes to NetServerEnum.
    ''' </summary>
    Private Const SV_TYPE_SERVER = &H2
    ''' <summary>
    ''' Server-type filter that EnumSQLServers passes to NetServerEnum.
    ''' </summary>
    Private Const SV_TYPE_SQLSERVER = &H4
    Private Const SV_TYPE_DOMAIN_CTRL = &H8                ' domain controller
    Private Const SV_TYPE_DOMAIN_BAKCTRL = &H10            ' backup domain controller
    Private Const SV_TYPE_TIME_SOURCE = &H20               ' time service
    Private Const SV_TYPE_AFP = &H40                       ' Apple File Protocol servers
    Private Const SV_TYPE_NOVELL = &H80                    ' Novell server
    Private Const SV_TYPE_DOMAIN_MEMBER = &H100
    Private Const SV_TYPE_PRINTQ_SERVER = &H200            ' queue a print job on this server
    Private Const SV_TYPE_DIALIN_SERVER = &H400
    Private Const SV_TYPE_XENIX_SERVER = &H800
    Private Const SV_TYPE_SERVER_UNIX = SV_TYPE_XENIX_SERVER
    Private Const SV_TYPE_NT = &H1000
    Private Const SV_TYPE_WFW = &H2000                     ' Windows For Workgroups
    Private Const SV_TYPE_SERVER_MFPN = &H4000             ' Microsoft File And Print for NetWare
    Private Const SV_TYPE_SERVER_NT = &H8000               ' Windows NT non DC server
    Private Const SV_TYPE_POTENTIAL_BROWSER = &H10000
    Private Const SV_TYPE_BACKUP_BROWSER = &H20000
    Private Const SV_TYPE_MASTER_BROWSER = &H40000
    Private Const SV_TYPE_DOMAIN_MASTER = &H80000
    Private Const SV_TYPE_SERVER_OSF = &H100000
    Private Const SV_TYPE_SERVER_VMS = &H200000
    Private Const SV_TYPE_WINDOWS = &H400000               ' Windows
    Private Const SV_TYPE_DFS = &H800000                   ' Root of a DFS tree
    Private Const SV_TYPE_CLUSTER_NT = &H1000000           ' NT Cluster
    Private Const SV_TYPE_TERMINALSERVER = &H2000000       ' Terminal Server
    Private Const SV_TYPE_CLUSTER_VS_NT = &H4000000        ' NT Cluster Virtual Server Name
    Private Const SV_TYPE_DCE = &H10000000                 ' IBM DSS (Directory and Security Services) or equivalent
    Private Const SV_TYPE_ALTERNATE_XPORT = &H20000000     ' return list for alternate transport
    Private Const SV_TYPE_LOCAL_LIST_ONLY = &H40000000     ' Return local list only
    Private Const SV_TYPE_DOMAIN_ENUM = &H80000000
    Private Const SV_TYPE_ALL = &HFFFFFFFF                 ' handy for NetServerEnum2

    ' Private Constants
    Private Const USER_PRIV_MASK As Integer = &H3
    Private Const USER_PRIV_GUEST As Integer = 0
    Private Const USER_PRIV_USER As Integer = 1
    Private Const USER_PRIV_ADMIN As Integer = 2
    Private Const UF_SCRIPT As Integer = &H1
    Private Const UF_ACCOUNTDISABLE As Integer = &H2
    Private Const UF_HOMEDIR_REQUIRED As Integer = &H8
    Private Const UF_LOCKOUT As Integer = &H10
    Private Const UF_PASSWD_NOTREQD As Integer = &H20
    Private Const UF_PASSWD_CANT_CHANGE As Integer = &H40
    ' This is a 'normal' account.  There are other account type flags.  See the
    ' MS documenation for more information.
    Private Const UF_NORMAL_ACCOUNT As Integer = &H200
    ''' <summary>
    ''' Filter passed to NetUserEnum in EnumerateUsers so that only normal user accounts are listed.
    ''' </summary>
    Private Const FILTER_NORMAL_ACCOUNT As Integer = &H2


    Private Const RESOURCETYPE_ANY As Integer = 0

    ''' <summary>
    ''' ConnectToServer ORs this with CONNECT_PROMPT to get 24, which lets the system ask for
    ''' credentials through the owner window.
    ''' </summary>
    Private Const CONNECT_INTERACTIVE As Integer = 8
    Private Const CONNECT_PROMPT As Integer = 16

    Public Const ERROR_SUCCESS As Integer = 0
    ''' <summary>
    ''' WNetUseConnection returns this value when the credential prompt is dismissed, so callers can
    ''' compare it with ConnectToServer's result.
    ''' </summary>
    Public Const ERROR_CANCELLED As Integer = 1223


    ''' <summary>
    ''' The pointer fields are 4-byte integers; ConnectToServer sets only the type and the remote
    ''' name, so scope, usage and the other pointers stay zero.
    ''' </summary>
    Private Structure NETRESOURCE
        Dim dwScope As UInt32
        Dim dwType As UInt32
        Dim dwDisplayType As UInt32
        Dim dwUsage As UInt32
        Dim lpLocalName As Integer
        Dim lpRemoteName As Integer
        Dim lpComment As Integer
        Dim lpProvider As Integer
    End Structure

    Private Declare Unicode Function WNetCancelConnection Lib "MPR" Alias "WNetCancelConnectionW" _
        (ByVal lpName As String, _
        ByVal fForce As Integer) _
        As UInt32

    ''' <summary>
    ''' Copies a managed String into a new BSTR so that its address can be stored in
    ''' NETRESOURCE.lpRemoteName; SysFreeString must release it.
    ''' </summary>
    Private Declare Unicode Function SysAllocString Lib "OLEAUT32" (ByVal sz As String) As Integer
    Private Declare Auto Sub SysFreeString Lib "OLEAUT32" (ByVal bstr As Integer)

    Private Declare Auto Function WNetUseConnection Lib "MPR" Alias "WNetUseConnectionW" ( _
    ByVal hWndOwner As Integer, _
    ByRef lpNetResource As NETRESOURCE, _
    ByVal lpUsername As Integer, _
    ByVal lpPassword As Integer, _
    ByVal dwFlags As UInt32, _
    ByVal lpAccessName As Integer, _
    ByRef lpBufferSize As UInt32, _
    ByRef lpResult As UInt32) As UInt32

    ''' <summary>
    ''' Wraps the native string in a variant so the runtime turns it into a String. The runtime
    ''' releases the BSTR copy made by SysAllocString after the copy into S, so V drops it first.
    ''' </summary>
    Private Function PointerToString(ByVal lpszString As Integer) As String
        Dim V As TVariant
        V.vt = 8 'BSTR
        ' SysAllocString copies the null-terminated UTF-16 text at the native address into a new
        ' BSTR held in V.
        V.bstr = SysAllocString(lpszString)
        Dim S As Object = vbNull
        ' Copying the 16 variant bytes into S makes the interop layer turn the BSTR into a managed
        ' String.
        RtlMoveMemory(S, V, 16)
        V.bstr = 0
        VariantClear(V)
        Return CStr(S)
    End Function


    ''' <summary>
    ''' Returns the names of machines that announce SQL Server in the browse list, as plain strings;
    ''' a call that fails or reads no entries adds nothing, so the list may be empty.
    ''' </summary>
    Private Function EnumSQLServers() As ArrayList
        Dim Result As New ArrayList

        Dim Server As String = Nothing
        Dim Domain As String = Nothing
        ' Level 101 selects records shaped like SERVERINFO_101.
        Dim Level As Integer = 101
        Dim EntryCounter As Integer
        Dim Buffer As Integer = 0
        Dim TempBuffer As Integer
        Dim EntriesRead As Integer
        Dim TotalEntries As Integer
        ' A preferred length of -1 lets the API allocate as much as it needs, so one call normally
        ' returns every entry.
        Dim PrefMaxLen As Integer = -1
        Dim ResumeHandle As Integer = 0
        Dim ServerType As Integer = SV_TYPE_SQLSERVER
        Dim RetVal As Integer
        Dim Dummy As Long = 0 ' for ResumeHandle

        Dim Server1 As SERVERINFO_101
        Do
            ' A null Server and Domain ask about the local computer and its primary domain.
            RetVal = NetServerEnum(Server, Level, Buffer, PrefMaxLen, EntriesRead, TotalEntries, ServerType, Domain, Dummy)
            ' ERROR_MORE_DATA still delivers a usable partial buffer, so entries are read for both
            ' status codes.
            If (RetVal = NO_ERROR Or RetVal = ERROR_MORE_DATA) And EntriesRead > 0 Then
                TempBuffer = Buffer
                ' Records are packed back to back, so TempBuffer moves by SIZE_SI_101 for each
                ' one; for example, the third record starts at Buffer + 48.
                For EntryCounter = 1 To EntriesRead
                    'Copy next entry
                    RtlMoveMemory(Server1, TempBuffer, SIZE_SI_101)
                    'Add
                    Result.Add(PointerToString(Server1.lpszServerName))
                    'increment counter
                    TempBuffer = TempBuffer + SIZE_SI_101
                Next EntryCounter
            Else
            End If

            ' Runs on every pass, because the names have already been copied out of the buffer.
            NetApiBufferFree(Buffer)
        Loop Until EntriesRead >= TotalEntries

        Return Result
    End Function

    ''' <summary>
    ''' Asks SqlDataSourceEnumerator for the SQL Server instances visible on the network and maps
    ''' each row of the returned table to a TSQlInstanceInfo.
    ''' </summary>
    Public Function EnumSqlInstances() As ArrayList
        Try
            Dim oDataSources As Data.Sql.SqlDataSourceEnumerator
            oDataSources = Data.Sql.SqlDataSourceEnumerator.Instance
            Dim ds As Data.DataTable
            ds = oDataSources.GetDataSources()

            Dim L As New ArrayList
            For i As Integer = 0 To ds.Rows.Count - 1
                Dim e As New TSQlInstanceInfo()
                ' For example, a default instance whose InstanceName column is DBNull gets
                ' sInstanceName = "".
                e.sInstanceName = CStr(IIf(IsDBNull(ds.Rows(i).Item("InstanceName")), "", ds.Rows(i).Item("InstanceName")))
                e.sServerName = CStr(IIf(IsDBNull(ds.Rows(i).Item("ServerName")), "", ds.Rows(i).Item("ServerName")))
                e.sVersion = CStr(IIf(IsDBNull(ds.Rows(i).Item("Version")), "", ds.Rows(i).Item("Version")))
                e.sIsClustered = CStr(IIf(IsDBNull(ds.Rows(i).Item("IsClustered")), "", ds.Rows(i).Item("IsClustered")))
                L.Add(e)
            Next
            Return L
        Catch ex As Exception
        End Try
        ' Any exception from the enumerator ends up here, so callers get Nothing rather than an
        ' empty list and must check for it.
        Return Nothing
    End Function

    ''' <summary>
    ''' Lists machines that announce the server role, then returns as HostServer objects only those
    ''' whose names also appear in the SQL Server list, with HaveSQLServer set to True.
    ''' </summary>
    Public Function EnumNetServer() As ArrayList
        Dim Result As New ArrayList
        ' Result holds every server found; Result1 receives only the matches and is the list
        ' returned.
        Dim Result1 As New ArrayList

        Dim Server As String = Nothing
        Dim Domain As String = Nothing
        Dim Level As Integer = 101
        Dim EntryCounter As Integer
        Dim Buffer As Integer = 0
        Dim TempBuffer As Integer
        Dim EntriesRead As Integer
        Dim TotalEntries As Integer
        Dim PrefMaxLen As Integer = -1
        Dim ResumeHandle As Integer = 0
        Dim ServerType As Integer = SV_TYPE_SERVER
        Dim RetVal As Integer
        Dim Dummy As Long = 0 ' for ResumeHandle

        Dim Server1 As SERVERINFO_101
        Do
            RetVal = NetServerEnum(Server, Level, Buffer, PrefMaxLen, EntriesRead, TotalEntries, ServerType, Domain, Dummy)
            If (RetVal = NO_ERROR Or RetVal = ERROR_MORE_DATA) And EntriesRead > 0 Then
                TempBuffer = Buffer
                For EntryCounter = 1 To EntriesRead
                    'Copy next entry
                    RtlMoveMemory(Server1, TempBuffer, SIZE_SI_101)
                    'Add
                    Dim hs As New HostServer()
                    hs.Name = PointerToString(Server1.lpszServerName)
                    ' Both flags start as False, and only HaveSQLServer changes later.
                    hs.HaveSQLServer = False
                    hs.HaveTVSServer = False
                    Result.Add(hs)
                    'increment counter
                    TempBuffer = TempBuffer + SIZE_SI_101
                Next EntryCounter
            Else
            End If

            NetApiBufferFree(Buffer)
        Loop Until EntriesRead >= TotalEntries

        ' EnumSQLServers returns a new list rather than Nothing, so an empty result simply
        ' produces no matches.
        Dim SrvList = EnumSQLServers()
        If SrvList IsNot Nothing Then
            For i As Integer = 0 To Result.Count - 1
                For j As Integer = 0 To SrvList.Count - 1
                    Dim hs As HostServer = CType(Result.Item(i), HostServer)
                    ' A name that appears twice in SrvList adds the same HostServer object to
                    ' Result1 twice, because every match adds it.
                    If SrvList.Item(j) = hs.Name Then
                        hs.HaveSQLServer = True
                        Result1.Add(hs)
                    End If
                Next
            Next
        End If
        Return Result1

    End Function

    ''' <summary>
    ''' Connects to the server's UNC root without mapping a local name, after first dropping any
    ''' existing connection to it, and returns the WNetUseConnection status, such as ERROR_SUCCESS
    ''' or ERROR_CANCELLED.
    ''' </summary>
    Public Function ConnectToServer(ByVal hwndOwner As Integer, ByVal lpServerName As String) As UInt32
        Dim nr As NETRESOURCE
        nr.dwType = RESOURCETYPE_ANY
        ' For example, "srv01" becomes "\\srv01", and a name that already starts with two
        ' backslashes is left unchanged.
        If Not lpServerName.StartsWith("\\") Then
            lpServerName = "\\" + lpServerName
        End If
        nr.lpLocalName = 0 ' don't connect local
        ' The BSTR address is used as a plain wide-string pointer and has to stay valid during
        ' WNetUseConnection, so it is freed only after that call.
        nr.lpRemoteName = SysAllocString(lpServerName)
        nr.lpProvider = 0 ' don't specify provider

        ' Fills the ByRef lpBufferSize argument; the method does not read it afterwards.
        Dim dwFlags As UInt32 = 0
        ' fForce 1 removes the connection even if it is in use; the return value is ignored, so a
        ' missing earlier connection does not stop the method.
        WNetCancelConnection(lpServerName, 1)
        ' Passing Nothing for the user name and password starts with the current credentials, and
        ' the interactive and prompt flags let the system ask through hwndOwner.
        Dim RetVal As UInt32 = WNetUseConnection(hwndOwner, nr, Nothing, Nothing, CONNECT_INTERACTIVE Or CONNECT_PROMPT, Nothing, dwFlags, Nothing)
        SysFreeString(nr.lpRemoteName)
        Return RetVal
    End Function


    ''' <summary>
    ''' Each Net* account call takes its strings ByRef As Byte, so passing element 0 of a
    ''' null-terminated UTF-16 byte array hands the API the array's address.
    ''' </summary>
    Public Declare Function NetGetDCName Lib "NETAPI32.DLL" (ByRef ServerName As Byte, ByRef DomainName As Byte, ByRef DCNPtr As Int64) As Int64
    Public Declare Function NetUserDel Lib "NETAPI32.DLL" (ByRef ServerName As Byte, ByRef UserName As Byte) As Int64
    Public Declare Function NetGroupAddUser Lib "NETAPI32.DLL" (ByRef ServerName As Byte, ByRef GroupName As Byte, ByRef UserName As Byte) As Int64
    Public Declare Function NetGroupDelUser Lib "NETAPI32.DLL" (ByRef ServerName As Byte, ByRef GroupName As Byte, ByRef UserName As Byte) As Int64
    Public Declare Function NetUserAdd1 Lib "NETAPI32.DLL" Alias "NetUserAdd" (ByRef ServerName As Byte, ByVal Level As Int64, ByRef Buffer As TUser1, ByRef ParmError As Int64) As Int64
    Public Declare Function NetUserEnum0 Lib "NETAPI32.DLL" Alias "NetUserEnum" (ByRef ServerName As Byte, ByVal Level As Int64, ByVal lFilter As Int64, ByRef Buffer As Int64, ByVal PrefMaxLen As Int64, ByRef EntriesRead As Int64, ByRef TotalEntries As Int64, ByRef ResumeHandle As Int64) As Int64
    Public Declare Function NetGroupEnumUsers0 Lib "NETAPI32.DLL" Alias "NetGroupGetUsers" (ByRef ServerName As Byte, ByRef GroupName As Byte, ByVal Level As Int64, ByRef Buffer As Int64, ByVal PrefMaxLen As Int64, ByRef EntriesRead As Int64, ByRef TotalEntries As Int64, ByRef ResumeHandle As Int64) As Int64
    Public Declare Function NetGroupEnum0 Lib "NETAPI32.DLL" Alias "NetGroupEnum" (ByRef ServerName As Byte, ByVal Level As Int64, ByRef Buffer As Int64, ByVal PrefMaxLen As Int64, ByRef EntriesRead As Int64, ByRef TotalEntries As Int64, ByRef ResumeHandle As Int64) As Int64
    Public Declare Function NetUserGetGroups0 Lib "NETAPI32.DLL" Alias "NetUserGetGroups" (ByRef ServerName As Byte, ByRef UserName As Byte, ByVal Level As Int64, ByRef Buffer As Int64, ByVal PrefMaxLen As Int64, ByRef EntriesRead As Int64, ByRef TotalEntries As Int64) As Int64
    Public Declare Function NetApiBufferFree Lib "NETAPI32.DLL" (ByVal Ptr As Int64) As Int64
    Public Declare Function NetAPIBufferAllocate Lib "NETAPI32.DLL" Alias "NetApiBufferAllocate" (ByVal ByteCount As Int64, ByRef Ptr As Int64) As Int64
    ''' <summary>
    ''' PtrToStr copies a native wide string into a byte array, and StrToPtr copies a byte array
    ''' into native memory; both are lstrcpyW.
    ''' </summary>
    Public Declare Function PtrToStr Lib "Kernel32" Alias "lstrcpyW" (ByRef RetVal As Byte, ByVal Ptr As Int64) As Int64
    Public Declare Function StrToPtr Lib "Kernel32" Alias "lstrcpyW" (ByVal Ptr As Int64, ByRef Source As Byte) As Int64
    ''' <summary>
    ''' lstrcpynW with an nCharCount of 2 copies at most one character and a terminator.
    ''' </summary>
    Public Declare Function PtrToInt Lib "Kernel32" Alias "lstrcpynW" (ByVal RetVal As Int64, ByVal Ptr As Int64, ByVal nCharCount As Int64) As Int64
    Public Declare Function StrLen Lib "Kernel32" Alias "lstrlenW" (ByVal Ptr As Int64) As Int64

    ''' <summary>
    ''' Adds UName to global group GName on server SName and returns the raw NetGroupAddUser status;
    ''' a status of 2220 is reported on the debug output as a missing global group.
    ''' </summary>
    Public Function AddUserToGroup(ByVal SName As String, ByVal GName As String, ByVal UName As String) As Int64
        Dim ServerName() As Byte
        Dim LName() As Byte
        Dim UserName() As Byte
        ' vbNullChar makes the encoded bytes a terminated wide string; for example, "ab" becomes 6
        ' bytes.
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName + vbNullChar)
        LName = System.Text.Encoding.Unicode.GetBytes(GName + vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName + vbNullChar)
        AddUserToGroup = NetGroupAddUser(ServerName(0), LName(0), UserName(0))
        If AddUserToGroup = 2220 Then
            Debug.Print("There is no **GLOBAL** group '" + GName + "'")
        End If
    End Function

    ''' <summary>
    ''' Deletes the account UName on SName and returns the NetUserDel status unchanged.
    ''' </summary>
    Public Function DelUser(ByVal SName As String, ByVal UName As String) As Int64
        Dim ServerName() As Byte
        Dim UserName() As Byte
        Dim Stat As Int64
        UserName = System.Text.Encoding.Unicode.GetBytes(UName + vbNullChar)
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName + vbNullChar)
        Stat = NetUserDel(ServerName(0), UserName(0))
        DelUser = Stat
    End Function

    ''' <summary>
    ''' Does the reverse of AddUserToGroup through NetGroupDelUser and prints the same message for
    ''' status 2220.
    ''' </summary>
    Public Function DelUserFromGroup(ByVal SName As String, ByVal GName As String, ByVal UName As String) As Int64
        Dim ServerName() As Byte
        Dim LName() As Byte
        Dim UserName() As Byte
        Dim Stat As Int64
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName + vbNullChar)
        LName = System.Text.Encoding.Unicode.GetBytes(GName + vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName + vbNullChar)
        Stat = NetGroupDelUser(ServerName(0), LName(0), UserName(0))
        DelUserFromGroup = Stat
        If Stat = 2220 Then
            Debug.Print("There is no **GLOBAL** group '" + GName + "'")
        End If
    End Function


    ''' <summary>
    ''' Prints to the debug output either every global group on SName, when UName is empty, or the
    ''' groups that UName belongs to, and returns the last status; the names themselves are not
    ''' returned.
    ''' </summary>
    Public Function EnumerateGroups(ByVal SName As String, ByVal UName As String) As Int64
        Dim PBuf As Int64
        Dim Stat As Int64
        Dim UPtr As String
        Dim Resumed As Int64
        Dim EntriesRead As Int64
        Dim TotalEntries As Int64
        Dim ServerName() As Byte
        Dim UserName() As Byte
        Dim UP As Integer
        Dim Buffer(99) As Byte
        Dim LenBuffer As Int64
        Dim S As MungeInt
        Dim SS As MungeLong
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName + vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName + vbNullChar)
        ' A preferred maximum of 255 bytes limits how much each call returns, so EntriesRead can
        ' be less than TotalEntries.
        LenBuffer = 255
        Resumed = 0
        Do
            ' An empty UName selects the server-wide group list, and only that branch passes the
            ' Resumed handle.
            If UName = "" Then
                Stat = NetGroupEnum0(ServerName(0), 0, PBuf, LenBuffer, EntriesRead, TotalEntries, Resumed)
            Else
                Stat = NetUserGetGroups0(ServerName(0), UserName(0), 0, PBuf, LenBuffer, EntriesRead, TotalEntries)
            End If
            EnumerateGroups = Stat
            ' 234 equals ERROR_MORE_DATA, meaning this pass holds only part of the entries; any
            ' other non-zero status ends the method with that status as its result.
            If Stat <> 0 And Stat <> 234 Then
                Debug.Print("Error " + CStr(Stat) + " enumerating group " + CStr(EntriesRead) + " of " + CStr(TotalEntries))
                Exit Function
            End If
            ' Entry pointers are read as 4-byte slots, so entry UP sits at PBuf + (UP - 1) * 4;
            ' for example, the third entry is at PBuf + 8.
            For UP = 1 To EntriesRead
                Stat = PtrToInt(S.XLo, PBuf + ((UP - 1) * 4), 2)
                Stat = PtrToInt(S.XHi, PBuf + ((UP - 1) * 4) + 2, 2)
                Stat = PtrToInt(S.XLo, PBuf + ((UP - 1) * 4), 2)
                Stat = PtrToInt(S.XHi, PBuf + ((UP - 1) * 4) + 2, 2)
                ' Masking the widened Int32 makes the pointer unsigned; for example, &H80000000,
                ' read as -2147483648, becomes 2147483648.
                SS.X = System.Runtime.InteropServices.Marshal.ReadInt32(New IntPtr(PBuf + ((UP - 1) * 4))) And &HFFFFFFFFL
                Stat = PtrToStr(Buffer(0), SS.X)
                ' Buffer is reused without clearing, so StrLen's character count trims the decoded
                ' text; for example, "Users" keeps 5 characters and drops the older bytes after
                ' them.
                UPtr = Left(System.Text.Encoding.Unicode.GetString(Buffer), StrLen(SS.X))
                Debug.Print("Group: " + UPtr)
            Next UP
        Loop Until EntriesRead = TotalEntries
        Stat = NetApiBufferFree(PBuf)
    End Function

    ''' <summary>
    ''' Returns the names of normal user accounts on SName, or the members of global group GName
    ''' when one is given; "(LOCAL)" in any letter case stands for this computer.
    ''' </summary>
    Public Function EnumerateUsers(ByVal SName As String, ByVal GName As String) As ArrayList
        Dim PBuf As Integer
        Dim Stat As Int32
        Dim Resumed As Integer
        Dim EntriesRead As Integer
        Dim TotalEntries As Integer
        Dim ServerName() As Byte
        Dim LName() As Byte
        Dim UP As Int16
        Dim Buffer(99) As Byte
        Dim LenBuffer As Integer
        Dim S As MungeInt
        Dim SS As MungeLong
        If UCase(SName) = "(LOCAL)" Then SName = My.Computer.Name
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName + vbNullChar)
        LName = System.Text.Encoding.Unicode.GetBytes(GName + vbNullChar)
        LenBuffer = 255
        Resumed = 0
        Dim UL As New ArrayList
        Do
            If GName = "" Then
                Stat = NetUserEnum0(ServerName(0), 0, FILTER_NORMAL_ACCOUNT, PBuf, LenBuffer, EntriesRead, TotalEntries, Resumed)
            Else
                Stat = NetGroupEnumUsers0(ServerName(0), LName(0), 0, PBuf, LenBuffer, EntriesRead, TotalEntries, Resumed)
            End If
            ' Set before the status check, so an error exit still returns the names gathered in
            ' earlier passes, which may be none.
            EnumerateUsers = UL
            If Stat <> 0 And Stat <> 234 Then
                Debug.Print("Error " + CStr(Stat) + " enumerating user " + CStr(EntriesRead) + " of " + CStr(TotalEntries))
                ' 2220 is the status that the code reports as a missing global group.
                If Stat = 2220 Then
                    Debug.Print("There is no **GLOBAL** group '" + GName + "'")
                End If
                Exit Function
            End If
            For UP = 1 To EntriesRead
                Stat = PtrToInt(S.XLo, PBuf + ((UP - 1) * 4), 2)
                Stat = PtrToInt(S.XHi, PBuf + ((UP - 1) * 4) + 2, 2)
                Stat = PtrToInt(S.XLo, PBuf + ((UP - 1) * 4), 2)
                Stat = PtrToInt(S.XHi, PBuf + ((UP - 1) * 4) + 2, 2)
                ' Same pointer read as in EnumerateGroups: the 4-byte slot is masked to an
                ' unsigned value before the string is copied.
                SS.X = System.Runtime.InteropServices.Marshal.ReadInt32(New IntPtr(PBuf + ((UP - 1) * 4))) And &HFFFFFFFFL
                Stat = PtrToStr(Buffer(0), SS.X)
                ' Trimming to StrLen drops bytes left in Buffer by a longer earlier name.
                Dim UPtr1 As String = Left(System.Text.Encoding.Unicode.GetString(Buffer), StrLen(SS.X))

                UL.Add(UPtr1)

            Next UP
        Loop Until EntriesRead = TotalEntries
        ' Runs once after the loop has ended.
        Stat = NetApiBufferFree(PBuf)
        EnumerateUsers = UL
    End Function

    ''' <summary>
    ''' Asks NetGetDCName for the domain controller of DName as seen from MName and returns its
    ''' name, or an empty string after printing the status if the call fails.
    ''' </summary>
    Public Function GetPrimaryDCName(ByVal MName As String, ByVal DName As String) As String
        Dim Stat As Int64
        Dim UPtr As String
        Dim PBuf As Int64
        Dim Buffer(100) As Byte
        Dim MachineName() As Byte
        Dim DomainName() As Byte
        MachineName = System.Text.Encoding.Unicode.GetBytes(MName + vbNullChar)
        DomainName = System.Text.Encoding.Unicode.GetBytes(DName + vbNullChar)
        Stat = NetGetDCName(MachineName(0), DomainName(0), PBuf)
        If Stat <> 0 Then
            Debug.Print("Error: " + CStr(Stat))
            GetPrimaryDCName = ""
            Exit Function
        End If
        ' The name is copied out before the API buffer is freed, because PBuf no longer points to
        ' valid memory afterwards.
        Stat = PtrToStr(Buffer(0), PBuf)
        Stat = NetApiBufferFree(PBuf)
        ' The first null ends the text; for example, the bytes for "\\dc1" followed by zeros
        ' decode to "\\dc1".
        UPtr = System.Text.Encoding.Unicode.GetString(Buffer).Split(ChrW(0))(0)
        GetPrimaryDCName = UPtr
    End Function

    ''' <summary>
    ''' Creates a normal user account UName with password PWD on SName through a level-1 record
    ''' whose string fields point to API-allocated copies, returns the NetUserAdd status, and then
    ''' frees both copies.
    ''' </summary>
    Public Function AddUser(ByVal SName As String, ByVal UName As String, ByVal PWD As String) As Int64
        Dim Result As Int64
        Dim PtrUName As Int64
        Dim PtrPWD As Int64
        Dim UserName() As Byte
        Dim ServerName() As Byte
        Dim Password() As Byte
        Dim UI As TUser1
        Dim PtrError As Int64

        ServerName = System.Text.Encoding.Unicode.GetBytes(SName + vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName + vbNullChar)
        Password = System.Text.Encoding.Unicode.GetBytes(PWD + vbNullChar)

        ' Each buffer holds the encoded name plus its terminating null. For example, "bob" needs 8
        ' bytes.
        Result = NetAPIBufferAllocate(UBound(UserName) + 1, PtrUName)
        Result = NetAPIBufferAllocate(UBound(Password) + 1, PtrPWD)
        ' Copies the encoded name, terminator included, into the native buffer so that TUser1 can
        ' hold its address.
        Result = StrToPtr(PtrUName, UserName(0))
        Result = StrToPtr(PtrPWD, Password(0))
        With UI
            .ptrName = PtrUName
            .ptrPassword = PtrPWD
            .dwPasswordAge = 3
            .dwPriv = USER_PRIV_USER
            .ptrHomeDir = 0
            .ptrComment = 0
            ' UF_SCRIPT Or UF_NORMAL_ACCOUNT gives &H201.
            .dwFlags = UF_SCRIPT Or UF_NORMAL_ACCOUNT
            .ptrScriptPath = 0
        End With

        ' The level argument is USER_PRIV_USER, whose value 1 matches the level-1 TUser1 layout;
        ' on failure, PtrError holds the index of the field that was rejected.
        Result = NetUserAdd1(ServerName(0), USER_PRIV_USER, UI, PtrError)
        AddUser = Result

        If Result <> 0 Then
            Debug.Print("Error " + CStr(Result) + " in parameter " + CStr(PtrError) + " when adding user " + UName)
        End If
        ' Both buffers are freed whatever the result, because NetUserAdd has finished reading
        ' them.
        Result = NetApiBufferFree(PtrUName)
        Result = NetApiBufferFree(PtrPWD)
    End Function

End Class
End Namespace
