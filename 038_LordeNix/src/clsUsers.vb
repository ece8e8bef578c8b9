' Manages user accounts and channel lookups against a SQL Server database, reading and writing the
' [User] table and keeping tblIMS_Personnel.chUserName in step when a user is renamed. Most
' methods return a string: either a "Id~NickName~iLevel" record (with "|" after each row in
' lookups), or an error or status text, so callers must tell data from failure by its shape. Every
' method passes the shared m_cn to SimpleConnectToDB and keeps the result, so they all work on one
' connection field. AllAccessibleUsers walks the user hierarchy stored as USERPARENT rows in
' tblSecurityObjects and fills m_Users by name.
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Security
Imports System.Collections.ObjectModel


Public Class clsUsers

    ''' <summary>
    ''' Shared by every method: each call hands the current value to SimpleConnectToDB and stores
    ''' what comes back, so a Nothing result makes the method return its "no connection" value.
    ''' </summary>
    Private m_cn As SqlClient.SqlConnection
    Private m_sql As New clsSQLConnection
    Dim m_HashedKey() As Byte = System.Text.Encoding.GetEncoding(1256).GetBytes("HMAC_KEY_PLACEHOLDER")
    Dim m_cr As System.Security.Cryptography.HMACSHA1 = New HMACSHA1(m_HashedKey)
    ''' <summary>
    ''' Read only by InitChannels. Set it before that call; a value above zero limits the channels
    ''' returned to those granted to this user.
    ''' </summary>
    Public iUserId As Int32
    ''' <summary>
    ''' Filled by AllAccessibleUsers and never cleared here, so repeated calls add to it. Because it
    ''' is keyed by space-stripped nickname, a name already present is skipped rather than
    ''' duplicated.
    ''' </summary>
    Public m_Users As New clsAllUsers


    ''' <summary>
    ''' Creates a user and returns "Id~NAME~level" on success. Otherwise it returns "Z2" when the
    ''' name is taken, or the error text from Find or the database.
    ''' </summary>
    Public Overloads Function Save(ByVal chUserName As String, ByVal chPureUserPas As String, ByVal iLevel As enmSecurityUserLevel)
        ' Trims and uppercases the name before the lookup, so " operator " and "OPERATOR" count as
        ' the same user.
        chUserName = UCase(LTrim(RTrim(chUserName)))
        Dim chnewUserName As String = Find(chUserName)
        ' Find returns "" when no row matches, a "~"-separated record when the user exists, and
        ' otherwise an error or "no Connection" text, which is passed straight back to the caller.
        If chnewUserName.Length > 0 Then
            If chnewUserName.Contains("~") Then
                Return "Z2"
            Else
                Return chnewUserName
            End If
        End If
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        Dim chpurepass As String = ""
        ' The stored value is this hash. Find(name, password) compares it by equality, so login
        ' works only while ComputeHash gives the same string for the same password when the third
        ' argument is Nothing.
        chpurepass = clsHSA.ComputeHash(chPureUserPas, "SHA256", Nothing)
        If m_cn Is Nothing Then Return "no Connection"
        Dim cm As New SqlClient.SqlCommand("", m_cn)
        Dim iId As Object = Nothing
        Try
            ' The new Id is one more than the current maximum. For ids 1, 2 and 5 the next is 6;
            ' on an empty table MAX returns DBNull and the first Id becomes 1.
            cm.CommandText = " select max(Id) from [User] "
            iId = cm.ExecuteScalar
            If IsDBNull(iId) Then
                iId = 1
            Else
                iId += 1
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
        ' Id and level are placed into the SQL text directly, while name and password go in as
        ' parameters.
        Dim chCommand As String = " INSERT INTO  [dbo].[User](Id,[NickName], [Password], [iLevel]) " & _
        " VALUES(" & iId & ", @NickName, @Password, " & iLevel & ")"
        Try
            cm.CommandText = chCommand
            cm.Parameters.AddWithValue("@NickName", LTrim(RTrim(UCase(chUserName))))
            cm.Parameters.AddWithValue("@Password", chpurepass)
            cm.ExecuteNonQuery()
            ' For example, Id 6, name OPERATOR and level 2 return "6~OPERATOR~2". This is the same
            ' shape Find produces, minus the trailing "|".
            Return iId.ToString & "~" & chUserName & "~" & CInt(iLevel)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Renames the user with this Id and sets its level. It returns "Id|NAME" on success or the
    ''' exception message.
    ''' </summary>
    Public Overloads Function Update(ByVal iId As String, ByVal chUserName As String, ByVal iLevel As enmSecurityUserLevel, ByVal chDes As String, ByVal chCreator As String)

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        chUserName = LTrim(RTrim(UCase(chUserName)))
        If m_cn Is Nothing Then Return "no Connection"
        Dim chCommand As String = " UPDATE [dbo].[User] " & _
        " SET [NickName]=@NickName, [iLevel]= " & CInt(iLevel) & " WHERE Id  = @Id"
        Dim cm As New SqlClient.SqlCommand(chCommand, m_cn)
        cm.Parameters.AddWithValue("@NickName", chUserName)
        cm.Parameters.AddWithValue("@Id", iId)
        Try
            ' This runs before the [User] update because its subquery reads the old NickName from
            ' [User]. If the order were swapped, the subquery would return the new name and no
            ' personnel row would match.
            cm.CommandText = "UPDATE [dbo].[tblIMS_Personnel] set [chUserName]=@NickName where [chUserName]=(select [NickName] from [dbo].[User] where Id = @Id)"
            cm.ExecuteNonQuery()
            cm.CommandText = chCommand
            cm.ExecuteNonQuery()
            Return iId & "|" & chUserName
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Login check. It returns "Id~NickName~iLevel|" for the first row matching both the name and
    ''' the hashed password, "" when nothing matches, and otherwise an error text.
    ''' </summary>
    Public Overloads Function Find(ByVal chUserName As String, ByRef chPurePassword As String) As String
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        chUserName = LTrim(RTrim(UCase(chUserName)))
        If m_cn Is Nothing Then Return "no Connection"

        Dim ch As String = " SELECT [Id], [NickName], [Password], [iLevel] " & _
                            " FROM [dbo].[User] Where " & _
                            " [NickName] = @NickName and [Password] = @Password"
        Dim cm As New SqlClient.SqlCommand(ch, m_cn)
        cm.Parameters.AddWithValue("@NickName", chUserName)
        cm.Parameters.AddWithValue("@Password", clsHSA.ComputeHash(chPurePassword, "SHA256", Nothing))
        Dim dr As SqlClient.SqlDataReader = Nothing
        Dim chret As String = ""
        Try
            dr = cm.ExecuteReader
            ' Only the first matching row is read, so duplicate nicknames yield just one record.
            If dr.HasRows Then
                dr.Read()
                chret &= dr("Id") & "~" & dr("NickName") & "~" & dr("iLevel") & "|"
            End If
            Return chret
        Catch ex As Exception
            Return ex.Message
        Finally
            ' The reader is closed in every path so the shared connection can run the next
            ' command.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try

    End Function
    ''' <summary>
    ''' Looks a user up by name alone, using the same result format as the login overload. Save uses
    ''' it to detect an existing name.
    ''' </summary>
    Public Overloads Function Find(ByVal chUserName As String) As String
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        chUserName = LTrim(RTrim(UCase(chUserName)))
        If m_cn Is Nothing Then Return "no Connection"
        Dim ch As String = " SELECT [Id], [NickName], [Password], [iLevel] " & _
                            " FROM [dbo].[User] Where " & _
                            " [NickName] = @NickName "
        Dim cm As New SqlClient.SqlCommand(ch, m_cn)
        cm.Parameters.AddWithValue("@NickName", chUserName)
        Dim dr As SqlClient.SqlDataReader = Nothing
        Dim chret As String = ""
        Try
            dr = cm.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                chret &= dr("Id") & "~" & dr("NickName") & "~" & dr("iLevel") & "|"
            End If
            Return chret
        Catch ex As Exception
            Return ex.Message
        Finally
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try

    End Function

    ''' <summary>
    ''' Fills tb with the caller's own row plus every user not listed as a child in a USERPARENT row
    ''' with iAccessLevel other than 1, ordered by nickname. It returns False on no connection or a
    ''' fill error.
    ''' </summary>
    Public Function AllUsers(ByRef tb As DataTable, ByVal iUser As Int32) As Boolean
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        Try
        Catch ex As Exception

        End Try
        If m_cn Is Nothing Then Return False

        ' SQL AND binds tighter than OR. The " And [Id] <> 1" added below therefore filters only
        ' the "not in" branch, and the caller's own row is always included.
        Dim cm As New SqlClient.SqlCommand(" SELECT [Id], [NickName],[iLevel]  FROM [User] " & _
                                           "Where [id] = " & iUser.ToString & " or [Id] not in " & _
                                           " ( Select Id From [User] u Inner join tblSecurityObjects obj " & _
                                           " On obj.iUserid = u.id Where obj.chObjectName = " & _
                                           "'USERPARENT' And  iAccessLevel <> 1 ) ", m_cn)
        ' Id 1 is hidden from everyone except user 1. For iUser 5 the list is row 5 plus the
        ' top-level users other than 1.
        If iUser <> 1 Then
            cm.CommandText &= " And [Id] <> " & " 1 "
        End If
        cm.CommandText &= " Order by NickName "
        Dim ch As String = ""
        Dim da As New SqlClient.SqlDataAdapter
        da.SelectCommand = cm
        ' tb is ByRef, so a Nothing argument is replaced by a new table that the caller receives.
        ' An existing table is emptied first so rows do not pile up.
        If tb Is Nothing Then tb = New DataTable
        tb.Clear()
        Try
            da.Fill(tb)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills m_Users with the users returned by AllUsers and, recursively, all their descendants.
    ''' It returns True unless an exception escapes, and shows the message in a box when one does.
    ''' </summary>
    Public Function AllAccessibleUsers(ByVal iUser As Int32) As Boolean
        Try
            Dim tb As New DataTable
            ' The Boolean result is not checked. If the fill fails, tb has no rows and nothing is
            ' added.
            AllUsers(tb, iUser)
            Dim tbAll As DataTable = tb
            Dim m_UserObject As TUserObject = Nothing
            GetAllAccissibleUsers(tbAll, m_UserObject)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each row becomes a TUserObject, is added to m_Users if its name is new, and then has its
    ''' children passed to RefreshUsers. parent only decides which of the two loops runs, and both
    ''' loops take the same steps.
    ''' </summary>
    Private Sub GetAllAccissibleUsers(ByVal tb As DataTable, ByRef parent As TUserObject)
        ' ChildUsers is called on this separate instance, so those lookups use its own connection
        ' field rather than m_cn.
        Dim objS As New clsUsers
        Dim m_TUserChild As TUserObject
        If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
            Dim tblChild As New Data.DataTable
            If parent Is Nothing Then
                For i As Int32 = 0 To tb.Rows.Count - 1
                    m_TUserChild = New TUserObject
                    ' Spaces are removed before the name becomes the collection key. "JOHN SMITH"
                    ' and "JOHNSMITH" therefore map to one entry, and the second is skipped.
                    m_TUserChild.chName = tb.Rows(i).Item("NickName").ToString.Replace(" ", "")
                    m_TUserChild.iId = CInt(tb.Rows(i).Item("ID"))
                    ' One child table is reused for every row. It is cleared and refilled here and
                    ' fully consumed by RefreshUsers before the next row clears it again.
                    tblChild.Clear()
                    objS.ChildUsers(tblChild, CInt(tb.Rows(i).Item("ID")))
                    ' Recursion descends only into users not yet collected. A cycle such as A
                    ' parent of B and B parent of A stops on the second visit, because B's name is
                    ' already present.
                    Dim bExists As Boolean = m_Users.Contains(m_TUserChild.chName)
                    If Not bExists Then
                        Try
                            ' KeyedCollection.Add throws on a duplicate key. That exception is
                            ' swallowed, so a failure here does not stop the remaining rows.
                            m_Users.Add(m_TUserChild)
                        Catch ex As Exception

                        End Try
                        Try
                            RefreshUsers(tblChild, m_TUserChild)
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Else
                For i As Int32 = 0 To tb.Rows.Count - 1
                    m_TUserChild = New TUserObject
                    m_TUserChild.chName = tb.Rows(i).Item("NickName").ToString.Replace(" ", "")
                    m_TUserChild.iId = CInt(tb.Rows(i).Item("ID"))
                    tblChild.Clear()
                    objS.ChildUsers(tblChild, CInt(tb.Rows(i).Item("ID")))
                    Dim bExists As Boolean = m_Users.Contains(m_TUserChild.chName)
                    If Not bExists Then
                        Try
                            Try
                                m_Users.Add(m_TUserChild)
                            Catch ex As Exception

                            End Try

                            RefreshUsers(tblChild, m_TUserChild)
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Performs the same depth-first walk as GetAllAccissibleUsers for the children in tb, but
    ''' calls ChildUsers on this instance. Each level therefore reuses m_cn, and each level
    ''' allocates its own child table for the next recursion.
    ''' </summary>
    Private Sub RefreshUsers(ByVal tb As DataTable, ByRef parent As TUserObject)
        If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
            Dim tblChild As New Data.DataTable
            If parent Is Nothing Then
                For i As Int32 = 0 To tb.Rows.Count - 1
                    Dim m_TUserChild As New TUserObject
                    m_TUserChild.chName = tb.Rows(i).Item("NickName").ToString.Replace(" ", "")
                    m_TUserChild.iId = CInt(tb.Rows(i).Item("ID"))
                    tblChild.Clear()
                    ' The children of this row are loaded before the duplicate check. The query
                    ' runs even for users that will be skipped.
                    ChildUsers(tblChild, CInt(tb.Rows(i).Item("ID")))
                    Dim bExists As Boolean = m_Users.Contains(m_TUserChild.chName)
                    If Not bExists Then
                        Try
                            m_Users.Add(m_TUserChild)
                        Catch ex As Exception

                        End Try
                        Try
                            RefreshUsers(tblChild, m_TUserChild)
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Else
                For i As Int32 = 0 To tb.Rows.Count - 1
                    Dim m_TUserChild As New TUserObject
                    m_TUserChild.chName = tb.Rows(i).Item("NickName").ToString.Replace(" ", "")
                    m_TUserChild.iId = CInt(tb.Rows(i).Item("ID"))
                    tblChild.Clear()
                    ChildUsers(tblChild, CInt(tb.Rows(i).Item("ID")))
                    Dim bExists As Boolean = m_Users.Contains(m_TUserChild.chName)
                    If Not bExists Then
                        Try
                            Try
                                m_Users.Add(m_TUserChild)
                            Catch ex As Exception

                            End Try
                            RefreshUsers(tblChild, m_TUserChild)
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills tb with users linked to iUser by a USERPARENT row in tblSecurityObjects (iObjectId =
    ''' iUser, iAccessLevel other than 1), ordered by nickname. It returns False on no connection or
    ''' a fill error.
    ''' </summary>
    Public Function ChildUsers(ByRef tb As DataTable, ByVal iUser As Int32) As Boolean

        m_cn = m_sql.SimpleConnectToDB(m_cn)
        Try
        Catch ex As Exception

        End Try
        If m_cn Is Nothing Then Return False

        Dim cm As New SqlClient.SqlCommand(" SELECT [Id], [NickName],[iLevel]  FROM [User] Where  " & _
                                               "[id] in  " & _
                                             "( Select Id From [User] u " & _
                                               "Inner join tblSecurityObjects obj " & _
                                               "On obj.iuserid = u.id " & _
                                               "Where obj.chObjectName = " & _
                                               "'USERPARENT' And iObjectId = " & iUser.ToString & _
                                               " And  iAccessLevel <> 1 ) ", m_cn)
        ' Here the appended condition follows a single IN clause. It therefore removes Id 1 from
        ' every child list unless the parent is user 1.
        If iUser <> 1 Then
            cm.CommandText &= " And [Id] <> " & " 1 "
        End If
        cm.CommandText &= " Order by NickName "
        Dim ch As String = ""
        Dim da As New SqlClient.SqlDataAdapter
        da.SelectCommand = cm
        If tb Is Nothing Then tb = New DataTable
        tb.Clear()
        Try
            da.Fill(tb)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns every user as "Id~NickName~iLevel|" joined in nickname order, "" when the table is
    ''' empty, or an error text.
    ''' </summary>
    Public Function AllUsers() As String
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return "no Connection"

        Dim cm As New SqlClient.SqlCommand(" SELECT [Id], [NickName],[iLevel]  FROM [User] Order by [NickName] ", m_cn)
        Dim ch As String = ""
        Dim dr As SqlClient.SqlDataReader = Nothing

        Try
            dr = cm.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    ch &= dr("Id") & "~" & dr("NickName") & "~" & dr("iLevel").ToString & "|"
                Loop
            End If
            Return ch
        Catch ex As Exception
            Return ex.Message
        Finally
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns a channel table, or Nothing when there is no connection or any exception occurs,
    ''' since the Catch block falls through to the end of the function.
    ''' </summary>
    Public Function InitChannels() As DataTable
        Dim tbChannel As DataTable = Nothing
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            If m_cn Is Nothing Then Return Nothing
            Dim cm As New SqlClient.SqlCommand("SELECT * from tblOfflineChannel", m_cn)
            ' With iUserId set, the query is replaced by a join that keeps only channels granted
            ' in tblsecurityobjects for that user. The grant row's iAccessLevel column is matched
            ' against the channel id, and it adds card number and access mode as Ac.
            If iUserId > 0 Then
                cm.CommandText = " select rs.servername as rsname , " & _
                                        " ch.[name] as chname, " & _
                                        " ch.channelid as chid," & _
                                                   "ca.cardnum as chCardN,  ch.Channelnum as chchannelnum,o.iAccessmode as Ac " & _
                                         " from Offlinerecordservers rs " & _
                                        " inner Join " & _
                                                 " offlinechannel ch on  " & _
                                                  " rs.serverid = ch.recordserverid " & _
                 " inner join tblsecurityobjects o on " & _
                " o.iAccessLevel = ch.channelid inner join  OfflineCard ca on ca.cardid = ch.cardid " & _
             " where o.chobjectname = 'Channel' and o.chproject = 'ElririxntactManager' and o.iUserId = " & iUserId.ToString
            End If


            Dim da As New SqlClient.SqlDataAdapter
            Dim tb As New DataTable
            da.SelectCommand = cm
            da.Fill(tb)
            Return tb

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Builds a DataSet with three tables in a fixed order, so index 0 is channels with server and
    ''' card, index 1 is distinct servers and index 2 is distinct cards. It returns Nothing on any
    ''' failure.
    ''' </summary>
    Public Function AllRegisteredChannels() As DataSet
        Dim ds As DataSet = Nothing
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            If m_cn Is Nothing Then Return Nothing
            Dim cm As New SqlClient.SqlCommand("select rs.servername as rsname ,rs.serverId as rsId, " & _
                                               " ch.[name] as chname, " & _
                                               " ch.channelid as chid," & _
                                               "ca.cardnum as chCardNum,  ch.Channelnum as chchannelnum " & _
                                               " from Offlinerecordservers rs " & _
                                               " inner Join " & _
                                               " offlineCard ca on  " & _
                                               " rs.serverid = ca.recordserverid inner join Offlinechannel ch  on ca.cardid = ch.cardid  " & _
                                               " " & _
                                                "order by ch.channelid", m_cn)
            Dim da As New SqlClient.SqlDataAdapter
            Dim tb As New DataTable
            Dim tbRS As New DataTable
            Dim tbCard As New DataTable
            ds = New DataSet


            ' One adapter and command are reused; each step swaps CommandText and fills a fresh
            ' table before adding it.
            da.SelectCommand = cm
            da.Fill(tb)
            ds.Tables.Add(tb)

            cm.CommandText = "select distinct [ServerName],serverid as rsid  from Offlinerecordservers  "
            da.SelectCommand = cm
            da.Fill(tbRS)
            ds.Tables.Add(tbRS)
            cm.CommandText = "select distinct [Cardnum],RecordServerid,cardid  from Offlinecard c inner join Offlinerecordservers rs on c.recordserverid = rs.serverid "
            da.SelectCommand = cm
            da.Fill(tbCard)
            ds.Tables.Add(tbCard)
            Return ds
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same three-table layout as AllRegisteredChannels, restricted to servers with isActive = 1
    ''' and ordered by card and channel number.
    ''' </summary>
    Public Function AllChannels(ByVal bWithInActive As Boolean) As DataSet
        Dim ds As DataSet = Nothing
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            If m_cn Is Nothing Then Return Nothing
            Dim cm As New SqlClient.SqlCommand("select rs.servername as rsname ,rs.serverId as rsId, " & _
                                               " ch.[name] as chname, " & _
                                               " ch.channelid as chid," & _
                                               "ca.cardnum as chCardNum,  ch.Channelnum as chchannelnum , " & _
                                               " ch.[chComment] as chComment " & _
                                               " from Offlinerecordservers rs " & _
                                               " inner Join " & _
                                               " offlineCard ca on  " & _
                                               " rs.serverid = ca.recordserverid inner join Offlinechannel ch  on ca.cardid = ch.cardid  where rs.isActive  = 1 " _
                                               + IIf(bWithInActive, "", " AND ( ca.iActive = 1 OR ca.iActive IS NULL ) ") _
                                               + " order by ca.cardnum,ch.Channelnum ", m_cn)
            Dim da As New SqlClient.SqlDataAdapter
            Dim tb As New DataTable
            Dim tbRS As New DataTable
            Dim tbCard As New DataTable
            ds = New DataSet


            da.SelectCommand = cm
            da.Fill(tb)
            ds.Tables.Add(tb)

            cm.CommandText = "select distinct [ServerName],serverid as rsid  from Offlinerecordservers  where isactive = 1"
            da.SelectCommand = cm
            da.Fill(tbRS)
            ds.Tables.Add(tbRS)
            ' The card table gets the same active filter as the channel table, so both list the
            ' same cards.
            cm.CommandText = "select distinct [Cardnum],RecordServerid,cardid " & _
                              " from Offlinecard c inner join Offlinerecordservers rs on c.recordserverid = rs.serverid where rs.isactive = 1 " _
                              + IIf(bWithInActive, "", " AND ( c.iActive = 1 OR c.iActive IS NULL ) ") _
                              + " order by  [Cardnum]"
            da.SelectCommand = cm
            da.Fill(tbCard)
            ds.Tables.Add(tbCard)
            Return ds
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Renames the user with this Id and returns "" on success or the exception message. Like
    ''' Update, it updates tblIMS_Personnel first, while the subquery can still see the old name.
    ''' </summary>
    Public Function Rename(ByVal chUserName As String, ByVal sId As String) As String
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        chUserName = LTrim(RTrim(UCase(chUserName)))
        If m_cn Is Nothing Then Return "no Connection"
        Dim chCommand As String = " UPDATE [dbo].[User] " & _
        " SET [NickName]=@NickName " & _
        " WHERE Id = @Id"

        Dim cm As New SqlClient.SqlCommand(chCommand, m_cn)
        cm.Parameters.AddWithValue("@NickName", chUserName)
        cm.Parameters.AddWithValue("@Id", sId)
        Try
            cm.CommandText = "UPDATE [dbo].[tblIMS_Personnel] set [chUserName]=@NickName where [chUserName]=(select [NickName] from [dbo].[User] where Id = @Id)"
            cm.ExecuteNonQuery()
            cm.CommandText = chCommand
            cm.ExecuteNonQuery()
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Sets a new hashed password for the named user, then reads Id and iLevel back to return
    ''' "Id~NAME~level" like Save.
    ''' </summary>
    Public Overloads Function Update(ByVal chUserName As String, ByRef chPureNewPass As String) As String
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        chUserName = LTrim(RTrim(UCase(chUserName)))
        Dim chnewUserName As String = Find(chUserName).Length = 0

        If m_cn Is Nothing Then Return "no Connection"
        ' The nickname is both set and matched, so only the password changes. The personnel update
        ' below likewise leaves the name as it was.
        Dim chCommand As String = " UPDATE [dbo].[User] " & _
        " SET [NickName]=@NickName, [Password] = " & _
         "@Password WHERE [NickName] = @NickName"

        Dim cm As New SqlClient.SqlCommand(chCommand, m_cn)
        cm.Parameters.AddWithValue("@NickName", chUserName)
        cm.Parameters.AddWithValue("@Password", clsHSA.ComputeHash(chPureNewPass, "SHA256", Nothing))
        Try
            cm.ExecuteNonQuery()
            cm.CommandText = "UPDATE [dbo].[tblIMS_Personnel] set [chUserName]=@NickName where [chUserName]=@NickName"
            cm.ExecuteNonQuery()
            cm.CommandText = " select Id from [User] " & _
                         " where [NickName]= @NickName"
            Dim res As Object = cm.ExecuteScalar
            If IsDBNull(res) Then
                Return "no Saved"
            Else

                ' The level is read with a second scalar query on the same command and parameter.
                cm.CommandText = " select iLevel from [User] where [NickName]= @NickName"
                Return res.ToString & "~" & chUserName & "~" & cm.ExecuteScalar.ToString
            End If
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Changes the level of the user matched by name. It returns "Id~NAME~level" using the level
    ''' passed in, not one read back.
    ''' </summary>
    Public Overloads Function Update(ByVal chUserName As String, ByVal iLevel As enmSecurityUserLevel)
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        chUserName = LTrim(RTrim(UCase(chUserName)))
        If m_cn Is Nothing Then Return "no Connection"
        Dim chCommand As String = " UPDATE [dbo].[User] " & _
         " SET [NickName]=@NickName, [iLevel]= " & CInt(iLevel) & " WHERE [NickName] = @NickName"
        Dim cm As New SqlClient.SqlCommand(chCommand, m_cn)
        cm.Parameters.AddWithValue("@NickName", chUserName)
        Try
            cm.ExecuteNonQuery()
            cm.CommandText = "UPDATE [dbo].[tblIMS_Personnel] set [chUserName]=@NickName where [chUserName]=@NickName"
            cm.ExecuteNonQuery()

            cm.CommandText = " select Id from [User]" & _
                             " where NickName = @NickName"
            Dim res As Object = cm.ExecuteScalar
            If IsDBNull(res) Then
                Return "no Saved"
            Else

                Return res.ToString & "~" & chUserName & "~" & CInt(iLevel)
            End If
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Deletes the [User] row, then returns whatever clsSecurityObjects.Delete gives for the same
    ''' Id. The two steps are not in a transaction, so if the second fails, the user row is already
    ''' removed.
    ''' </summary>
    Public Function Delete(ByVal iId As String) As String
        Dim ch As String = "Delete from [User] where Id = @Id"
        m_cn = m_sql.SimpleConnectToDB(m_cn)
        If m_cn Is Nothing Then Return "no connection"

        Try
            Dim cm As New SqlClient.SqlCommand(ch, m_cn)
            cm.Parameters.AddWithValue("@Id", iId)
            cm.ExecuteNonQuery()
            Dim clsSecurityObject As New clsSecurityObjects
            Return clsSecurityObject.Delete(iId)
        Catch ex As Exception
            Return ex.Message
        End Try


    End Function

    Public Function ComparationPureAndOrig(ByRef chPureOldPass As String, ByVal chOriginalHachedPass As String) As Boolean
        Return clsHSA.VerifyHash(chPureOldPass, "SHA256", chOriginalHachedPass)
    End Function
    ''' <summary>
    ''' Returns the stored level, or Custom on DBNull or error. When no row exists, ExecuteScalar
    ''' yields Nothing, which bypasses the DBNull check and converts to the enum's zero value.
    ''' </summary>
    Public Function GetAccessLevel(ByVal iId As String) As enmSecurityUserLevel
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cm As New SqlClient.SqlCommand("Select iLevel From [User] Where Id = @Id", m_cn)
            cm.Parameters.AddWithValue("@Id", iId)
            Dim res As Object = cm.ExecuteScalar
            If IsDBNull(res) Then Return enmSecurityUserLevel.Custom
            Return CType((res), enmSecurityUserLevel)
        Catch ex As Exception
            Return enmSecurityUserLevel.Custom
        Finally
            ' Unlike most methods here, this one closes the shared connection afterwards. The
            ' inner Try absorbs a failure when m_cn is Nothing.
            Try
                m_cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function
    ''' <summary>
    ''' Returns the nickname for an Id, with "3" returned on DBNull or error. A missing row gives
    ''' Nothing, because ExecuteScalar returns Nothing rather than DBNull.
    ''' </summary>
    Public Function GetUserName(ByVal iId As String) As String
        Try
            m_cn = m_sql.SimpleConnectToDB(m_cn)
            Dim cm As New SqlClient.SqlCommand("Select NickName From [User] Where Id = @Id", m_cn)
            cm.Parameters.AddWithValue("@Id", iId)
            Dim res As Object = cm.ExecuteScalar
            If IsDBNull(res) Then Return "3"
            Return res
        Catch ex As Exception
            Return "3"
        Finally
            Try
                m_cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function
    ''' <summary>
    ''' A node built during the user walk, holding the space-stripped nickname and Id. The code
    ''' shown never adds to child.
    ''' </summary>
    Public Class TUserObject
        Public chName As String
        Public iId As Int32
        Public child As New ArrayList
    End Class
    ''' <summary>
    ''' Users keyed by chName, which makes Contains(name) the duplicate test used by the walk. Add
    ''' throws when the name is already present.
    ''' </summary>
    Public Class clsAllUsers
        Inherits KeyedCollection(Of String, TUserObject)
        Protected Overrides Function GetKeyForItem(ByVal item As TUserObject) As String
            Return item.chName
        End Function
    End Class
End Class
