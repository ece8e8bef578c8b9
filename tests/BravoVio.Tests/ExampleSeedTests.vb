Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports Xunit

' The example seed (112_BravoVio/example/seed.cs) on the stand-in at 127.0.0.1:1433, where README runs it.
Public Class ExampleSeedTests
    Shared ReadOnly Bin As String = Path.GetDirectoryName(GetType(ExampleSeedTests).Assembly.Location)
    Const Server As String = "Data Source=127.0.0.1;User ID=sa;Password=sa;Initial Catalog="

    Shared Function Seed(ByRef sOut As String) As Integer
        Dim p As Process = Process.Start(New ProcessStartInfo("csharp", "-r:System.Data.dll -r:bin/DalteZa.dll 112_BravoVio/example/seed.cs") With {
            .WorkingDirectory = Path.GetDirectoryName(Bin), .UseShellExecute = False, .RedirectStandardOutput = True})
        sOut = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return p.ExitCode
    End Function

    Shared Function Run(ByVal sDb As String, ByVal sSQL As String) As Object
        Using c As New SqlConnection(Server & sDb)
            c.Open()
            Return New SqlCommand(sSQL, c).ExecuteScalar()
        End Using
    End Function

    ' Refused before TelsaServer's setup; after it (ElriRix.sql and the import of its data, as the setup runs them) admin / admin1 logs in
    ' and the options row, the own company 2, one store and the admin's customer-ownership access are there.
    <Fact>
    Public Sub Seed_RefusesBeforeTelsaServersSetupAndFillsElriRixAfterIt()
        Try
            Run("master", "DROP DATABASE ElriRix")
        Catch ex As SqlException
        End Try
        Dim sOut As String = ""
        Assert.Equal(1, Seed(sOut))
        Assert.Contains("TelsaServer", sOut)
        Dim sDb As String = "master"
        For Each sBatch As String In Split(File.ReadAllText(Path.Combine(Bin, "Scripts", "ElriRix", "ElriRix.sql")), "GO")
            If sBatch.ToUpper().Contains("USE [") Then sDb = Split(Trim(sBatch), " ")(1).Trim("["c, "]"c, vbCr, vbLf) Else If Trim(sBatch) <> "" Then Run(sDb, sBatch)
        Next
        Call New TFImportExport2Xml.clsImport(False).ImportListOfFile(Server & "ElriRix", Directory.GetFiles(Path.Combine(Bin, "Xml", "Table2XML", "ElriRix")), False, False, False)
        For i As Integer = 1 To 300 ' the import runs on its own thread; the setup waits for [User] as this does
            If CInt(Run("ElriRix", "select count(*) from [User]")) > 0 And CInt(Run("ElriRix", "select count(*) from TelsaFrameWork")) > 0 Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(0, Seed(sOut))
        Dim f As New NorvivexLogIn.frmConnect(New Windows.Forms.Label)
        f.txtServer.Text = "127.0.0.1" : f.txtDB.Text = "ElriRix" : f.txtUser.Text = "admin" : f.txtPassword.Text = "admin1"
        Assert.True(f.LogIn())
        Assert.Equal("1|1|1|1|1", String.Join("|", Run("ElriRix", "select count(*) from tblIMS_Options"), Run("ElriRix", "select iPNo from tblIMS_Personnel where iUserId=1"),
                                             Run("ElriRix", "select count(*) from tblIMS_CompanyPerson where iId=2 and bC=1"), Run("ElriRix", "select count(*) from tblSTORE_DynamicStores"),
                                             Run("ElriRix", "select count(*) from tblIMS_PersonnelAccess a inner join tblIMS_Tables t on t.iId=a.iFormId where a.iUserId=1 and t.chEFormName='frmQuarantine'")))
    End Sub
End Class
