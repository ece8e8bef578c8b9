' Holds the signed-in user's permissions in m_UserInfo and turns them into SQL filter fragments
' for record queries. TryLogIn stores a TUserInfo and fills its flags according to the level code
' in chDes. Guest, limited and admin levels use fixed presets; any other code reads from the
' database through GetUserAccesses, which decodes numeric permissions with IsAccessed and parses
' pipe-and-tilde encoded channel and cartable lists. InitUsers loads that level code from the User
' table before calling TryLogIn. The Get* string methods then read m_UserInfo's channel table,
' channel list and cartable list to build WHERE-clause pieces, so they depend on TryLogIn having
' set m_UserInfo, which starts as Nothing.
Imports System.Globalization
Imports System.Data.SqlClient

Public Class clsSecurityManager
    ''' <summary>
    ''' Passed to cs.SimpleConnectToDB and replaced by its result before each query, so every
    ''' database method reuses this one field.
    ''' </summary>
    Dim m_cn As SqlConnection
    Public m_UserInfo As TUserInfo = Nothing
    Public sUserName As String = ""
    ''' <summary>
    ''' Stays -1 until InitUsers or TryLogIn sets it; ImportChannelSetting and SecurityFormatChecker
    ''' put it into their SQL text.
    ''' </summary>
    Private iUserId As Integer = -1
    Dim cs As New clsSQLConnection()


    ''' <summary>
    ''' Object names passed to clsSecurityObjects.GetAccess in GetUserAccesses, one lookup per name.
    ''' </summary>
    Public Const RECORDSLIST = "RecordsList"
    Public Const FAX = "Fax"
    Public Const CC = "CC"
    Public Const PHONEBOOK = "PhoneBook"
    Public Const SECURITY = "Security"
    Public Const SETTING = "Setting"
    Public Const ONLINEPLAY = "Onlineplay"
    Public Const RLSTATUS = "RLStatus"
    Public Const RECORDREPORT = "RecordReport"
    Public Const USAGEREPORT = "UsageReport"
    Public Const HARDWAREMAINTENANCE = "HardwareMaintenance"
    Public Const LOGFILE = "LogFile"
    Public Const WEBSETTING = "WebSetting"
    Public Const SERVICEMONITORING = "ServiceMonitoring"
    Public Const PROGRAMFOLDER = "ProgramFolder"
    Public Const CHANGEPASSWORD = "ChangePassword"
    Public Const ADDCARTABLE = "AddCartable"
    Public Const ICONWINDOW = "IconWindow"
    Public Const RECORDERSETTING = "RecorderSetting"


    ''' <summary>
    ''' Returns True when there is no channel table or no row for the channel, and True for a row
    ''' only when its IAccessLevel is 1. A row with level 0 gives False, and any exception,
    ''' including an unset m_UserInfo, also gives False.
    ''' </summary>
    Public Function IsAccessibleChannel(ByVal iChannelId As Integer) As Boolean
        Try
            If m_UserInfo.tbChannels Is Nothing Then Return True
            Dim drs() As DataRow = m_UserInfo.tbChannels.Select(" iObjectId = " & iChannelId.ToString)
            If drs.Length > 0 Then Return (drs(0)("IAccessLevel") = 1) Else Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Joins one " ID &lt;&gt; n" test with " And " for each cartable the user may not read.
    ''' Cartables 5 and 9 unreadable and 7 readable give " ID &lt;&gt;  5 And  ID &lt;&gt;  9" with
    ''' no leading And, so the caller supplies the connector.
    ''' </summary>
    Public Function GetAccessibleCartbale() As String
        If m_UserInfo.arCartabls Is Nothing Then Return ""
        Try
            Dim sAccesses As String = ""
            For iCtr As Integer = 0 To m_UserInfo.arCartabls.Count - 1
                If Not m_UserInfo.arCartabls(iCtr).m_bRead Then
                    If sAccesses.Length > 0 Then
                        sAccesses &= " And "
                    End If
                    sAccesses &= " ID <>  " & m_UserInfo.arCartabls(iCtr).m_sId.ToString
                End If
            Next
            Return sAccesses
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Turns each channel row whose iAccessLevel is 0 into an exclusion on c.[ChannelId], so the
    ''' query it is appended to must alias the channel table as c.
    ''' </summary>
    Public Function GetChannels() As String
        Try
            If m_UserInfo.tbChannels Is Nothing Then Return ""
            Dim sToDelete As String = ""
            Dim dr As DataRow
            For i As Integer = 0 To m_UserInfo.tbChannels.Rows.Count - 1
                dr = m_UserInfo.tbChannels.Rows(i)
                If (dr("iAccessLevel") = 0) Then
                    If sToDelete.Length > 0 Then
                        sToDelete &= " and "
                    End If
                    sToDelete &= " ( c.[ChannelId] <> " & dr("iObjectId").ToString & ") "
                End If
            Next
            ' The leading " And " lets callers append the result straight after an existing
            ' condition. Channels 3 and 8 at level 0 give " And (  ( c.[ChannelId] <> 3)  and  (
            ' c.[ChannelId] <> 8)  ) ".
            If sToDelete.Length > 0 Then sToDelete = " And ( " & sToDelete & " ) "

            Return sToDelete
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the same " And ( ... ) " exclusion as GetChannels, but from arChannels, excluding
    ''' each channel whose m_bActive is False and using its m_nChannelId.
    ''' </summary>
    Public Function GetOldChannel() As String
        Try
            If m_UserInfo.arChannels Is Nothing Then Return ""
            Dim channel As TChannel
            Dim sToDelete As String = ""
            For i As Integer = 0 To m_UserInfo.arChannels.Count - 1
                channel = m_UserInfo.arChannels(i)
                If (Not channel.m_bActive) Then
                    If sToDelete.Length > 0 Then
                        sToDelete &= " and "
                    End If
                    sToDelete &= " ( c.[ChannelId] <> " & channel.m_nChannelId.ToString & ") "
                End If
            Next
            If sToDelete.Length > 0 Then sToDelete = " And ( " & sToDelete & " ) "

            Return sToDelete
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' For each unreadable cartable, adds a test that the record's ID, wrapped in pipes, does not
    ''' contain the cartable id wrapped in pipes. An exception ends the loop quietly, and the method
    ''' returns whatever was built up to that point.
    ''' </summary>
    Public Function GetCartablAccessID() As String
        Dim sAccess As String = ""
        Try

            For ictr As Integer = 0 To m_UserInfo.arCartabls.Count - 1
                If Not m_UserInfo.arCartabls(ictr).m_bRead Then
                    If sAccess.Length > 0 Then
                        sAccess &= " And "
                    Else
                        sAccess = " ( "
                    End If
                    ' The pipes on both sides stop partial matches: for id 12, ID 120 becomes
                    ' '|120|', which does not contain '|12|', so that record stays visible.
                    sAccess &= "( CHARINDEX('|" & m_UserInfo.arCartabls(ictr).m_sId & "|' ,'|' + Cast (ID as nvarchar(100)) + '|',0) <= 0 )  "
                End If
            Next
        Catch ex As Exception

        End Try
        ' Closes the parenthesis opened by the first matching cartable. When no cartable matched,
        ' nothing was opened and the result is "".
        If sAccess.Length > 0 Then sAccess &= " ) "
        Return sAccess
    End Function
    ''' <summary>
    ''' Builds the full record-visibility predicate. Fax and readable-cartable grants are joined
    ''' with OR, and that group is then joined with AND to the channel exclusions from GetChannels.
    ''' Read access to the records list returns "" so no filter applies. With only channel
    ''' exclusions, any record on a channel that is not excluded passes.
    ''' </summary>
    Public Function GetSecurity() As String
        Dim sc As String = ""
        If m_UserInfo.bAccessToRRecordsList Then Return ""

        If m_UserInfo.bAccessToSFax Then
            ' Uses the alias i, so the record query must name its record table i.
            sc &= " not (i.FaxId is null) "
        End If
        Dim sc1 As String = GetCartablAccess()
        If sc1.Length > 0 Then
            If sc.Length > 0 Then
                sc &= " OR "
            End If
            sc &= " ( " & sc1 & " )"
        End If

        sc1 = GetChannels()
        If sc1.Length > 0 Then
            If sc.Length > 0 Then
                ' Wraps the ORed grants before adding AND, so the OR cannot bind across the
                ' channel test.
                sc = " ( " & sc & " ) AND "
            End If
            ' GetChannels output starts with " And ( ". Starting at its first "(" drops that
            ' connector, because this method inserts its own AND.
            Dim first As Integer = sc1.IndexOf("(")
            sc &= " ( " & sc1.Substring(first, sc1.Length - first) & " ) "
        End If
        ' With no fax or cartable grant and no channel exclusion the user may read no record.
        If sc.Length = 0 Then sc = " 1 = 0 "
        Return " ( " & sc & " ) "
    End Function
    ''' <summary>
    ''' ORs one CHARINDEX test per readable cartable against the record's SecurityCartablId text. A
    ''' record matches when that text contains the id between pipes, so '|4|9|' matches cartable 9.
    ''' Any exception is swallowed and whatever was built so far is returned.
    ''' </summary>
    Public Function GetCartablAccess() As String
        Dim sAccess As String = ""
        Dim dr As SqlDataReader = Nothing
        Try
            For ictr As Integer = 0 To m_UserInfo.arCartabls.Count - 1
                If m_UserInfo.arCartabls(ictr).m_bRead Then
                    If sAccess.Length > 0 Then
                        sAccess &= " OR "
                    Else
                        sAccess = " ( "
                    End If
                    sAccess &= " ( CHARINDEX('|" & m_UserInfo.arCartabls(ictr).m_sId & "|' ,SecurityCartablId,0) > 0 ) "
                End If
            Next

        Catch ex As Exception
        Finally
            If dr IsNot Nothing Then
                If Not dr.IsClosed Then dr.Close()
            End If
        End Try
        ' Closes the parenthesis opened at the first readable cartable. The result is "" when the
        ' user can read none of them.
        If sAccess.Length > 0 Then sAccess &= " ) "
        Return sAccess
    End Function
    ''' <summary>
    ''' Splits the pipe-separated id list and returns the first entry of arCartabls, in list order
    ''' rather than id order, whose m_sId equals any id. "|4|9|" splits into "", "4", "9" and "",
    ''' and the empty pieces are skipped. It returns Nothing when nothing matches or on error.
    ''' </summary>
    Public Function GetCartablAccessiblility(ByVal sCartablId As String) As TCartabl
        Try
            Dim ids() As String = sCartablId.Split(New Char() {"|"c})

            For j As Integer = 0 To m_UserInfo.arCartabls.Count - 1

                For i As Integer = 0 To ids.Length - 1
                    If ids(i).Length > 0 Then
                        If m_UserInfo.arCartabls(j).m_sId = ids(i) Then
                            Return m_UserInfo.arCartabls(j)
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Delegates to clsUsers, and CInt converts its result. GetUserAccesses casts the value to
    ''' enmSecurityUserLevel.
    ''' </summary>
    Public Function GetAccessLevel(ByVal iId As String) As Integer
        Dim objUsers As New clsUsers
        Return CInt(objUsers.GetAccessLevel(iId))
    End Function
    ''' <summary>
    ''' Checks oldpass against m_UserInfo.sPassword before updating the account named by sUserName,
    ''' which TryLogIn sets. After InitUsers that stored password is "". Update's result text is
    ''' decoded as follows: any "~" or exactly "Z" means success, "Z1" means unknown user, and
    ''' anything else is shown as is.
    ''' </summary>
    Public Function ChangePass(ByVal oldpass As String, ByVal newpass As String) As Boolean
        Dim objUsers As New clsUsers
        If Not objUsers.ComparationPureAndOrig(oldpass, m_UserInfo.sPassword) Then
            MsgBox("incorrect password!", MsgBoxStyle.Critical)
            Return False
        Else
            Dim str As String = ""
            str = objUsers.Update(sUserName, newpass)
            If str.Contains("~") OrElse str = "Z" Then
                MsgBox("Successfully changed password!", MsgBoxStyle.OkOnly)
                Return True
            ElseIf str = "Z1" Then
                MsgBox("no such username!", MsgBoxStyle.OkOnly)
                Return False
            Else
                MsgBox(str, MsgBoxStyle.OkOnly)
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Same update and result codes as ChangePass, but with no check of the old password.
    ''' </summary>
    Public Function AdminChangePass(ByVal sClientUserName As String, ByVal newpass As String) As Boolean
        Dim objUsers As New clsUsers
        Dim str As String = ""
        str = objUsers.Update(sClientUserName, newpass)
        If str.Contains("~") OrElse str = "Z" Then
            MsgBox("Successfully changed password!", MsgBoxStyle.OkOnly)
            Return True
        ElseIf str = "Z1" Then
            MsgBox("no such username!", MsgBoxStyle.OkOnly)
            Return False
        Else
            MsgBox(str, MsgBoxStyle.OkOnly)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Save's text result holds "~" when the user was added, and that whole text is passed back
    ''' through sUserInfo. "Z2" reports a duplicate user, and any other text is shown as the error.
    ''' </summary>
    Public Function CreateUser(ByVal Userinf As TUserInfo, ByRef sUserInfo As String) As Boolean
        Dim objUsers As New clsUsers
        Dim Active As String = CStr(0)
        Dim str As String = CStr(objUsers.Save(Userinf.sUserName, Userinf.sPassword, Userinf.iLevel))

        If str.Contains("~") Then
            'Added successfully
            sUserInfo = str
            Return True
        ElseIf str = "Z2" Then
            MsgBox("This User Already Exist!", MsgBoxStyle.Exclamation)
            Return False
        Else
            MsgBox(str)
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns False whenever GetAdvAccess returns any non-empty text for the user and object, and
    ''' True only when it returns "".
    ''' </summary>
    Shared Function IsAccessedToSearch(ByRef sc As clsSecurityObjects, ByVal iUserId As Integer, ByVal ObjName As String) As Boolean
        Dim sAcccess As String = sc.GetAdvAccess(CStr(iUserId), ObjName)
        If sAcccess.Length > 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Single-level permissions: values 1 or lower count as granted, so 0 and 1 pass and 2 fails.
    ''' GetUserAccesses uses this form for objects with one switch.
    ''' </summary>
    Shared Function IsAccessed(ByVal iac As Integer) As Boolean
        Return (iac <= 1)
    End Function
    ''' <summary>
    ''' Mode check: -1 means everything is granted. Otherwise the last digits of ac, as many as
    ''' mode's value has, are compared as text against mode's value. With mode 11, ac 1011 gives
    ''' "11", which is not below "11", so True. With mode 10, ac 1005 gives "05" &lt; "10", so
    ''' False, and ac 5 is too short, so False.
    ''' </summary>
    Shared Function IsAccessed(ByRef ac As Integer, ByVal mode As enmSecurityAccessMod) As Boolean
        If ac = -1 Then Return True
        Dim smode As Integer = (mode)
        Dim sac As String = ac.ToString
        Dim sMod As String = smode.ToString
        If sac.Length < sMod.Length Then Return False
        Dim value As String = sac.Substring(sac.Length - sMod.Length)
        ' For digit strings of equal length, this text ordering matches numeric ordering.
        Return Not (value < sMod)
    End Function
    ''' <summary>
    ''' Sets iUserId, reads the User row with that id and builds a fresh TUserInfo from Id, iLevel
    ''' as text in chDes, and NickName trimmed and upper-cased. It then passes that to TryLogIn with
    ''' an empty password. It returns False when no row exists, and True otherwise, including after
    ''' an exception, which is shown in a message box.
    ''' </summary>
    Public Function InitUsers(ByVal iId As Integer) As Boolean
        Dim dr As SqlDataReader = Nothing
        Try
            iUserId = iId
            m_cn = cs.SimpleConnectToDB(m_cn)
            Dim cmd As SqlCommand = New SqlCommand("Select * From [User] Where Id = " & iId.ToString, m_cn)
            cmd.Connection = m_cn
            ' CloseConnection means closing dr in Finally also closes m_cn, so later queries
            ' reconnect through SimpleConnectToDB.
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            If dr.HasRows = True Then
                ' Only the first row is read, and the filter on Id selects one user.
                dr.Read()
                Dim ub As New TUserInfo
                ub.iId = CInt(dr.Item("Id"))
                ub.chDes = dr("iLevel").ToString
                ub.sUserName = LTrim(RTrim(CStr(dr.Item("NickName")))).ToUpper
                TryLogIn(ub.sUserName, "", ub)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If dr IsNot Nothing Then
                If Not dr.IsClosed Then dr.Close()
            End If
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Resolves a channel in three lookups: server name to ServerId, card number on that server to
    ''' CardId, and channel number on that card to ChannelId. Each step stops with False when the
    ''' value is missing or zero. Then, if the user has no tblSecurityObjects row for that channel,
    ''' it inserts one with iAccessLevel 1 or 0 from bAccess.
    ''' </summary>
    Private Function ImportChannelSetting(ByVal sRecordServerName As String, ByVal iCardNum As Integer, ByVal iChannelNum As Integer, ByVal iDate As Integer, ByVal bAccess As Boolean) As Boolean
        Dim iRecordServerId As Integer = 0
        Dim iCardId As Integer = 0
        Dim iChannelId As Integer = 0
        Dim obj As Object = Nothing
        m_cn = cs.SimpleConnectToDB(m_cn)
        Dim cmd As SqlCommand = New SqlCommand("Select ServerId From OfflineRecordServers Where ServerName=@ServerName", m_cn)
        cmd.Parameters.AddWithValue("@ServerName", sRecordServerName)
        obj = cmd.ExecuteScalar()
        ' OrElse short-circuits, so the late-bound comparison with 0 runs only after DBNull and
        ' Nothing have been ruled out.
        If IsDBNull(obj) OrElse obj Is Nothing OrElse obj = 0 Then Return False
        iRecordServerId = CType(obj, Integer)

        ' Each later query reuses the same command object, changing only CommandText.
        cmd.CommandText = "Select CardId From OfflineCard Where RecordServerId = " & iRecordServerId.ToString & " And " &
            "CardNum =" & iCardNum.ToString
        obj = cmd.ExecuteScalar()
        If IsDBNull(obj) OrElse obj Is Nothing OrElse obj = 0 Then Return False
        iCardId = CType(obj, Integer)

        cmd.CommandText = "Select ChannelId From OfflineChannel Where RecordServerId = " & iRecordServerId.ToString & " And " &
            "CardId =" & iCardId.ToString & " And " &
            "ChannelNum = " & iChannelNum.ToString
        obj = cmd.ExecuteScalar()
        If IsDBNull(obj) OrElse obj Is Nothing OrElse obj = 0 Then Return False
        iChannelId = CType(obj, Integer)

        cmd.CommandText = "Select iId From tblSecurityObjects Where iObjectId = " & iChannelId.ToString & " And " &
            "iUserId = " & iUserId.ToString
        obj = cmd.ExecuteScalar()
        ' Inserts only when no row exists, so running the import again for the same user and
        ' channel adds no duplicate.
        If IsDBNull(obj) OrElse obj Is Nothing OrElse obj = 0 Then
            cmd.CommandText = "INSERT INTO [tblSecurityObjects] " &
            " ([chProject] " &
            " ,[chObjectName] " &
            " ,[iAccessMode] " &
            " ,[iUserId] " &
            " ,[iAccessLevel] " &
            " ,[iDate] " &
            " ,[iObjectId]) " &
            " VALUES " &
            "('ElriRixtactManagr' " &
            ",'CHANNELID'," &
            "3," & iUserId.ToString & "," &
             IIf(bAccess, "1", "0") & "," &
             iDate.ToString() & "," &
             iChannelId.ToString & ")"
            cmd.ExecuteNonQuery()
        End If
    End Function
    ''' <summary>
    ''' Packs today's Persian-calendar date into a yyyymmdd integer: year 1400, month 7, day 15
    ''' gives (1400*100+7)*100+15 = 14000715.
    ''' </summary>
    Public Shared Function GetFarsiDate() As Integer
        Dim persianCal As New PersianCalendar()
        Return (((persianCal.GetYear(Now) * 100) + persianCal.GetMonth(Now)) * 100 + persianCal.GetDayOfMonth(Now))
    End Function
    ''' <summary>
    ''' Converts the older single CHANNELS entry, server~card~channel~flag items separated by "|",
    ''' into one tblSecurityObjects row per channel. Items with fewer than four fields are skipped.
    ''' </summary>
    Private Function SecurityFormatChecker() As Boolean
        Try
            m_cn = cs.SimpleConnectToDB(m_cn)
            Dim cmd As SqlCommand = New SqlCommand("Select chAdv From [tblSecurityObjects] Where iUserId = " & iUserId.ToString & " And chObjectName='CHANNELS'", m_cn)
            Dim obj As Object = cmd.ExecuteScalar()
            ' A missing or empty CHANNELS entry leaves nothing to convert, and that counts as
            ' success.
            If IsDBNull(obj) OrElse obj Is Nothing OrElse obj.ToString.Length = 0 Then
                Return True
            End If
            Dim s() As String = obj.ToString().Split(New Char() {"|"c})
            Dim ss() As String = Nothing
            Dim iDate As Integer = GetFarsiDate()
            For i As Integer = 0 To s.Length - 1
                ss = s(i).Split(New Char() {"~"c})
                If ss.Length < 4 Then
                    Continue For
                End If
                ' CInt or CBool fails on text that is not a number or a boolean, and the outer
                ' Catch then returns False before the delete. The old entry stays, along with any
                ' rows already inserted.
                ImportChannelSetting(ss(0), CInt(ss(1)), CInt(ss(2)), iDate, CBool(ss(3)))
            Next

            ' The old entry is deleted only after every item has been processed, so a conversion
            ' that fails partway does not lose it.
            cmd.CommandText = "Delete From tblSecurityObjects Where iUserId = " & iUserId.ToString & " And chObjectName='CHANNELS'"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Resolves server name, card number and channel number to a ChannelID in one joined query with
    ''' parameters. It returns -1 when nothing matches and 0 when the query throws, and both values
    ''' are stored as the channel id by GetUserAccesses.
    ''' </summary>
    Private Function GetChannelID(ByVal sServerName As String, ByVal nCardNum As String, ByVal nChannelNum As String) As Integer
        Try
            m_cn = cs.SimpleConnectToDB(m_cn)
            Dim cmd As SqlCommand = New SqlCommand("select ch.ChannelID from " & _
                                                   "  offlinechannel ch inner join OfflineCard ca" & vbTab & "on ca.CardID = ch.CardID " & _
                                                   " inner join  OfflineRecordServers srv " & _
                                                   "on srv.ServerID = ch.RecordServerID " & _
                                                   " where srv.ServerName = @ServerName" & _
                                                   " and ca.CardNum = @CardNum and ch.ChannelNum = @ChannelNum ", m_cn)
            cmd.Parameters.AddWithValue("@ServerName", sServerName)
            cmd.Parameters.AddWithValue("@CardNum", nCardNum)
            cmd.Parameters.AddWithValue("@ChannelNum", nChannelNum)
            Dim obj As Object = cmd.ExecuteScalar()
            If IsDBNull(obj) OrElse obj Is Nothing Then
                Return -1
            Else
                Return (CInt(obj))
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds uf's permission flags, channel list and cartable list from clsSecurityObjects,
    ''' creating uf when it is Nothing. Every flag is first cleared, and then each object name's
    ''' number is decoded with one of the IsAccessed overloads.
    ''' </summary>
    Public Function GetUserAccesses(ByVal iUserId As String, ByRef uf As TUserInfo) As TUserInfo
        If uf Is Nothing Then uf = New TUserInfo
        Dim channel As TChannel
        uf.iLevel = CType(GetAccessLevel(iUserId), enmSecurityUserLevel)

        uf.bAccessToCreateUser = False
        uf.bAccessToRemoveUser = False
        uf.bAccessToRRecordsList = False
        uf.bAccessToWRecordsList = False
        uf.bAccessToDRecordsList = False
        uf.bAccessToPRecordsList = False
        uf.bAccessToSetting = False
        uf.bAccessToOnlinePlay = False
        uf.bAccessToRPhoneBook = False
        uf.bAccessToWPhoneBook = False
        uf.bAccessToDPhoneBook = False
        uf.bAccessToRCC = False
        uf.bAccessToWCC = False
        uf.bAccessToDCC = False
        uf.bAccessToPCC = False
        uf.bAccessToSCC = False
        uf.bAccessToRFax = False
        uf.bAccessToWFax = False
        uf.bAccessToDFax = False
        uf.bAccessToPFax = False
        uf.bAccessToSFax = False
        uf.bAccessToLogFile = False
        uf.bAccessToUsageReport = False
        uf.bAccessToRecordReport = False
        uf.bAccessToWebSetting = False
        uf.bAccessToServiceMonitoring = False
        uf.bAccessToProgramFolder = False
        uf.bAccessToAddCartable = False
        Dim iAccess As Integer
        Dim objsc As New clsSecurityObjects()
        iAccess = objsc.GetAccess(iUserId, RECORDSLIST)
        uf.bAccessToRRecordsList = IsAccessed(iAccess, enmSecurityAccessMod.Read)
        uf.bAccessToWRecordsList = IsAccessed(iAccess, enmSecurityAccessMod.Write)
        uf.bAccessToDRecordsList = IsAccessed(iAccess, enmSecurityAccessMod.Delete)
        uf.bAccessToPRecordsList = IsAccessed(iAccess, enmSecurityAccessMod.Play)
        ' The search flag copies the read flag, and the same holds for Fax and CC below.
        uf.bAccessToSRecordsList = uf.bAccessToRRecordsList

        iAccess = objsc.GetAccess(iUserId, FAX)
        uf.bAccessToRFax = IsAccessed(iAccess, enmSecurityAccessMod.Read)
        uf.bAccessToWFax = IsAccessed(iAccess, enmSecurityAccessMod.Write)
        uf.bAccessToDFax = IsAccessed(iAccess, enmSecurityAccessMod.Delete)
        uf.bAccessToPFax = IsAccessed(iAccess, enmSecurityAccessMod.Play)
        uf.bAccessToSFax = uf.bAccessToRFax


        iAccess = objsc.GetAccess(iUserId, CC)
        uf.bAccessToRCC = IsAccessed(iAccess, enmSecurityAccessMod.Read)
        uf.bAccessToWCC = IsAccessed(iAccess, enmSecurityAccessMod.Write)
        uf.bAccessToDCC = IsAccessed(iAccess, enmSecurityAccessMod.Delete)
        uf.bAccessToPCC = IsAccessed(iAccess, enmSecurityAccessMod.Play)
        uf.bAccessToSCC = uf.bAccessToRCC

        iAccess = objsc.GetAccess(iUserId, PHONEBOOK)
        uf.bAccessToRPhoneBook = IsAccessed(iAccess, enmSecurityAccessMod.Read)
        uf.bAccessToWPhoneBook = IsAccessed(iAccess, enmSecurityAccessMod.Write)
        uf.bAccessToDPhoneBook = IsAccessed(iAccess, enmSecurityAccessMod.Delete)

        iAccess = objsc.GetAccess(iUserId, SECURITY)
        uf.bAccessToCreateUser = IsAccessed(iAccess, enmSecurityAccessMod.CreateUser)
        uf.bAccessToRemoveUser = IsAccessed(iAccess, enmSecurityAccessMod.DelUser)

        iAccess = objsc.GetAccess(iUserId, SETTING)
        ' The Setting object is checked against the OnlinePlay mode.
        uf.bAccessToSetting = IsAccessed(iAccess, enmSecurityAccessMod.OnlinePlay)

        iAccess = objsc.GetAccess(iUserId, ONLINEPLAY)
        uf.bAccessToOnlinePlay = IsAccessed(iAccess, enmSecurityAccessMod.OnlinePlay)


        iAccess = objsc.GetAccess(iUserId, RLSTATUS)
        ' Each object from here on has a single switch and uses the one-argument IsAccessed.
        uf.bAccessToRLStatus = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, RECORDREPORT)
        uf.bAccessToRecordReport = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, USAGEREPORT)
        uf.bAccessToUsageReport = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, RECORDERSETTING)
        uf.bAccessToRecorderSetting = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, HARDWAREMAINTENANCE)
        uf.bAccessToHardwareMaintenance = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, LOGFILE)
        uf.bAccessToLogFile = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, WEBSETTING)
        uf.bAccessToWebSetting = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, SERVICEMONITORING)
        uf.bAccessToServiceMonitoring = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, PROGRAMFOLDER)
        uf.bAccessToProgramFolder = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, CHANGEPASSWORD)
        uf.bAccessToChangePassword = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, ADDCARTABLE)
        uf.bAccessToAddCartable = IsAccessed(iAccess)

        iAccess = objsc.GetAccess(iUserId, ICONWINDOW)
        uf.bAccessToIconWindows = IsAccessed(iAccess)

        Dim sValue As String = ""
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'End of Security Value
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        objsc.GetChannelAccess(iUserId, sValue)
        ' Both lists are cleared before parsing, so each call replaces earlier entries instead of
        ' adding to them.
        uf.arChannels.Clear()
        uf.bAccessToCartables = False
        ' sValue holds pipe-separated server~card~channel~active items, optionally with a fifth
        ' field for the channel id.
        If sValue.Length > 0 Then
            Dim sChannels() As String = sValue.Split(New Char() {"|"c})
            Dim sProperty() As String
            Dim str As String = ""
            Dim bImport As Boolean = False

            For i As Integer = 0 To sChannels.Length - 1
                If sChannels(i).Length > 0 Then
                    sProperty = sChannels(i).Split(New Char() {"~"c})
                    channel = New TChannel
                    channel.m_bActive = False
                    ' An item with fewer than four fields raises an exception here, and nothing in
                    ' this method catches it.
                    channel.m_channelnum = sProperty(2)
                    channel.m_nCardNum = sProperty(1)
                    channel.m_sServer = sProperty(0)
                    ' Only the text FALSE, in any letter case, makes a channel inactive; any other
                    ' value counts as active.
                    channel.m_bActive = Not String.Equals(CStr(sProperty(3)), "FALSE", StringComparison.OrdinalIgnoreCase)
                    ' A fifth field supplies the channel id. Without one, GetChannelID looks it
                    ' up, and bImport records that the stored text needs rewriting.
                    If sProperty.Length > 4 Then
                        channel.m_nChannelId = CInt(sProperty(4))
                    Else
                        bImport = True
                        channel.m_nChannelId = GetChannelID(channel.m_sServer, channel.m_nCardNum, channel.m_channelnum)
                    End If
                    If str.Length > 0 Then
                        str &= "|"
                    End If
                    ' Rewrites each item in the five-field form: "SRV1~2~5~True" with a looked-up
                    ' id of 40 becomes "SRV1~2~5~True~40".
                    str &= channel.m_sServer & "~" &
                            channel.m_nCardNum & "~" &
                            channel.m_channelnum & "~" &
                            channel.m_bActive.ToString & "~" &
                            channel.m_nChannelId.ToString
                    uf.arChannels.Add(channel)
                End If
            Next
            'Update tblSecurityObject
            If str.Length > 0 Then
                ' Saves back only when at least one id was looked up, so later logins read ids
                ' directly.
                If bImport Then
                    objsc.Save("CHANNELS", enmSecurityObjectType.ctList, iUserId, str, 0, "ElririxntactManager", 0)
                End If
            End If
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Cartards Access Securities
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        sValue = ""
        objsc.GetCartablsAccess(iUserId, sValue)
        Dim iBlackListCartbaId As Integer = objsc.GetBlackListCartableId()
        Dim c As TCartabl = Nothing
        uf.arCartabls.Clear()
        ' Cartable items are id~read~edit~delete~play, and items with fewer than five fields are
        ' skipped. Boolean.Parse throws on any text other than True or False in either case.
        If sValue.Contains("~") Then
            Dim cartables() As String = sValue.Split(New Char() {"|"c})
            If cartables.Length > 0 Then
                For i As Integer = 0 To cartables.Length - 1
                    Dim info() As String = cartables(i).Split(New Char() {"~"c})
                    If info.Length > 4 Then
                        c = New TCartabl
                        c.m_sId = info(0)
                        c.m_bRead = Boolean.Parse(info(1))
                        c.m_bEdit = Boolean.Parse(info(2))
                        c.m_bDelete = Boolean.Parse(info(3))
                        c.m_bPlay = Boolean.Parse(info(4))
                        ' The cartables flag becomes True when at least one cartable is readable.
                        uf.bAccessToCartables = uf.bAccessToCartables Or c.m_bRead
                        ' arCartabls is cleared above, like arChannels, so each call rebuilds the
                        ' entries.
                        uf.arCartabls.Add(c)
                    End If
                Next
            End If
        End If
        Return uf
    End Function
    ''' <summary>
    ''' Guest preset: clears the listed flags and sets the level to Guest. Flags not set here, such
    ''' as bAccessToRLStatus, bAccessToRecordReport and bAccessToChangePassword, keep the values
    ''' they already had.
    ''' </summary>
    Private Sub GuestAccess()
        m_UserInfo.bAccessToCreateUser = False
        m_UserInfo.bAccessToRemoveUser = False
        m_UserInfo.bAccessToRRecordsList = False
        m_UserInfo.bAccessToWRecordsList = False
        m_UserInfo.bAccessToDRecordsList = False
        m_UserInfo.bAccessToPRecordsList = False
        m_UserInfo.bAccessToSRecordsList = False

        m_UserInfo.bAccessToRCC = False
        m_UserInfo.bAccessToWCC = False
        m_UserInfo.bAccessToDCC = False
        m_UserInfo.bAccessToPCC = False
        m_UserInfo.bAccessToSCC = False

        m_UserInfo.bAccessToRFax = False
        m_UserInfo.bAccessToWFax = False
        m_UserInfo.bAccessToDFax = False
        m_UserInfo.bAccessToPFax = False
        m_UserInfo.bAccessToSFax = False

        m_UserInfo.bAccessToSetting = False
        m_UserInfo.bAccessToOnlinePlay = False
        m_UserInfo.bAccessToRPhoneBook = False
        m_UserInfo.bAccessToWPhoneBook = False
        m_UserInfo.bAccessToDPhoneBook = False
        m_UserInfo.bAccessToAddCartable = False
        m_UserInfo.bAccessToCartables = False
        m_UserInfo.bAccessToHardwareMaintenance = False
        m_UserInfo.bAccessToLogFile = False
        m_UserInfo.bAccessToWebSetting = False
        m_UserInfo.bAccessToServiceMonitoring = False
        m_UserInfo.bAccessToProgramFolder = False

        m_UserInfo.iLevel = enmSecurityUserLevel.Guest
    End Sub
    ''' <summary>
    ''' Limited preset: grants Setting and full phone-book access and clears the other listed flags.
    ''' Flags not set here, such as bAccessToSRecordsList and bAccessToRLStatus, keep the values
    ''' they already had.
    ''' </summary>
    Private Sub LimitedAccess()
        m_UserInfo.bAccessToCreateUser = False
        m_UserInfo.bAccessToRemoveUser = False
        m_UserInfo.bAccessToRRecordsList = False
        m_UserInfo.bAccessToWRecordsList = False
        m_UserInfo.bAccessToDRecordsList = False
        m_UserInfo.bAccessToPRecordsList = False

        m_UserInfo.bAccessToSetting = True
        m_UserInfo.bAccessToOnlinePlay = False
        m_UserInfo.bAccessToRPhoneBook = True
        m_UserInfo.bAccessToWPhoneBook = True
        m_UserInfo.bAccessToDPhoneBook = True
        m_UserInfo.bAccessToAddCartable = False

        m_UserInfo.bAccessToRCC = False
        m_UserInfo.bAccessToWCC = False
        m_UserInfo.bAccessToDCC = False
        m_UserInfo.bAccessToPCC = False
        m_UserInfo.bAccessToSCC = False

        m_UserInfo.bAccessToRFax = False
        m_UserInfo.bAccessToWFax = False
        m_UserInfo.bAccessToDFax = False
        m_UserInfo.bAccessToPFax = False
        m_UserInfo.bAccessToSFax = False


        m_UserInfo.bAccessToCartables = False
        m_UserInfo.bAccessToLogFile = False
        m_UserInfo.bAccessToWebSetting = False
        m_UserInfo.bAccessToServiceMonitoring = False
        m_UserInfo.bAccessToProgramFolder = False
        m_UserInfo.bAccessToChangePassword = False
        m_UserInfo.bAccessToHardwareMaintenance = False

        m_UserInfo.iLevel = enmSecurityUserLevel.Limited

    End Sub
    ''' <summary>
    ''' TUserInfo.Admin sets the admin permissions.
    ''' </summary>
    Public Sub AdminAccess()
        m_UserInfo.Admin()
    End Sub

    ''' <summary>
    ''' Stores info as m_UserInfo without checking sPass. TUserInfo is compared with Nothing
    ''' elsewhere, so it is a reference type, and changes made here are seen through the caller's
    ''' info as well. The level text in chDes picks a preset; any value other than "0", "1" or "2"
    ''' loads custom permissions from the database.
    ''' </summary>
    Public Function TryLogIn(ByVal sUserName As String, ByVal sPass As String, ByRef info As TUserInfo) As Boolean
        Try

            m_UserInfo = info
            m_UserInfo.sUserName = sUserName
            Me.sUserName = sUserName
            m_UserInfo.sPassword = sPass
            m_UserInfo.sUserName = Me.sUserName
            ' Copies the id so the later database methods filter on this user.
            iUserId = m_UserInfo.iId
            Try
                ' An exception while applying permissions is swallowed, and login still returns
                ' True with whatever flags were set before the failure.
                Select Case m_UserInfo.chDes ' is Level
                    Case "0"  'Guest
                        GuestAccess()
                    Case "1"  'Limited
                        LimitedAccess()
                    Case "2"
                        AdminAccess()
                    Case Else ' Custom
                        m_UserInfo.iLevel = enmSecurityUserLevel.Custom
                        GetUserAccesses(m_UserInfo.iId.ToString, m_UserInfo)
                End Select
            Catch ex As Exception
            End Try
            ' Only an exception in the assignments above skips this line, and the function then
            ' returns its default False.
            Return True
        Catch
        End Try
    End Function
End Class
