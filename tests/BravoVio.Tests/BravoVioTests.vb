Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports BravoVio
Imports Xunit

' Needs the SQL Server stand-in on 127.0.0.1:1433 and a display (xvfb-run).
Public Class BravoVioTests
    Shared ReadOnly sDb As String = "BravoVioTest" & DateTime.Now.Ticks
    Shared ReadOnly s As String = "Data Source=127.0.0.1;Initial Catalog=" & sDb & ";User ID=ali;Password=pw1"
    Shared bReady As Boolean

    Shared Sub Run(ByVal sSQL As String, Optional ByVal sCon As String = Nothing)
        Using c As New SqlConnection(If(sCon, s))
            c.Open()
            Call New SqlCommand(sSQL, c).ExecuteNonQuery()
        End Using
    End Sub

    ' The program's own table creation, then BravoVio.sql and two users (1 ali/pw1, 2 reza/pw2).
    Public Sub New()
        If bReady Then Exit Sub
        Run("CREATE DATABASE " & sDb, Replace(s, sDb, "master"))
        Call New DalteZa.clsCreateTables().Create_Tables(0, s)
        For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(BravoVioTests).Assembly.Location), "BravoVio.sql")), vbLf & "GO")
            If Trim(sBatch) <> "" AndAlso InStr(sBatch, "CREATE") > 0 Then Run(Mid(sBatch, InStr(sBatch, "CREATE")))
        Next
        For Each u In {New Object() {1, "ali", "pw1", "Ali", "Ahmadi"}, New Object() {2, "reza", "pw2", "Reza", "Rezaei"}}
            Run("insert into [User] (Id,NickName,Password) values (" & u(0) & ",'" & u(1) & "','" & u(2) & "')")
            Run("insert into tblIMS_Personnel (iUserId,bActive) values (" & u(0) & ",1)")
            Run("insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bDelete) values (" & u(0) & ",1,'" & u(3) & "','" & u(4) & "',0)")
        Next
        bReady = True
    End Sub

    Function LogIn(ByVal sUser As String, ByVal sPwd As String, ByVal lbl As Label) As Boolean
        Dim f As New NorvivexLogIn.frmConnect(lbl)
        f.txtServer.Text = "127.0.0.1" : f.txtDB.Text = sDb : f.txtUser.Text = sUser : f.txtPassword.Text = sPwd
        Return f.LogIn()
    End Function

    <Fact>
    Public Sub LogIn_AcceptsUserOfUserTable_AndSplashFillsGlobals()
        Dim lbl As New Label
        Assert.True(LogIn("ali", "pw1", lbl))
        Assert.Equal(1, lbl.Tag)
        Dim f() As String = Split(lbl.Text, "|")
        Assert.Equal({"1", "ali", "127.0.0.1", "pw1"}, {f(0), f(2), f(3), f(4)})

        Dim splash As New SplashScreen1
        splash.Copyright.Text = lbl.Text : splash.Copyright.Tag = lbl.Tag
        splash.GetType().GetMethod("Timer4_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(splash, {Nothing, EventArgs.Empty})
        Assert.Equal(1, iUserId)
        Assert.Equal("Ali Ahmadi", chUserName)
        Assert.Equal("pw1", sUserPasswordDll)
        Assert.True(clsMain.g_mdi.Visible)
        clsMain.g_mdi.Timer2.Stop()
        clsMain.g_mdi.Hide()
    End Sub

    <Fact>
    Public Sub LogIn_RefusesWrongPasswordAndUnknownUser()
        Dim lbl As New Label
        Assert.False(LogIn("ali", "wrong", lbl))
        Assert.False(LogIn("nobody", "pw1", lbl))
        Assert.Null(lbl.Tag)
    End Sub

    <Fact>
    Public Sub Msg_SaveThenLoadForReceiver()
        sConnect = s : iUserId = 1
        Assert.Equal("Z", New clsMsg().Save(1, s, "1403/01/01", "1403/12/29", "meeting at ten", 1, 2, 0))
        Dim sRes As String = New clsMsg().Load("1403/06/01", 2, 0)
        Assert.Contains("|Ali  Ahmadi|Reza  Rezaei|meeting at ten|", sRes)
        Assert.Equal("Z1", New clsMsg().Load("1404/06/01", 2, 0))
    End Sub

    <Fact>
    Public Sub Note_SaveThenLoadOnlyOwnNotes()
        iUserId = 1
        Dim iId = New clsNote().Save(1, s, "Monday", "1403/06/01", "call the bank")
        Assert.NotEqual("Error", iId)
        Assert.Equal(iId & "|Monday|1403/06/01|call the bank~", New clsNote().Load(1, s))
        Assert.Equal("", New clsNote().Load(2, s))
    End Sub
End Class
