Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in (port from SQLSERVER_PORT, default 1433) and a display (xvfb-run).
Public Class TelleBexTests
    Shared ReadOnly sBin As String = Path.GetDirectoryName(GetType(ZendeZa.clsXmlSearch).Assembly.Location)
    ReadOnly m_lstMessages As New List(Of String)

    Shared Function Ctl(frm As Form, sName As String) As Object
        Return frm.GetType().GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    ' Runs a; every modal window it opens is closed, a message box's text kept.
    Sub Run(a As Action)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   Dim fi = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If fi IsNot Nothing Then m_lstMessages.Add(fi.GetValue(f))
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        a()
        For i = 1 To 5 : Application.DoEvents() : Threading.Thread.Sleep(20) : Next
        t.Stop()
    End Sub

    <Fact>
    Public Sub LoginChecksThePasswordRemembersTheUserAndStopsAtTheLicence()
        Dim sXml As String = Path.Combine(sBin, "Config", "TelsaServer.xml")
        Dim arrXml As Byte() = If(File.Exists(sXml), File.ReadAllBytes(sXml), Nothing)
        Dim sServer As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";User ID=sa;Password=sa;Encrypt=false;"
        Dim sDb As String = "Telle" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim sConn As String = sServer & "Initial Catalog=" & sDb
        Dim sErr As String = ""
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(sServer & "Initial Catalog=master", "CREATE DATABASE " & sDb, sErr, "master"), sErr)
        Dim sUser As String = File.ReadAllLines(Path.Combine(sBin, "Scripts", "ElriRix", "ElriRix.sql")).First(Function(l) l.StartsWith("CREATE TABLE [dbo].[User]"))
        For Each sSql In {sUser, File.ReadAllText(Path.Combine(sBin, "DraleDor.sql")), "insert into [User] (Id, NickName, Password) values (1, 'Admin', '" & TelleBex.clsHSA.ComputeHash("secret", "SHA256", Nothing) & "'), (2, 'Old', 'plain')"}
            Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(sConn, sSql, sErr), sErr)
        Next
        Try
            Dim xs As New ZendeZa.clsXmlSearch
            Assert.True(xs.SetLastConnectionString(sConn, sErr) And xs.SetNorvivexUserName("", sErr), sErr)
            Dim frm As New TelleBex.frmTelleBex
            ' Closing the launcher ends the process; the test keeps its own.
            Dim key = GetType(Form).GetField("FormClosedEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim events = CType(GetType(Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), EventHandlerList)
            events.RemoveHandler(key, events(key))
            Run(AddressOf frm.Show)
            For i = 1 To 100
                If Ctl(frm, "cmbBoxUsers").Items.Count > 0 Then Exit For
                Application.DoEvents() : Threading.Thread.Sleep(50)
            Next
            Assert.Equal("Admin", Ctl(frm, "cmbBoxUsers").Text)

            Ctl(frm, "txtBoxPassword").Text = "wrong"
            Run(AddressOf Ctl(frm, "btnOk").PerformClick)
            Assert.Equal({"نام کاربری و یا رمز عبور صحیح نمی باشد."}, m_lstMessages)
            Assert.True(frm.Visible)

            ' A wrong password is refused against a stored one that is no hash, which stays as it is.
            Ctl(frm, "cmbBoxUsers").SelectedIndex = 1
            Ctl(frm, "txtBoxPassword").Text = "wrong"
            Run(AddressOf Ctl(frm, "btnOk").PerformClick)
            Assert.Equal(2, m_lstMessages.Count)
            Assert.True(frm.Visible)
            Using cn As New SqlClient.SqlConnection(sConn)
                cn.Open()
                Assert.Equal("plain", New SqlClient.SqlCommand("select Password from [User] where Id=2", cn).ExecuteScalar())
            End Using
            Ctl(frm, "cmbBoxUsers").SelectedIndex = 0

            Ctl(frm, "txtBoxPassword").Text = "secret"
            Run(AddressOf Ctl(frm, "btnOk").PerformClick)
            Assert.True(frm.IsDisposed OrElse Not frm.Visible)
            Assert.Equal("Admin", New ZendeZa.clsXmlSearch().GetNorvivexUserName())
        Finally
            If arrXml IsNot Nothing Then File.WriteAllBytes(sXml, arrXml)
        End Try
    End Sub
End Class
