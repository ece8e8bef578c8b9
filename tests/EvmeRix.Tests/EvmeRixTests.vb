Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports EvmeRix
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class EvmeRixTests
    Shared ReadOnly Port As String = If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433")
    Shared ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "EvmeRixTest" & Guid.NewGuid.ToString("N"))).FullName

    ' Runs a wizard as the user would: the file picked in its dialog, Next, Finish; waits for its worker and closes its message.
    Shared Sub RunWizard(ByVal f As Form, ByVal sDialog As String, ByVal sWorker As String, ByVal sFile As String, ByVal sDb As String)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        WabManager.Login = "User ID=sa;Password=sa;Encrypt=false;Initial Catalog=" & sDb
        f.Show()
        f.GetType().GetProperty(sDialog, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f).FileName = sFile
        Dim bDone As Boolean = False
        AddHandler CType(f.GetType().GetProperty(sWorker, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), System.ComponentModel.BackgroundWorker).RunWorkerCompleted, Sub() bDone = True
        OfficeDb.Ctl(f, "txtWabFile").Text = sFile
        OfficeDb.Ctl(f, "btnNext").PerformClick()
        Assert.Equal(1, OfficeDb.WithMessages(Sub()
                                                  OfficeDb.Ctl(f, "btnFinish").PerformClick()
                                                  Dim t As Date = Now.AddSeconds(60)
                                                  While Not bDone And Now < t
                                                      Application.DoEvents() : Thread.Sleep(20)
                                                  End While
                                              End Sub))
        f.Close()
    End Sub

    <Fact>
    Public Sub Export_WritesCompaniesAndPersons_ImportBringsThemBack()
        Dim cs As String = OfficeDb.Create("EvmeRixTest")
        OfficeDb.Run(cs, "insert into tblIMS_City (iCd,chDes) values (9001,'Tehran9')")
        OfficeDb.Run(cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,chAddress,chE_Mail,chTel1,chTel2,chTel3,iCJobGroupCd,iCityCd,iPJobTitleCd,iCId,bC,bDelete) values " &
                     "(1,1,'Acme','','Azadi 5','info@acme','021','022','',-1,9001,-1,0,1,0),(2,1,'Ahmadi','Ali','','ali@acme','','','',-1,9001,-1,1,0,0),(3,1,'Karimi','Sara','','','0912','','',-1,-1,-1,0,0,0)")
        Dim sWab As String = IO.Path.Combine(Dir, "book.wab")
        RunWizard(New ExportWizard(Dir, "127.0.0.1," & Port), "sfdExport", "bkwExport", sWab, "EvmeRixTest")

        Dim wp As New clsWapWrapper
        Assert.True(wp.Open(sWab, ""))
        Assert.Equal(2, wp.ContactCount)
        Assert.Equal("Ali Ahmadi _Acme", wp(0).DisplayName)
        Assert.Equal("021,022", wp(0).BussinessTelephoneNumber)
        Assert.Equal("Tehran9", wp(0).BusinessCity)

        cs = OfficeDb.Create("EvmeRixTest2")
        RunWizard(New ImportWizard(Dir, "127.0.0.1," & Port, 7), "ofdlgImport", "bkwImport", sWab, "EvmeRixTest2")
        Assert.Equal(1, OfficeDb.Run(cs, "select count(*) from tblIMS_CompanyPerson where chName='Acme' and bC=1 and chTel1='021' and chTel2='022' and chAddress='Azadi 5' and iUserId=7 and iCityCd=(select iCd from tblIMS_City where chDes='Tehran9')"))
        Assert.Equal(1, OfficeDb.Run(cs, "select count(*) from tblIMS_CompanyPerson where chName='Ahmadi' and chPFName='Ali' and bC=0 and iCId=(select iId from tblIMS_CompanyPerson where chName='Acme')"))
        Assert.Equal(1, OfficeDb.Run(cs, "select count(*) from tblIMS_CompanyPerson where chName='Karimi' and chPFName='Sara' and bC=0 and iCId=0 and chTel1='0912'"))
    End Sub

    ' A person without a company is written without a first name too, with its job group as the job title.
    <Fact>
    Public Sub Export_WritesAPersonWithoutCompanyOrFirstName_WithItsJobGroup()
        Dim cs As String = OfficeDb.Create("EvmeRixTest4")
        OfficeDb.Run(cs, "insert into tblIMS_CJobGroup (iCd,chDes) values (9002,'Driver9')")
        OfficeDb.Run(cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,iCJobGroupCd,iCityCd,iPJobTitleCd,iCId,bC,bDelete) values (1,1,'Rezaei',NULL,9002,-1,-1,0,0,0)")
        Call New ExportWizard(Dir, "").Dispose()
        WabManager.Login = "User ID=sa;Password=sa;Encrypt=false;Initial Catalog=EvmeRixTest4"
        Dim m As New WabManager(1, 14030101) With {.LogFilePath = Dir}
        Assert.True(m.ConnectToSqlServer("127.0.0.1," & Port))
        Dim sWab As String = IO.Path.Combine(Dir, "persons.wab")
        m.Export(sWab)

        Dim wp As New clsWapWrapper
        Assert.True(wp.Open(sWab, ""))
        Assert.Equal(1, wp.ContactCount)
        Assert.Equal("Rezaei", wp(0).LastName)
        Assert.Equal("Driver9", wp(0).JobTitle)
    End Sub

    <Fact>
    Public Sub Import_SkipsOneLetterNames_MovesLongNumbersToTheNote_AndAsksBeforeAddingDuplicates()
        Dim cs As String = OfficeDb.Create("EvmeRixTest3")
        Dim sWab As String = IO.Path.Combine(Dir, "rules.wab")
        Dim wp As New clsWapWrapper
        wp.Open(sWab, "")
        wp.AddContact(New clsContact(0) With {.DisplayName = "X"}, "")
        wp.AddContact(New clsContact(0) With {.DisplayName = "Sara Karimi", .FirstName = "Sara", .LastName = "Karimi", .HomeTelephoneNumber = "111, 222,123456789012345678901"}, "")
        wp.AddContact(New clsContact(0) With {.DisplayName = "(Beta)", .CompanyName = "Beta"}, "")
        wp.AddContact(New clsContact(0) With {.DisplayName = "Karimi"}, "")
        wp.Close()

        Call New ImportWizard(Dir, "").Dispose()
        WabManager.Login = "User ID=sa;Password=sa;Encrypt=false;Initial Catalog=EvmeRixTest3"
        Dim m As New WabManager(1, 14030101) With {.LogFilePath = Dir}
        Assert.True(m.ConnectToSqlServer("127.0.0.1," & Port))
        ' "Karimi" alone matches Sara Karimi: the question is asked once, and closing it refuses this and later ones.
        Assert.Equal(1, OfficeDb.WithMessages(Sub()
                                                  m.Import(sWab)
                                                  m.Import(sWab)
                                              End Sub))
        Assert.Equal(2, OfficeDb.Run(cs, "select count(*) from tblIMS_CompanyPerson where bDelete=0"))
        Assert.Equal(1, OfficeDb.Run(cs, "select count(*) from tblIMS_CompanyPerson where chName='Beta' and bC=1"))
        Assert.Equal(1, OfficeDb.Run(cs, "select count(*) from tblIMS_CompanyPerson where chName='Karimi' and chTel1='111' and chTel2='222' and chTel3='' and chNote like '%HomeNumber: 123456789012345678901%'"))
        Assert.Contains(m.mproccessed.ToArray(), Function(r) CType(r, ImportReport).Description = "Groups not imported")
        Assert.Equal(4, m.mproccessed.ToArray().Count(Function(r) CType(r, ImportReport).Description = " Alreay added to the database"))
    End Sub
End Class
