Imports LordeNix
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run) for the message boxes.
Public Class LordeNixTests
    Shared ReadOnly Cs As String = RecorderDb.Create("LordeNixTest")

    Shared Function NewUser(ByVal sName As String, ByVal iLevel As enmSecurityUserLevel) As Integer
        Dim s As String = ""
        Assert.True(New clsSecurityManager().CreateUser(New TUserInfo With {.sUserName = sName, .sPassword = "pw", .iLevel = iLevel}, s))
        Return CInt(Split(s, "~")(0))
    End Function

    <Fact>
    Public Sub CreateUser_StoresAHash_AndInitUsersGivesTheLevelsRights()
        Dim sm As New clsSecurityManager
        Dim s As String = ""
        Assert.True(sm.CreateUser(New TUserInfo With {.sUserName = " admin ", .sPassword = "secret", .iLevel = enmSecurityUserLevel.Administrator}, s))
        Dim iId As Integer = CInt(Split(s, "~")(0))
        Assert.Equal(iId & "~ADMIN~2", s)
        Dim sHash As String = OfficeDb.Run(Cs, "select Password from [User] where Id=" & iId)
        Assert.NotEqual("secret", sHash)
        Assert.True(New clsUsers().ComparationPureAndOrig("secret", sHash))
        Assert.False(New clsUsers().ComparationPureAndOrig("secret1", sHash))
        Assert.Equal(1, OfficeDb.WithMessages(Sub() Assert.False(sm.CreateUser(New TUserInfo With {.sUserName = "Admin", .sPassword = "x"}, s))))

        Assert.True(sm.InitUsers(iId))
        Assert.Equal("ADMIN", sm.sUserName)
        Assert.True(sm.m_UserInfo.bAccessToDRecordsList AndAlso sm.m_UserInfo.bAccessToCreateUser)
        Dim g As New clsSecurityManager
        Assert.True(g.InitUsers(NewUser("guest", enmSecurityUserLevel.Guest)))
        Assert.Equal(enmSecurityUserLevel.Guest, g.m_UserInfo.iLevel)
        Assert.False(g.m_UserInfo.bAccessToRRecordsList)
        Assert.Equal(0, CInt(OfficeDb.Run(Cs, "select count(*) from [User] where" & g.GetSecurity())))
    End Sub

    <Fact>
    Public Sub CustomUser_GetsTheModesOfItsSecurityObjects_AndItsCartables()
        Dim iId As Integer = NewUser("custom", enmSecurityUserLevel.Custom)
        Dim so As New clsSecurityObjects
        Assert.EndsWith("|", so.Save("RecordsList", 1011, iId))
        Assert.Equal("z", so.Save(" recordslist ", 1101, iId))
        Assert.Equal(1, CInt(OfficeDb.Run(Cs, "select count(*) from tblSecurityObjects where iUserId=" & iId)))
        so.Save("Security", 100000, iId)
        so.Save("CARTABLS", 0, iId, "7~True~False~True~False|8~False~False~False~False")

        Dim sm As New clsSecurityManager
        Assert.True(sm.InitUsers(iId))
        Dim u As TUserInfo = sm.m_UserInfo
        Assert.Equal(enmSecurityUserLevel.Custom, u.iLevel)
        Assert.Equal({True, False, True, True}, {u.bAccessToRRecordsList, u.bAccessToWRecordsList, u.bAccessToDRecordsList, u.bAccessToPRecordsList})
        Assert.Equal({True, False}, {u.bAccessToCreateUser, u.bAccessToRemoveUser})
        Assert.True(u.bAccessToRFax)
        Assert.Equal(2, u.arCartabls.Count)
        Assert.True(sm.GetCartablAccessiblility("7").m_bDelete)
        Assert.Equal("ID <>  8", sm.GetAccessibleCartbale().Trim())
    End Sub

    <Fact>
    Public Sub ReloadedRights_KeepAChannelOff_AndDropARevokedCartable()
        Dim iId As Integer = NewUser("listener", enmSecurityUserLevel.Custom)
        Dim so As New clsSecurityObjects
        so.Save("CHANNELS", 0, iId, "srv~1~2~TRUE|srv~1~3~FALSE")
        so.Save("CARTABLS", 0, iId, "7~True~False~True~False")
        Dim sm As New clsSecurityManager
        ' The first login stores the channel list back with the looked-up ids.
        Assert.True(sm.InitUsers(iId))
        Assert.True(sm.InitUsers(iId))
        Assert.Equal({True, False}, sm.m_UserInfo.arChannels.Select(Function(c) c.m_bActive))

        so.Save("CARTABLS", 0, iId, "7~False~False~False~False")
        sm.GetUserAccesses(iId.ToString, sm.m_UserInfo)
        Assert.Equal(1, sm.m_UserInfo.arCartabls.Count)
        Assert.False(sm.GetCartablAccessiblility("7").m_bRead)
    End Sub

    <Fact>
    Public Sub IsAccessed_ComparesTheModesDigits()
        Assert.True(clsSecurityManager.IsAccessed(1325, enmSecurityAccessMod.Write))
        Assert.False(clsSecurityManager.IsAccessed(305, enmSecurityAccessMod.Write))
        Assert.False(clsSecurityManager.IsAccessed(5, enmSecurityAccessMod.Write))
        Assert.True(clsSecurityManager.IsAccessed(-1, enmSecurityAccessMod.CreateUser))
    End Sub

    <Fact>
    Public Sub AdminChangePass_StoresTheNewHash()
        Dim iId As Integer = NewUser("operator", enmSecurityUserLevel.Limited)
        Assert.Equal(1, OfficeDb.WithMessages(Sub() Assert.True(New clsSecurityManager().AdminChangePass("Operator", "new"))))
        Assert.True(New clsUsers().ComparationPureAndOrig("new", OfficeDb.Run(Cs, "select Password from [User] where Id=" & iId)))
    End Sub

    <Fact>
    Public Sub Connection_KeepsTheSharedString_AndOpensTheNamedDatabase()
        clsSQLConnection.sConnectionString = "x"
        Assert.Equal(Cs, clsSQLConnection.sConnectionString)
        Dim cn As SqlClient.SqlConnection = Nothing
        cn = New clsSQLConnection().SimpleConnectToDB(cn, "master")
        Assert.Equal("master", cn.Database)
        cn.Close()
    End Sub
End Class
