Imports System.Reflection
Imports System.Windows.Forms
Imports TalleTor
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run). frmSNHistory's Load passes only behind the
' licence check (123), so the search runs on the form as constructed.
Public Class TalleTorTests
    Shared ReadOnly Cs As String = OfficeDb.Create("TalleTorTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw1", False)
        For Each sFile As String In {"ZalreVan.sql", "NordaVex.sql", "GarveRen.sql", "DaldeVo.sql"}
            For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(TalleTorTests).Assembly.Location), sFile)), vbLf & "GO")
                If InStr(sBatch, "CREATE") > 0 Then OfficeDb.Run(Cs, Mid(sBatch, InStr(sBatch, "CREATE")))
            Next
        Next
        OfficeDb.Run(Cs, "insert into tblSTORE_SellFacture (FactureNO,FormDate,Title) values (5,'2024-02-01',N'فاکتور خرید'),(6,'2024-03-01',N'فاکتور فروش'),(7,'2024-04-01',N'فاکتور فروش')")
        OfficeDb.Run(Cs, "insert into tblSTORE_SellFacturesDetails (ParentFactureID,StuffID,StuffSerialNO,StuffName,StuffCount,StuffRetCount) values (1,9,'SN1','Router',1,0),(2,9,'SN1','Router',1,0),(3,9,'SN1','Router',0,1)")
        OfficeDb.Run(Cs, "insert into tblSTORE_DynamicStoreIO (FType,IO) values (N'تعمیر',1)")
        OfficeDb.Run(Cs, "insert into tblSTORE_StoreIOFacture (FactureNO,FormDate,IOTypeID,IO) values (40,'2024-05-01',1,1)")
        OfficeDb.Run(Cs, "insert into tblSTORE_StoreIOFactureDetails (ParentFormID,StuffID,StuffSerialNO,StuffName) values (1,9,'SN1','Router')")
    End Sub

    Private Shared Function Search(ByVal sSN As String, ByRef n As Integer) As DataGridView
        Dim f As New frmSNHistory(Cs, 1, "pw1")
        OfficeDb.Ctl(f, "TxtBoxSN").Text = sSN
        n = OfficeDb.WithMessages(Sub() f.GetType().GetMethod("btnSearch_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty}))
        Return OfficeDb.Ctl(f, "DGViewSNHistory")
    End Function

    <Fact>
    Public Sub Search_ListsTheSerialsFacturesAndStoreDocumentsByDate()
        Dim n As Integer
        Dim g As DataGridView = Search("SN1", n)
        Assert.Equal(0, n)
        Assert.Equal({"1|فاکتور خرید|5|", "2|فاکتور فروش|6|", "3|فاکتور فروش/مرجوعی|7|", "4|سند خروج|40|تعمیر"},
                     g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ColID").Value & "|" & r.Cells("ColTransaction").Value & "|" & r.Cells("ColFormNo").Value & "|" & r.Cells("ColComment").Value))
        Assert.Equal(Drawing.Color.FromArgb(170, 255, 170), g.Rows(1).DefaultCellStyle.BackColor)
    End Sub

    <Fact>
    Public Sub Search_RefusesAnEmptyOrUnknownSerial()
        For Each sSN As String In {"", "SN9"}
            Dim n As Integer
            Assert.Equal(0, Search(sSN, n).Rows.Count)
            Assert.Equal(1, n)
        Next
    End Sub

    <Fact>
    Public Sub HostStart_RefusesAWrongPassword()
        Assert.Equal(1, OfficeDb.WithMessages(Sub() Assert.Equal(0, New HighLevelDll().Main(Cs, 1, "bad"))))
        Assert.Empty(Application.OpenForms.OfType(Of frmSNHistory))
    End Sub

    <Fact>
    Public Sub HostStart_OpensTheForm_WhichTheLicenceCheckClosesOnAnUnlicensedDatabase()
        Dim before As Integer = Application.OpenForms.Count
        OfficeDb.WithMessages(Sub()
                                  Assert.Equal(0, New HighLevelDll().Main(Cs, 1, "pw1"))
                                  For i As Integer = 0 To 30
                                      If Application.OpenForms.Count = before Then Exit For
                                      Application.DoEvents() : Threading.Thread.Sleep(100)
                                  Next
                              End Sub)
        Assert.Equal(before, Application.OpenForms.Count)
    End Sub
End Class
