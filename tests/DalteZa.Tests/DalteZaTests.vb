Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports DalteZa
Imports DalteZa.Tests.OfficeDb
Imports Xunit

' Needs the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) and a display (xvfb-run).
' An empty database, the program's own tables (clsCreateTables), [User] as BravoVio.sql has it and DalteZa.sql.
Public Class DalteZaDb
    Public Shared ReadOnly Cs As String = OfficeDb.Create("DalteZaTest", "ObraRix.sql")
    Public ReadOnly Created As String = OfficeDb.Created
End Class

Public Class DalteZaTests
    Implements IClassFixture(Of DalteZaDb)
    Shared ReadOnly Cs As String = DalteZaDb.Cs
    ReadOnly db As DalteZaDb

    Public Sub New(ByVal d As DalteZaDb)
        db = d
    End Sub

    Shared Function NewUser(ByVal iId As Integer, ByVal sNick As String, ByVal sPass As String, ByVal bActive As Integer) As String
        Return New clsPersonnel().Save(iId, Cs, "dad", "1", "2", 13500101, sNick, sPass, 0, bActive, "", iId, 0, 0)
    End Function

    <Fact>
    Public Sub CreateTables_BuildsEmptyDatabaseOnceAndSeedsFormRegistry()
        Assert.Contains("جدول خطاها|", db.Created)
        Dim t As New clsCreateTables
        Assert.Equal("", t.tblExist(0, Cs))
        Assert.Equal("", t.Create_Tables(0, Cs))
        Dim sForms As String = New clsPersonnelAccess().Load_Tables(0, Cs)
        Assert.Contains("|frmError|", sForms)
    End Sub

    <Fact>
    Public Sub CdDes_SavesNewCodesRefusesDuplicateAndLoads()
        Dim c As New cls_CdDes
        Dim iCd = c.Save(1, Cs, "tblIMS_PJobTitle", "Manager")
        Assert.Equal(iCd + 1, New cls_CdDes().Save(1, Cs, "tblIMS_PJobTitle", "Clerk"))
        Assert.Equal("Z2", New cls_CdDes().Save(1, Cs, "tblIMS_PJobTitle", "Manager"))
        Assert.Contains(iCd & "|Manager~", New cls_CdDes().Load(1, Cs, "tblIMS_PJobTitle"))
    End Sub

    <Fact>
    Public Sub Login_ByNickNameAndPassword()
        Assert.Equal("Z", NewUser(5, "ali", "pw", 1))
        Assert.Equal("ali", NewUser(9, "ali", "x", 1))
        Assert.Equal("Z", NewUser(7, "old", "pw", 0))
        Dim l As New clsLogin
        Assert.Equal("5", l.Search(0, Cs, "ali", "pw"))
        Assert.Equal("Z1", l.Search(0, Cs, "ali", "wrong"))
        Assert.Equal("Z3", l.Search(0, Cs, "old", "pw"))
    End Sub

    <Fact>
    Public Sub Personnel_ListsAndLoadsStaffWithoutTheirPasswords()
        NewUser(10, "mina", "secret", 1)
        Call New clsGenaral().ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName) values (0,10,'Mina','Rad')")
        Dim r() As String = Split(New clsPersonnel().Personnel(0, Cs, 1, " and P.iUserId=10"), "|")
        Assert.Equal({"10", "mina", " ", "Mina Rad~"}, {r(0), r(5), r(6), r(11)})
        r = Split(New clsPersonnel().SearchiUserId(10, Cs, 10), "|")
        Assert.Equal({"10", "mina", ""}, {r(0), r(5), r(6)})
    End Sub

    <Fact>
    Public Sub PersonnelAccess_GrantsSavedRightsAndRefusesOthers()
        NewUser(6, "reza", "pw", 1)
        Dim g As New clsGenaral
        Dim iForm As String = g.GeneralQuery_asM(0, Cs, "select iId M from tblIMS_Tables where chEFormName='frmError'")
        Dim a As New clsPersonnelAccess
        Assert.Equal("Z", a.Save_UserAccess(6, Cs, iForm & "|2~"))
        Dim s As String = a.Search_ENameType(6, Cs)
        Dim iShown As Integer
        Assert.True(WithMessages(Function() a.Access(6, Cs, s, "frmError", "errors"), iShown))
        Assert.Equal("1", g.GeneralQuery_asM(0, Cs, "select count(*) M from tblIMS_Log where iUserId=6 and chFormName='frmError'"))
        Assert.True(a.AccessType(s, "frmError", 2))
        Assert.False(WithMessages(Function() a.AccessType(s, "frmError", 3), iShown))
        Assert.Equal(1, iShown)
        Assert.False(WithMessages(Function() a.Access(6, Cs, s, "frmOptions", "options"), iShown))
        Assert.Equal(1, iShown)
        g.ExecuteQuery(0, Cs, "update tblIMS_Personnel set bFullAccess=1 where iUserId=6")
        Assert.True(a.AccessType(a.Search_ENameType(6, Cs), "frmOptions", 3))
    End Sub

    <Fact>
    Public Sub Work_SaveThenLoadForUser()
        Call New clsGenaral().ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName) values (0,8,'Sara','Karimi')")
        Dim r() As String = Split(New clsWork().Save(8, Cs, 0, 8, "call supplier", 8, "1403/06/01", "", "", "", "", "", "SN1", ""), "|")
        Assert.Equal("Z", r(0))
        Dim s As String = New clsWork().Load(8, "", Cs, 0, 0, "")
        Assert.StartsWith(r(1) & "|0|" & Trim(r(3)) & "|1403/06/01|", s)
        Assert.Contains("|Sara Karimi|Sara Karimi|call supplier|Sara Karimi|", s)
        Assert.Equal("Z1", New clsWork().Load(99, "", Cs, 0, 0, ""))
    End Sub

    <Fact>
    Public Sub Cartabl_TreeShowsAllFoldersOrOnlyGrantedOnesWithStars()
        Dim c As New clsCartabl
        Dim iRoot As Integer = c.Save(1, Cs, "Inbox", 0, "", "0", "", "", 14030101, 0, 0, 0, "")
        Dim iChild As Integer = c.Save(1, Cs, "Urgent", iRoot, "", "255;0;0", "", "", 14030101, 0, 0, 0, "")
        Dim tv As New TreeView
        c.Fill_tvCartabl(-1, Cs, tv)
        Assert.Equal("Inbox", tv.Nodes(0).Text)
        Assert.Equal(Drawing.Color.FromArgb(255, 0, 0), tv.Nodes(0).Nodes(0).ForeColor)
        Call New clsGenaral().ExecuteQuery(0, Cs, "insert into tblIMS_PersonnelCartablAccess (iUserId,iCartablId,iAccessType) values (4," & iRoot & ",2)")
        c.Fill_tvCartabl(4, Cs, tv)
        Assert.Equal("Inbox  **", tv.Nodes(0).Text)
        Assert.Equal(0, tv.Nodes(0).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Calendar_CopiesFixedAndMovableOccasionsToNextYear()
        Dim g As New clsGenaral
        g.ExecuteQuery(0, Cs, "insert into tblIMS_Calendar (iId,chDate,chMDate,iYear,chDes,chSMS,bHoliday,bFix) values (1,'1402/01/01','2023/03/21',1402,'Nowruz','',1,1)")
        g.ExecuteQuery(0, Cs, "insert into tblIMS_Calendar (iId,chDate,chMDate,iYear,chDes,chSMS,bHoliday,bFix) values (2,'1402/05/10','2023/08/01',1402,'Ashura','',1,0)")
        ' The movable one: 1403/05/10 is 2024/07/31, 11 days back 2024/07/20 is 1403/04/30; no box stops the copy.
        Dim n As Integer
        Assert.Equal("Z", OfficeDb.WithMessages(Function() New clsCalendar().CalculateCAlendar(1, Cs, 1402, 1403, 14030101), n))
        Assert.Equal(0, n)
        Assert.Equal("1403/01/01|Nowruz~1403/04/30|Ashura~", g.GeneralQuery_asM(0, Cs, "select chDate M1,chDes M2 from tblIMS_Calendar where iYear=1403 order by chDate", 2))
        Assert.Equal("Z1", New clsCalendar().CalculateCAlendar(1, Cs, 1390, 1391, 13910101))
    End Sub

    <Fact>
    Public Sub Genaral_MaxNoQueriesAndLoggedError()
        Dim g As New clsGenaral
        Assert.Equal(1, g.MaxNo(0, Cs, "iId", "tblIMS_Meeting"))
        Assert.Equal("Z", g.ExecuteQuery(0, Cs, "insert into tblIMS_CityTelCd (iId,iMumCd,chTelCd,chDes) values (41,1,'021','Tehran')"))
        Assert.Equal(42, g.MaxNo(0, Cs, "iId", "tblIMS_CityTelCd"))
        Assert.Equal("021|Tehran~", g.GeneralQuery_asM(0, Cs, "select chTelCd M1,chDes M2 from tblIMS_CityTelCd", 2))
        Assert.Equal("Error", g.ExecuteQuery(3, Cs, "insert into tblNoSuchTable values (1)"))
        Assert.Equal("insert into tblNoSuchTable values (1)", g.GeneralQuery_asM(0, Cs, "select chSQL M from tblIMS_Error where iUserId=3"))
    End Sub

    <Fact>
    Public Sub Options_LoadGivesNewestRowOrEmpty()
        Dim o As New clsOptions
        Assert.Equal("", o.Load(0, Cs))
        Dim g As New clsGenaral
        g.ExecuteQuery(0, Cs, "insert into tblIMS_Options (iQDateNoCT0,iMaxQNo,sQAdminUserId,iMaxFixQNo) values (1,2,'3,4,',5)")
        g.ExecuteQuery(0, Cs, "insert into tblIMS_Options (iQDateNoCT0,iMaxQNo,sQAdminUserId,iMaxFixQNo) values (10,20,'30,',50)")
        Dim s() As String = Split(o.Load(0, Cs), "|")
        Assert.Equal(20, s.Length)
        Assert.Equal({"10", "20", "30,", "50"}, {s(0), s(5), s(7), s(19)})
    End Sub

    <Fact>
    Public Sub ConvertDate_RoundTrip()
        Dim c As New clsConvertDate
        Assert.Equal("1403/1/1", c.civil_persian(2024, 3, 20))
        Assert.Equal("2024/3/20", c.persian_civil(1403, 1, 1))
        Assert.Equal("1402/12/29", c.civil_persian(2024, 3, 19))
    End Sub

    <Fact>
    Public Sub ConnectDB_ConfigRoundTripAndConnectionTest()
        Dim c As New clsConnectDB
        Dim sDir As String = CurDir()
        ChDir(IO.Path.GetTempPath())
        Try
            c.Save("127.0.0.1", "DalteZaTest", "sa")
            Assert.Equal({"127.0.0.1", "DalteZaTest", "sa"}, {c.ConfigReadLine(3), c.ConfigReadLine(6), c.ConfigReadLine(9)})
        Finally
            ChDir(sDir)
        End Try
        Assert.Equal("Z", c.TestConnection(Cs))
        Assert.NotEqual("Z", c.TestConnection(Replace(Cs, "DalteZaTest", "NoSuchDb")))
    End Sub

    ' A connection another part takes while a library call runs (ElviZa's details worker beside its finance
    ' worker; here while Fill_dg binds its grid) stays the caller's own: the library call closes only its own.
    <Fact>
    Public Sub ConnectDB_CallersConnectionOutlivesALibraryCall()
        Dim dg As New DataGridView, cOwn As SqlConnection = Nothing
        AddHandler dg.DataSourceChanged, Sub() cOwn = New clsConnectDB().ConnectDB(Cs)
        Dim m As New clsIMS_Module
        m.Fill_dg(0, Cs, dg, "select 1 as n")
        Assert.Equal(Data.ConnectionState.Open, cOwn.State)
        cOwn.Close()
    End Sub

    ' A component given again for the same product keeps its one link; the id of that component comes back.
    <Fact>
    Public Sub GroupComponentProduct_ProductSaveKeepsOneLinkPerComponent()
        Assert.Equal("Z", New clsGroupComponentProduct().Product_Save(1, Cs, 30, "31|2~"))
        Assert.Equal("31", New clsGroupComponentProduct().Product_Save(1, Cs, 30, "31|5~"))
        Assert.Equal("1", New clsGenaral().GeneralQuery_asM(0, Cs, "select count(*) M from tblIMS_ProductComponentR where iProductId=30 and iComponentId=31"))
    End Sub

    ' A product priced in dollars (092) is stored at the rate that 065 sets; before any rate is set its save fails and is logged.
    <Fact>
    Public Sub GroupComponentProduct_DollarPriceIsStoredAtTheRate()
        Dim p As New clsGroupComponentProduct, g As New clsGenaral
        Dim iGroup = p.Save(1, Cs, "Parts", 0, 0, 0, 0, 0, 0, "", "", 0, 0)
        Assert.Equal("Error", p.Save(1, Cs, "Cable", iGroup, 3, 0, 0, 0, 0, "", "", 0, 12))
        g.ExecuteQuery(0, Cs, "update tblIMS_GroupComponentProduct set DollarPrice=50")
        Dim iId = p.Save(1, Cs, "Cable", iGroup, 3, 0, 0, 0, 0, "", "", 0, 12)
        Assert.Equal("600", g.GeneralQuery_asM(0, Cs, "select iPrice M from tblIMS_GroupComponentProduct where iId=" & iId))
    End Sub

    ' A requester's net sales of a solar month (091's pay slip) in the users' own culture, whose date format the server doesn't read.
    <Fact>
    Public Sub Store_SaleIsTheMonthsInputLessOutput()
        Dim g As New clsGenaral
        g.ExecuteQuery(0, Cs, "insert into tblSTORE_SellFacture (FactureNO,Title,IsDeleted,RequesterID) values (5,'فاکتور فروش',0,4)")
        For Each s In {"2024-04-22','Input',500", "2024-04-22','Output',120", "2025-03-20','Input',700"}
            g.ExecuteQuery(0, Cs, "insert into tblSTORE_FinanceForm (RelatedType,RelatedID,TotalCheque,TotalTransfer,FormDate,CallType,TotalCash) values ('فاکتور فروش',5,0,0,'" & s & ")")
        Next
        Dim c As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fa-IR")
        Try
            Assert.Equal("380", New clsStore().Sale(4, Cs, 1403, 2))
            ' 1403 is a leap year: its Esfand has a 30th day (2025-03-20).
            Assert.Equal("700", New clsStore().Sale(4, Cs, 1403, 12))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = c
        End Try
    End Sub

    ' A grid that Fill_dg has bound is bound again to the next query (090's personnel search), without a message.
    <Fact>
    Public Sub IMS_Module_FillDgRebindsAFilledGrid()
        Dim dg As New DataGridView
        Dim m As New clsIMS_Module
        Assert.Equal(0, OfficeDb.WithMessages(Sub() m.Fill_dg(0, Cs, dg, "select 1 as n")))
        Assert.Equal(0, OfficeDb.WithMessages(Sub() m.Fill_dg(0, Cs, dg, "select 2 as n")))
        Assert.Equal(2, CInt(dg.DataSource.Rows(0)("n")))
    End Sub
End Class
