Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class TeltaRoTests
    Shared ReadOnly cs As String = InitDb()

    ' Sale invoices of 1403/02 (2024-04-20 .. 2024-05-20): two of Reza's count; one is his but
    ' from the month after, one is deleted, one a pre-invoice, one Ali's.
    Shared Function InitDb() As String
        Dim s As String = OfficeDb.Create("TeltaRoTest", "TeltaRo.sql")
        OfficeDb.AddUser(s, 1, "pw1", "Ali", True)
        OfficeDb.AddUser(s, 2, "pw2", "Reza", False)
        OfficeDb.Run(s, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0,9,'Buyer','Co',0)")
        For Each v In {New Object() {101, #4/20/2024#, 2, 0, 0, 1000}, New Object() {102, #5/20/2024 5:00:00 PM#, 2, 0, 0, 2500}, New Object() {103, #5/21/2024#, 2, 0, 0, 7},
                       New Object() {104, #4/25/2024#, 2, 1, 0, 7}, New Object() {105, #4/25/2024#, 2, 0, 1, 7}, New Object() {106, #4/25/2024#, 1, 0, 0, 7}}
            Using c As New SqlConnection(s)
                c.Open()
                Dim k As New SqlCommand("insert into tblSTORE_SellFacture (FactureNO,FormDate,Title,RequesterID,IsDeleted,IsPre,TotalPrice,PurchaserCPID,Discount,SellerName) values (@N,@D,@T,@R,@Del,@Pre,@P,9,'0','Shop')", c)
                k.Parameters.AddWithValue("@N", v(0)) : k.Parameters.AddWithValue("@D", v(1)) : k.Parameters.AddWithValue("@T", "فاکتور فروش")
                k.Parameters.AddWithValue("@R", v(2)) : k.Parameters.AddWithValue("@Del", v(3)) : k.Parameters.AddWithValue("@Pre", v(4)) : k.Parameters.AddWithValue("@P", v(5))
                k.ExecuteNonQuery()
            End Using
        Next
        Return s
    End Function

    <Fact>
    Public Sub Main_ListsTheEmployeesSaleInvoicesOfTheMonth()
        Dim forms = OfficeDb.WithForms(Sub() Call New TeltaRo.clsTeltaRol().Main(cs, 1, "pw1", 2, 14032), Sub(x) x.Hide())
        Dim f As TeltaRo.frmStrapFacture = forms.OfType(Of TeltaRo.frmStrapFacture).Single()
        Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dg1")
        Assert.Equal(2, dg.Rows.Count)
        Assert.Equal({"101", "1403/02/01", "Buyer Co"}, {dg.Rows(0).Cells(0).Value.ToString, dg.Rows(0).Cells(1).Value, dg.Rows(0).Cells(2).Value})
        Assert.Equal("1403/02/31", dg.Rows(1).Cells(1).Value)
        Assert.Equal("تعداد : 2   جمع : 3,500", OfficeDb.Ctl(Of Label)(f, "lblSum").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Main_RefusesWrongPasswordAndUserWithoutRight()
        Assert.Single(OfficeDb.WithForms(Sub() Call New TeltaRo.clsTeltaRol().Main(cs, 1, "bad", 2, 14032)))
        Dim forms = OfficeDb.WithForms(Sub() Call New TeltaRo.clsTeltaRol().Main(cs, 2, "pw2", 2, 14032))
        Assert.Empty(forms.OfType(Of TeltaRo.frmStrapFacture))
        Assert.Single(forms)
    End Sub
End Class
