' Reads and writes per-user permission rows in tblSecurityObjects. Each row ties a user id and an
' upper-cased object name to an access level and an optional chAdv text. TUserInfo holds one
' user's flags and channel and cartable lists in memory; TChannel and TCartabl are plain records
' for those lists. Every query method in clsSecurityObjects first refreshes one SqlConnection
' field through clsSQLConnection.SimpleConnectToDB, so a dropped connection is reopened before
' use. Most methods report results as strings or numbers rather than throwing; write methods
' return an id followed by a pipe on success, or else an error message.
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel


''' <summary>
''' In-memory permission profile of one user. Its Boolean flags start False, and Admin is the
''' shortcut that grants all of them.
''' </summary>
Public Class TUserInfo
    Public iId As Integer
    Public sUserName As String
    Public sPassword As String
    Public iLevel As enmSecurityUserLevel


    Public chDes As String
    Public sSetting As String

    Public bAccessToCreateUser As Boolean
    Public bAccessToChangePassword As Boolean
    Public bAccessToRemoveUser As Boolean

    Public bAccessToRRecordsList As Boolean
    Public bAccessToWRecordsList As Boolean
    Public bAccessToDRecordsList As Boolean
    Public bAccessToPRecordsList As Boolean
    Public bAccessToSRecordsList As Boolean

    Public bAccessToRFax As Boolean
    Public bAccessToWFax As Boolean
    Public bAccessToDFax As Boolean
    Public bAccessToPFax As Boolean
    Public bAccessToSFax As Boolean

    Public bAccessToRCC As Boolean
    Public bAccessToWCC As Boolean
    Public bAccessToDCC As Boolean
    Public bAccessToPCC As Boolean
    Public bAccessToSCC As Boolean

    Public bAccessToSetting As Boolean
    Public bAccessToOnlinePlay As Boolean
    Public bAccessToRLStatus As Boolean
    Public bAccessToRecordReport As Boolean
    Public bAccessToUsageReport As Boolean
    Public bAccessToRecorderSetting As Boolean

    Public bAccessToRPhoneBook As Boolean
    Public bAccessToWPhoneBook As Boolean
    Public bAccessToDPhoneBook As Boolean

    Public bAccessToHardwareMaintenance As Boolean

    ''' <summary>
    ''' The collections and the table are created together with the instance, so callers can add to
    ''' them without checking for Nothing.
    ''' </summary>
    Public arChannels As New Collection(Of TChannel)()
    Public arCartabls As New Collection(Of TCartabl)()
    Public tbChannels As DataTable = New DataTable()

    Public bAccessToServiceMonitoring As Boolean
    Public bAccessToLogFile As Boolean
    Public bAccessToProgramFolder As Boolean
    Public bAccessToWebSetting As Boolean
    Public bAccessToCartables As Boolean
    Public bAccessToAddCartable As Boolean

    Public bAccessToIconWindows As Boolean


    Public sChannelAccess As String = ""
    Public sCartableAccess As String = ""

    ''' <summary>
    ''' Sets every Boolean access flag of this class to True and the level to Administrator. The
    ''' channel and cartable lists and the two access strings are left as they are.
    ''' </summary>
    Public Sub Admin()
        bAccessToCreateUser = True
        bAccessToChangePassword = True
        bAccessToRemoveUser = True

        bAccessToRRecordsList = True
        bAccessToWRecordsList = True
        bAccessToDRecordsList = True
        bAccessToPRecordsList = True
        bAccessToSRecordsList = True

        bAccessToRecorderSetting = True
        bAccessToUsageReport = True
        bAccessToRecordReport = True

        bAccessToRFax = True
        bAccessToWFax = True
        bAccessToDFax = True
        bAccessToPFax = True
        bAccessToSFax = True

        bAccessToRCC = True
        bAccessToWCC = True
        bAccessToDCC = True
        bAccessToPCC = True
        bAccessToSCC = True

        bAccessToSetting = True
        bAccessToOnlinePlay = True

        bAccessToRPhoneBook = True
        bAccessToWPhoneBook = True
        bAccessToDPhoneBook = True

        bAccessToHardwareMaintenance = True

        bAccessToRLStatus = True

        bAccessToServiceMonitoring = True
        bAccessToLogFile = True
        bAccessToProgramFolder = True

        bAccessToWebSetting = True

        bAccessToCartables = True
        bAccessToAddCartable = True

        bAccessToIconWindows = True

        iLevel = enmSecurityUserLevel.Administrator
    End Sub
End Class

''' <summary>
''' Its fields match the columns GetChannelIdAccess returns: server name, card number, channel
''' number, channel name and object id.
''' </summary>
Public Class TChannel
    Public m_sServer As String
    Public m_nCardNum As String
    Public m_channelnum As String
    Public m_sChannelName As String
    Public m_bActive As Boolean
    Public m_nChannelId As Integer
End Class

''' <summary>
''' Rights for one cartable. The four flags match the four ~-separated values that SetAccess appends
''' after a cartable id in chAdv.
''' </summary>
Public Class TCartabl
    Public m_sId As String
    Public m_bRead As Boolean
    Public m_bEdit As Boolean
    Public m_bDelete As Boolean
    Public m_bPlay As Boolean
End Class

''' <summary>
''' Each instance owns its own connection field and clsSQLConnection helper. The connection stays
''' open between calls until close is called.
''' </summary>
Public Class clsSecurityObjects

    Private m_cn As SqlConnection
    Private m_sql As clsSQLConnection = New clsSQLConnection()


    ''' <summary>
    ''' Upserts one permission row. Find decides between insert and update. Returns "E" when Find
    ''' fails, the new id plus "|" after an insert, "z" after a successful update, or error text.
    ''' </summary>
    Public Function Save(ByVal chObjName As String, ByVal iAccessLevel As Integer, ByVal iUserId As String, Optional ByVal chDes As String = "", Optional ByVal idate As Integer = 0, Optional ByVal chProject As String = "ElririxntactManager", Optional ByVal iObjectId As Integer = 0) As String

        chObjName = UCase(LTrim(RTrim(chObjName)))
        ' A date of 0 means none was given, and it is replaced by
        ' clsSecurityManager.GetFarsiDate().
        If idate = 0 Then
            idate = clsSecurityManager.GetFarsiDate()
        End If

        Dim iId As Integer = 0
        iId = Find(iUserId, chObjName, iObjectId)

        ' A negative result means Find could not query, so the user sees a message box and nothing
        ' is written.
        If iId < 0 Then
            MsgBox("An Error " & vbCrLf & " Please, try again later!")
            Return "E"
        ElseIf iId = 0 Then
            Dim sSQL As String = ""
            ' iAccessMode is always written as 3. chAdv and iObjectId become SQL Null when chDes
            ' is empty or iObjectId is not positive; for example, chDes "" and iObjectId 0 end the
            ' values with ", Null,Null )".
            sSQL = " INSERT INTO [dbo].[tblSecurityObjects]([chProject], [chObjectName], [iAccessMode], [iUserId], [iAccessLevel], [iDate],[chAdv],[iObjectId])  " & _
                   "VALUES(@chProject, @chObjectName, 3, @iUserId, " & iAccessLevel.ToString & "," & idate.ToString & _
                   ", " + IIf(chDes.Length = 0, "Null", "@chAdv") + "," + IIf(iObjectId > 0, iObjectId.ToString, "Null") + " ) "



            m_cn = m_sql.SimpleConnectToDB(m_cn)
            If m_cn Is Nothing Then Return "no Connection"


            Dim cmd As New SqlCommand(sSQL, m_cn)
            cmd.Parameters.AddWithValue("@chProject", chProject)
            cmd.Parameters.AddWithValue("@chObjectName", chObjName)
            cmd.Parameters.AddWithValue("@iUserId", iUserId)
            ' @chAdv is bound even when the SQL text writes Null, so the parameter list is the
            ' same in both cases.
            cmd.Parameters.AddWithValue("@chAdv", chDes)
            Try
                ' The reply is the iId of the inserted row followed by a pipe, e.g. "57|".
                cmd.CommandText = sSQL & " ; select SCOPE_IDENTITY() "
                ' SCOPE_IDENTITY returns the identity produced by the INSERT in this batch. DBNull
                ' means no identity value was produced.
                Dim obj As Object = cmd.ExecuteScalar()
                If IsDBNull(obj) Then
                    Return "no Saved"
                Else
                    Return obj.ToString & "|"
                End If
            Catch ex As Exception
                Return ex.Message
            End Try

        Else


            Dim sRes As String
            ' For an existing row, ordinary objects without chDes go through Update, which clears
            ' chAdv and iObjectId. CHANNELID rows go through UpdateChannels with empty text, which
            ' writes Null. All other rows, including CARTABLS, pass chDes, which becomes Null when
            ' it is empty.
            If chObjName <> "CHANNELID" AndAlso chObjName <> "CARTABLS" AndAlso chDes.Length = 0 Then
                sRes = Update(iId, enmSecurityUserLevel.Custom, iAccessLevel, "", 0)
            ElseIf chObjName = "CHANNELID" Then
                sRes = UpdateChannels(iId, enmSecurityUserLevel.Custom, iAccessLevel, "")
            Else
                sRes = UpdateChannels(iId, enmSecurityUserLevel.Custom, iAccessLevel, chDes)
            End If
            ' Update methods mark success with a trailing pipe. Any other text is an error message
            ' and is passed straight back; success is reduced to "z".
            If Not sRes.EndsWith("|") Then Return sRes
            Return "z"
        End If

    End Function
    ''' <summary>
    ''' Rewrites an existing row by iId: access mode 3, chAdv Null, iObjectId from the argument or
    ''' Null when it is not positive, and the new level. The UPDATE text is built only after the
    ''' Select on the same command runs without error; a query error returns its message.
    ''' </summary>
    Public Function Update(ByVal iId As String, ByVal iAccessMod As enmSecurityUserLevel, ByVal iAccessLevel As Integer, Optional ByVal chDes As String = "", Optional ByVal iObjectId As Integer = 0) As String
        Dim sSQL As String = ""

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return "no Connection"

        ' The command is created with empty text and then reused, so @iId stays bound for both the
        ' Select and the UPDATE.
        Dim cmd As New SqlCommand(sSQL, m_cn)
        cmd.Parameters.AddWithValue("@iId", iId)

        sSQL = "Select iId From [tblSecurityObjects]  WHERE iId = @iId"
        Try
            cmd.CommandText = sSQL
            Dim obj As Object = cmd.ExecuteScalar()
            sSQL = " Update [dbo].[tblSecurityObjects] " & _
                       " SET  [iAccessMode] = 3, chAdv = NULL" + _
                       " ,[iObjectId] = " + IIf(iObjectId > 0, iObjectId.ToString, "Null") + ", " + _
                       " [iAccessLevel] = " & iAccessLevel.ToString & _
                       " WHERE iId = @iId"

        Catch ex As Exception
            Return ex.Message
        End Try

        Try
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
            ' Success text is the id plus a pipe; for example, iId "12" gives "12|", which Save
            ' tests with EndsWith.
            Return iId & "|"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Differs from UpdateChannels by always binding chDes as chAdv, so an empty chDes stores an
    ''' empty string rather than Null.
    ''' </summary>
    Public Overloads Function UpdateSearch(ByVal iId As String, ByVal bAccessed As Boolean, ByVal iAccessLevel As Integer, Optional ByVal chDes As String = "") As String

        Dim sSQL As String = ""
        sSQL = " Update [dbo].[tblSecurityObjects]  " & _
                   "SET  [iAccessMode] = 3, " & _
                   " [iAccessLevel] = " & iAccessLevel.ToString & ", [chAdv] = @chAdv" & _
                   " WHERE iId = @iId"

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return "no Connection"


        Dim cmd As New SqlCommand(sSQL, m_cn)
        cmd.Parameters.AddWithValue("@chAdv", chDes)
        cmd.Parameters.AddWithValue("@iId", iId)
        Try
            cmd.ExecuteNonQuery()
            Return iId & "|"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Overwrites the access level and chAdv of the row with this iId. An empty chAdv writes SQL
    ''' Null; otherwise the bound text is written.
    ''' </summary>
    Public Overloads Function UpdateChannels(ByVal iId As String, ByVal iAccessMod As enmSecurityUserLevel, ByVal iAccessLevel As Integer, ByVal chAdv As String) As String


        Dim sSQL As String = ""
        sSQL = " Update [dbo].[tblSecurityObjects]  " & _
                   "SET  [iAccessMode] = 3, " & _
                   " [iAccessLevel] = " & iAccessLevel.ToString & ", " & _
                   " chAdv = " + IIf(chAdv.Length > 0, "@chAdv", "Null") + _
                   " WHERE iId = @iId"

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return "no Connection"


        Dim cmd As New SqlCommand(sSQL, m_cn)
        cmd.Parameters.AddWithValue("@chAdv", chAdv)
        cmd.Parameters.AddWithValue("@iId", iId)
        Try
            cmd.ExecuteNonQuery()
            Return iId & "|"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' The value is matched against iUserId, not iId, so this removes every permission row of that
    ''' user in all projects. Returns "Z" on success.
    ''' </summary>
    Public Function Delete(ByVal iId As String) As String

        Dim sSQL As String = ""
        sSQL = " Delete from [dbo].[tblSecurityObjects] " & _
               " WHERE iUserId = @iUserId"

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return "no Connection"
        Dim cmd As New SqlCommand(sSQL, m_cn)
        cmd.Parameters.AddWithValue("@iUserId", iId)
        Try
            cmd.ExecuteNonQuery()
            Return "Z"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Looks up the SecurityCartable id named BlackList. Returns -1 when there is no connection or
    ''' no row, 0 when the query throws, and otherwise the id.
    ''' </summary>
    Public Function GetBlackListCartableId() As Integer

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return -1

        Dim cmd As New SqlCommand("Select Id From SecurityCartable Where CartableName = 'BlackList'", m_cn)
        Dim iObj As Object = Nothing
        Try
            iObj = cmd.ExecuteScalar()
        Catch ex As Exception
            Return 0
        End Try

        If IsDBNull(iObj) OrElse iObj Is Nothing Then
            Return -1
        Else
            Return CInt(iObj)
        End If
    End Function
    ''' <summary>
    ''' Returns the stored level for one user and object within the fixed project name. -1 means no
    ''' connection or no row. A failed query returns 0, the same value as a stored level of 0.
    ''' </summary>
    Public Function GetAccess(ByVal sUserId As String, ByVal sObjName As String) As Integer

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return -1

        ' Uses the same normalisation as Save, so " abc " and "ABC" find the same row.
        sObjName = UCase(LTrim(RTrim(sObjName)))
        Dim cmd As New SqlCommand("Select iAccessLevel from tblSecurityObjects where iUserId = @iUserId and chObjectName = @chObjectName and chProject = 'ElririxntactManager'", m_cn)
        cmd.Parameters.AddWithValue("@iUserId", sUserId)
        cmd.Parameters.AddWithValue("@chObjectName", sObjName)
        Dim iObj As Object = Nothing
        Try
            iObj = cmd.ExecuteScalar()
        Catch ex As Exception
            Return 0
        End Try

        If IsDBNull(iObj) OrElse iObj Is Nothing Then
            Return -1
        Else
            Return CInt(iObj)
        End If

    End Function

    ''' <summary>
    ''' Returns the chAdv text of one permission row, or "-1" when there is no connection. With no
    ''' row, ExecuteScalar gives Nothing and ToString raises inside the Try, so a missing row, a
    ''' Null value and a failed query all yield "".
    ''' </summary>
    Public Function GetAdvAccess(ByVal sUserId As String, ByVal sObjName As String) As String

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return CStr(-1)

        sObjName = UCase(LTrim(RTrim(sObjName)))
        Dim cmd As New SqlCommand("Select chAdv from tblSecurityObjects where iUserId = @iUserId and chObjectName = @chObjectName and chProject = 'ElririxntactManager'", m_cn)
        cmd.Parameters.AddWithValue("@iUserId", sUserId)
        cmd.Parameters.AddWithValue("@chObjectName", sObjName)
        Try
            Dim iObj As Object = cmd.ExecuteScalar()
            If IsDBNull(iObj) Then
                Return ""
            Else
                Return iObj.ToString
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Copies the chAdv of the user's CHANNELS row into ca, or "" when the row or value is missing,
    ''' and returns 1. A query error returns 0 and leaves ca untouched; no connection returns -1.
    ''' </summary>
    Public Function GetChannelAccess(ByVal sUserId As String, ByRef ca As String) As Integer
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return -1

        Dim cmd As New SqlCommand("Select chAdv from tblSecurityObjects where iUserId = @iUserId and chObjectName = 'CHANNELS' and chProject = 'ElririxntactManager'", m_cn)
        cmd.Parameters.AddWithValue("@iUserId", sUserId)
        Dim iId As Integer = 0
        Try
            Dim iObj As Object = cmd.ExecuteScalar()
            If IsDBNull(iObj) OrElse iObj Is Nothing Then
                ca = ""
                Return 1
            Else
                ca = iObj.ToString
                Return 1
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fills tb with one row per CHANNELID permission of the user, joined to channel, server and
    ''' card data. The inner joins drop permissions whose channel, server or card row is missing.
    ''' </summary>
    Public Function GetChannelIdAccess(ByVal sUserId As String, ByRef tb As DataTable) As Boolean
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        ' With no connection this returns True and leaves tb untouched; only a failed fill returns
        ' False.
        If m_cn Is Nothing Then Return True

        Dim da As New SqlDataAdapter()
        Dim cmd As New SqlCommand("Select obj.iId,obj.iObjectId,obj.iAccessLevel,srv.ServerName,ch.Name as ChannelName,ch.ChannelNum,ca.CardNum from tblSecurityObjects obj inner join offlinechannel ch on ch.channelid=obj.iobjectid " & _
                                  " inner join offlinerecordservers srv on srv.ServerId = ch.RecordServerId " & _
                                  " inner join offlinecard ca on ca.CardId = ch.CardId " & _
                                  " where obj.iUserId = @iUserId and obj.chObjectName = 'CHANNELID' ", m_cn)
        cmd.Parameters.AddWithValue("@iUserId", sUserId)

        da.SelectCommand = cmd

        Try
            ' Clearing first keeps repeated calls from piling up rows in the caller's table.
            tb.Clear()
            da.Fill(tb)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same return and ca rules as GetChannelAccess, but reads the CARTABLS row.
    ''' </summary>
    Public Function GetCartablsAccess(ByVal sUserId As String, ByRef ca As String) As Integer
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return -1

        Dim cmd As New SqlCommand("Select chAdv from tblSecurityObjects where iUserId = @iUserId and chObjectName = 'CARTABLS' and chProject = 'ElririxntactManager'", m_cn)
        cmd.Parameters.AddWithValue("@iUserId", sUserId)
        Dim iId As Integer = 0
        Try
            Dim iObj As Object = cmd.ExecuteScalar()
            If IsDBNull(iObj) OrElse iObj Is Nothing Then
                ca = ""
                Return 1
            Else
                ca = iObj.ToString
                Return 1
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Appends one entry, "|id~b~b~b~b", to the user's CARTABLS chAdv with all four flags set to
    ''' bAccess. For example, id 7 with True gives "|7~True~True~True~True". Earlier entries stay,
    ''' so the same id can appear more than once.
    ''' </summary>
    Public Function SetAccess(ByVal sUserId As String, ByVal sCardtable As String, ByVal bAccess As Boolean) As Boolean
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            ' With no connection the result is True. Without a CARTABLS row for the user, the
            ' UPDATE changes nothing and the result is False.
            If m_cn Is Nothing Then Return True
            Dim cmd As New SqlCommand("Select chAdv from tblSecurityObjects where iUserId = @iUserId and chObjectName = 'CARTABLS' and chProject = 'ElririxntactManager'", m_cn)
            cmd.Parameters.AddWithValue("@iUserId", sUserId)
            Dim iRows As Integer = 0
            Try
                Dim sAdv As Object
                sAdv = cmd.ExecuteScalar()
                If IsDBNull(sAdv) Then
                    sAdv = "|" & sCardtable & "~" & bAccess.ToString & "~" & bAccess.ToString & "~" & bAccess.ToString & "~" & bAccess.ToString()
                Else
                    sAdv += "|" & sCardtable & "~" & bAccess.ToString & "~" & bAccess.ToString & "~" & bAccess.ToString & "~" & bAccess.ToString()
                End If

                ' The command is reused, so @iUserId stays bound and only @chAdv is added for the
                ' UPDATE.
                cmd.CommandText = "Update tblSecurityObjects Set chAdv = @chAdv where iUserId = @iUserId and chObjectName = 'CARTABLS' and chProject = 'ElririxntactManager'"
                cmd.Parameters.AddWithValue("@chAdv", sAdv)
                iRows = cmd.ExecuteNonQuery()
            Catch ex As Exception
                Return False
            End Try
            Return (iRows <> 0)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the iId of the matching row. With no row, ExecuteScalar gives Nothing and
    ''' CInt(Nothing) is 0, which Save treats as an insert. No connection, a Null id or an error
    ''' gives -2.
    ''' </summary>
    Private Function Find(ByVal sUserId As String, ByVal sObjName As String, ByVal iObjectId As Integer) As Integer

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return -2

        ' For iObjectId 5 the filter gains "And iObjectId = 5"; for 0 it matches any object id.
        Dim cmd As New SqlCommand("Select iId from tblSecurityObjects where iUserId = @iUserId and chObjectName = @chObjectName" & "" & " and chProject = 'ElririxntactManager' " + IIf(iObjectId > 0, "And iObjectId = " & iObjectId.ToString, ""), m_cn)
        cmd.Parameters.AddWithValue("@iUserId", sUserId)
        cmd.Parameters.AddWithValue("@chObjectName", sObjName)
        Dim iId As Integer = 0
        Try

            Dim iObj As Object
            iObj = cmd.ExecuteScalar()
            If IsDBNull(iObj) Then
                Return -2
            Else
                Return CInt(iObj)
            End If
        Catch ex As Exception
            Return -2
        End Try
    End Function

    ''' <summary>
    ''' Makes sure tblSecurityObjects has a chAdv column. COLUMNPROPERTY returns Null when the
    ''' column is absent, and the command text then switches to an ALTER TABLE that adds it as
    ''' nullable ntext.
    ''' </summary>
    Public Function check() As Boolean

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return False
        Dim drRead As SqlDataReader = Nothing
        Dim cmd As New SqlCommand("", m_cn)

        cmd.CommandText = "SELECT COLUMNPROPERTY(OBJECT_ID('dbo.tblSecurityObjects'),'chAdv','PRECISION')"

        drRead = cmd.ExecuteReader()
        If (drRead.HasRows = True) Then
            drRead.Read()

            If (IsDBNull(drRead.Item(0))) Then
                ' The reader must be closed before the same connection runs another command.
                drRead.Close()
                cmd.CommandText = "ALTER TABLE [dbo].[tblSecurityObjects] ADD [chAdv] ntext NULL"
            Else
                drRead.Close()
            End If

        End If
        ' When the column already exists, the text is still the COLUMNPROPERTY select, so this
        ' just runs that select again and returns True.
        Try
            If Not drRead Is Nothing AndAlso drRead.IsClosed = False Then drRead.Close()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Returns False when m_cn was never set or Close throws. A later query method reopens the
    ''' connection through SimpleConnectToDB.
    ''' </summary>
    Public Function close() As Boolean
        Try
            m_cn.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
