Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' Needs a display (xvfb-run), dotnet (its own SQL Server stand-in, since the code reads the schema from the
' database ElriRix) and Debian's python3-pyftpdlib (the FTP server it starts on a free port).
Public Class MineVioTests
    Shared ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "MineVioTest" & Guid.NewGuid.ToString("N"))).FullName

    Shared Function Start(ByVal sFile As String, ByVal sArgs As String) As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim iPort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim p As Process = Process.Start(New ProcessStartInfo(sFile, sArgs.Replace("{port}", iPort)) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() p.Kill()
        For i As Integer = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", iPort)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(200)
            End Try
        Next
        Return iPort
    End Function

    <Fact>
    Public Sub Update_WritesTheMdbFromTheDatabase_AndUploadsTheSite()
        Environment.SetEnvironmentVariable("SQLSERVER_PORT", Start("dotnet", Path.Combine(Path.GetDirectoryName(GetType(MineVioTests).Assembly.Location), "SqlServer", "SqlServer.dll") & " " & Dir & "/sql {port}"))
        Dim cs As String = OfficeDb.Create("ElriRix")
        Directory.CreateDirectory(Dir & "/data/product")
        File.WriteAllText(Dir & "/data/product/a.png", "png")
        OfficeDb.Run(cs, "insert into tblIMS_Version (iId,chProjectName,chFilePath) values (2,'IMS','" & Dir & "/data/')")
        OfficeDb.Run(cs, "insert into tblIMS_GroupComponentProduct (iId,chName,iParentId,iType,bActive,iPrice,bService,bWebShow,chPic1,chPic2,chNote) values (1,'Phone',0,1,1,100,0,1,'a.png','','it''s new'),(2,'Hidden',0,1,1,5,0,0,'','','')")
        OfficeDb.Run(cs, "insert into tblIMS_WebInf1 (iId,iProductId,chNote) values (1,1,'note')")
        ' A product whose first picture and a work whose file are missing, each before one that is there.
        File.WriteAllText(Dir & "/data/product/b.png", "png b")
        File.WriteAllText(Dir & "/data/c.txt", "work file")
        OfficeDb.Run(cs, "insert into tblIMS_GroupComponentProduct (iId,chName,iParentId,iType,bActive,iPrice,bService,bWebShow,chPic1,chPic2,chNote) values (3,'Old',0,1,1,5,0,0,'gone.png','b.png','')")
        OfficeDb.Run(cs, "insert into tblIMS_Work (iId,iRow,iUserId,chWorkTime,dWork,iPId,chDes,iCPId,bDelete,chDay,bFinish,chAlarmDate,chWorkDate,bSee,CallId,chFilePath,bAlarmSee,chAlarmTime,chKartablCd,iCartablId,SerialNumber,ProductId) values " &
                     "(1,1,1,'10:00','2024-03-20',1,'old',1,0,'x',0,'','1403/01/01',0,'','lost.txt',0,'','',1,'',0),(2,1,1,'10:00','2024-03-20',1,'new',1,0,'x',0,'','1403/01/01',0,'','c.txt',0,'','',1,'',0)")
        Directory.CreateDirectory(Dir & "/ftp")
        Dim sHost As String = "127.0.0.1:" & Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p {port} -w -d " & Dir & "/ftp -u web -P pw")

        Dim f As New MineVio.frmWebsiteUpdate(cs, 1, "")
        f.Show()
        OfficeDb.Ctl(f, "txtHost").Text = sHost
        OfficeDb.Ctl(f, "txtUser").Text = "web"
        OfficeDb.Ctl(f, "txtPassword").Text = "pw"
        Dim lst As ListBox = OfficeDb.Ctl(f, "lstReport")
        Dim update As Action = Sub() Assert.Equal(0, OfficeDb.WithMessages(Sub()
                                                                                 OfficeDb.Ctl(f, "btnUpdate").PerformClick()
                                                                                 Dim t As Date = Now.AddSeconds(120)
                                                                                 While Not OfficeDb.Ctl(f, "btnUpdate").Enabled And Now < t
                                                                                     Application.DoEvents() : Thread.Sleep(20)
                                                                                 End While
                                                                             End Sub))
        update()
        Assert.Equal(18, lst.Items.Count)
        Assert.Equal("png", File.ReadAllText(Dir & "/ftp/IMSImages/a.png"))
        Assert.Equal("png b", File.ReadAllText(Dir & "/ftp/IMSImages/b.png"))
        Assert.Equal("work file", File.ReadAllText(Dir & "/ftp/CartablFiles/c.txt"))
        Dim ds As New DataSet
        ds.ReadXml(Dir & "/ftp/App_Data/NorvivexWebDatabase.mdb")
        Assert.Equal("Phone", ds.Tables("tblIMS_GroupComponentProduct").Rows.Cast(Of DataRow).Single()("chName"))
        Assert.Equal(True, ds.Tables("tblIMS_GroupComponentProduct").Rows(0)("bWebShow"))
        Assert.Equal("it's new", ds.Tables("tblIMS_GroupComponentProduct").Rows(0)("chNote"))
        Assert.Equal("note", ds.Tables("tblIMS_WebInf1").Rows(0)("chNote"))
        Assert.Equal(0, ds.Tables("tblIMS_Cartabl").Rows.Count)

        ' A second run makes the file anew and uploads it over the site already there.
        OfficeDb.Run(cs, "update tblIMS_GroupComponentProduct set chName='Phone 2' where iId=1")
        update()
        Assert.Equal(18, lst.Items.Count)
        ds = New DataSet
        ds.ReadXml(Dir & "/ftp/App_Data/NorvivexWebDatabase.mdb")
        Assert.Equal("Phone 2", ds.Tables("tblIMS_GroupComponentProduct").Rows.Cast(Of DataRow).Single()("chName"))
        f.Close()
    End Sub
End Class
