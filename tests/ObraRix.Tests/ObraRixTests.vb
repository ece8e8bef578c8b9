Imports System.Windows.Forms
Imports ObraRix
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class ObraRixTests
    Shared ReadOnly Cs As String = OfficeDb.Create("ObraRixTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw1", False)
        For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ObraRixTests).Assembly.Location), "ObraRix.sql")), vbLf & "GO")
            If InStr(sBatch, "CREATE") > 0 Then OfficeDb.Run(Cs, Mid(sBatch, InStr(sBatch, "CREATE")))
        Next
        OfficeDb.Run(Cs, "insert into tblSTORE_SellFacture (FactureNO,FormDate,PurchaserCPID,TotalPrice,IsPre,IsDeleted) values (11,'2024-01-01',7,1000,0,0),(12,'2024-01-02',7,50,1,0),(13,'2024-01-03',7,70,0,1),(14,'2024-01-04',8,90,0,0)")
        ' CallType as 099's FormFinance stores it: "Input" for a receipt, "OutPut" for a payment.
        OfficeDb.Run(Cs, "insert into tblSTORE_FinanceForm (FactureNO,FormDate,CPID,CallType,TotalCash,TotalCheque,TotalTransfer) values (21,'2024-01-05',7,'Input',300,0,200),(22,'2024-01-10',7,'OutPut',100,0,0),(23,'2024-01-06',8,'Input',5,0,0)")
    End Sub

    <Fact>
    Public Sub Main_ListsFacturesAndFinanceFormsWithRunningBalance()
        Call New clsObraRix().Main(Cs, 1, "pw1", "7")
        Dim f As frmAccountHistory = Application.OpenForms.OfType(Of frmAccountHistory).Last()
        Dim g As DataGridView = OfficeDb.Ctl(f, "dgHistory")
        Assert.Equal({"11|-1000", "21|-500", "22|-600"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & "|" & r.Cells(5).Value))
        Assert.EndsWith(": -600", OfficeDb.Ctl(f, "lblTotal").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Main_RefusesWrongPassword()
        Dim n As Integer = OfficeDb.WithMessages(Sub() Call New clsObraRix().Main(Cs, 1, "bad", "7"))
        Assert.Equal(1, n)
        Application.DoEvents()
        Assert.Empty(Application.OpenForms.OfType(Of frmAccountHistory))
    End Sub
End Class
