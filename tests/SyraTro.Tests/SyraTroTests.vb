Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports Xunit

' Needs the SQL Server stand-in on 127.0.0.1:1433 (.ci/test starts it). The updater works in the
' folder and under the product name of the entry program, here the test runner.
Public Class SyraTroTests
    Shared ReadOnly Db As String = "SyraTro" & Guid.NewGuid().ToString("N")
    Shared ReadOnly Cnn As String = "server=127.0.0.1;database=" & Db & ";user id=sa;password=sa;Encrypt=false"

    Private Shared Function Version(ParamArray children As String()) As String
        Return "<NorvivexVersion>" & String.Concat(children.Select(Function(c)
                   Dim p = c.Split("|"c)
                   Return "<Child><Name>" & p(0) & "</Name><Version>" & p(1) & "</Version><Kind>" & p(2) &
                          "</Kind><Note/>" & p(3) & "</Child>"
               End Function)) & "</NorvivexVersion>"
    End Function

    <Fact>
    Public Sub UpdateWritesTheBatchForChangedProgramsOnly()
        Dim host = Assembly.GetEntryAssembly()
        Dim product = host.GetCustomAttribute(Of AssemblyProductAttribute)()?.Product
        Dim appDir = Path.GetDirectoryName(host.Location)
        Dim share = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(share, "setup", product))
        File.WriteAllText(Path.Combine(share, "setup", product, "Version.xml"), Version(
            "Setup|1|Setup|", "App|2|Exe|<File>App.exe</File><Folder>Reports</Folder>", "Low|2|LowLevelDLL|<File>low.dll</File>"))
        File.WriteAllText(Path.Combine(appDir, "Version.xml"), Version("Setup|1|Setup|", "App|1|Exe|", "Low|1|LowLevelDLL|"))
        Using c As New SqlConnection(Cnn.Replace(Db, "master"))
            c.Open()
            Call New SqlCommand("create database " & Db, c).ExecuteNonQuery()
            c.ChangeDatabase(Db)
            Dim cmd As New SqlCommand("create table ProjectManagerGeneralSetting (name nvarchar(200), Type int); insert into ProjectManagerGeneralSetting (name, Type) values (@p, 3)", c)
            cmd.Parameters.AddWithValue("@p", share)
            cmd.ExecuteNonQuery()
        End Using

        Dim asked As String = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                   asked = box.Text
                                   box.Controls.OfType(Of Button)().First(Function(b) b.Text.Contains("Yes")).PerformClick()
                               Next
                           End Sub
        t.Start()
        Try
            Try
                Call New SyraTro.ClsAutoUpdater With {.Cnn = Cnn}.Update()
            Catch ex As System.ComponentModel.Win32Exception
                ' Starting the .bat needs Windows.
            End Try
            Assert.Equal(" نسخه جدید ", asked)
            Dim bat = File.ReadAllText(Path.Combine(appDir, "Version.bat"))
            Assert.Contains("TaskKill /IM " & product & ".exe /F", bat)
            Assert.Contains("Copy  """ & share & "\setup\" & product & "\App.exe""   """ & appDir & "\TempApp.exe"" /y", bat)
            Assert.Contains("rename   ""TempReports""    ""Reports""", bat)
            Assert.DoesNotContain("low.dll", bat)
            Dim local As New XmlDocument()
            local.Load(Path.Combine(appDir, "Version.xml"))
            Assert.Equal({"1", "2", "1"}, local.SelectNodes("//Version").Cast(Of XmlNode)().Select(Function(n) n.InnerText))
        Finally
            t.Dispose()
            File.Delete(Path.Combine(appDir, "Version.xml"))
            File.Delete(Path.Combine(appDir, "Version.bat"))
            If Directory.Exists(Path.Combine(appDir, "AutoUpdater")) Then Directory.Delete(Path.Combine(appDir, "AutoUpdater"), True)
        End Try
    End Sub

    ' Eleven programs, the first changed and the eleventh new: each change is listed once and the
    ' update is offered (here declined).
    <Fact>
    Public Sub UpdateOffersChangesOfElevenPrograms()
        Dim host = Assembly.GetEntryAssembly()
        Dim product = host.GetCustomAttribute(Of AssemblyProductAttribute)()?.Product
        Dim appDir = Path.GetDirectoryName(host.Location)
        Dim share = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim others = Enumerable.Range(2, 9).Select(Function(k) "P" & k & "|1|Exe|").ToArray()
        Directory.CreateDirectory(Path.Combine(share, "setup", product))
        File.WriteAllText(Path.Combine(share, "setup", product, "Version.xml"), Version({"Setup|2|Setup|"}.Concat(others).Concat({"New|1|Exe|<File>New.exe</File>"}).ToArray()))
        File.WriteAllText(Path.Combine(appDir, "Version.xml"), Version({"Setup|1|Setup|"}.Concat(others).ToArray()))
        Dim db2 = Db & "b"
        Using c As New SqlConnection(Cnn.Replace(Db, "master"))
            c.Open()
            Call New SqlCommand("create database " & db2, c).ExecuteNonQuery()
            c.ChangeDatabase(db2)
            Dim cmd As New SqlCommand("create table ProjectManagerGeneralSetting (name nvarchar(200), Type int); insert into ProjectManagerGeneralSetting (name, Type) values (@p, 3)", c)
            cmd.Parameters.AddWithValue("@p", share)
            cmd.ExecuteNonQuery()
        End Using

        Dim asked As String = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                   asked = box.Text
                                   box.Controls.OfType(Of Button)().First(Function(b) b.Text.Contains("No")).PerformClick()
                               Next
                           End Sub
        t.Start()
        Try
            Call New SyraTro.ClsAutoUpdater With {.Cnn = Cnn.Replace(Db, db2)}.Update()
            Assert.Equal(" نسخه جدید ", asked)
        Finally
            t.Dispose()
            File.Delete(Path.Combine(appDir, "Version.xml"))
            If Directory.Exists(Path.Combine(appDir, "AutoUpdater")) Then Directory.Delete(Path.Combine(appDir, "AutoUpdater"), True)
        End Try
    End Sub

    ' A timer tick whose check fails (here: no update setting in the database) is left to the next
    ' tick; an exception on the timer's thread would end the whole program. The check itself gets the
    ' query's error, not Nothing in place of the data.
    <Fact>
    Public Sub TickWithoutUpdateSettingDoesNotThrow()
        Dim updater As New SyraTro.ClsAutoUpdater With {.Cnn = Cnn.Replace(Db, "master")}
        Assert.Null(Record.Exception(Sub() updater.TimerTask(New SyraTro.ClsAutoUpdater.TimerObjClass())))
        Assert.Throws(Of SqlException)(Function() updater.Update())
    End Sub
End Class
