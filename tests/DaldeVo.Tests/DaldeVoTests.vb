Imports System.Windows.Forms
Imports DaldeVo
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class DaldeVoTests
    Shared ReadOnly Cs As String = OfficeDb.Create("DaldeVoTest")
    Shared iRouter, iCable As Integer

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw1", False)
        For Each sFile As String In {"ZalreVan.sql", "NordaVex.sql", "DaldeVo.sql"}
            For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(DaldeVoTests).Assembly.Location), sFile)), vbLf & "GO")
                If InStr(sBatch, "CREATE") > 0 Then OfficeDb.Run(Cs, Mid(sBatch, InStr(sBatch, "CREATE")))
            Next
        Next
        Dim p As New DalteZa.clsGroupComponentProduct
        p.Save(1, Cs, "Network", 0, 0, 0, 0, 0, 0, "", "", 0, 0)
        iRouter = p.Save(1, Cs, "Router", 0, 3, 0, 0, 0, 1, "", "", 0, 0)
        iCable = p.Save(1, Cs, "Cable", 0, 1, 0, 0, 0, 0, "", "", 0, 0)
        OfficeDb.Run(Cs, "insert into tblSTORE_SellFacture (FactureNO,FormDate,Title) values (5,'2024-02-01',N'فاکتور خرید'),(6,'2024-03-01',N'فاکتور فروش')")
        OfficeDb.Run(Cs, "insert into tblSTORE_SellFacturesDetails (ParentFactureID,StuffID,StuffSerialNO,StuffName) values (1," & iRouter & ",'SN1','Router'),(1," & iRouter & ",'SN2','Router'),(2," & iRouter & ",'SN2','Router'),(1," & iCable & ",'C1','Cable')")
        OfficeDb.Run(Cs, "insert into tblSTORE_StoreSerials (SerialNO,ParentSerialNO,StuffID) values ('101','5000'," & iRouter & "),('102','5000'," & iRouter & "),('103','5001'," & iRouter & "),('104',''," & iRouter & ")")
    End Sub

    Private Shared Function Cells(ByVal f As Form, ByVal sGrid As String, ByVal iCol As Integer) As String()
        Return CType(OfficeDb.Ctl(f, sGrid), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(iCol).Value)).ToArray()
    End Function

    <Fact>
    Public Sub ProductList_OpensTheSerialsOfTheSelectedProduct()
        Dim m As New frmProductMng(Cs, 1)
        m.Show()
        Dim g As DataGridView = OfficeDb.Ctl(m, "dgProducts")
        Assert.Equal({"Router", "Cable"}, Cells(m, "dgProducts", 1))
        For Each r As Integer In {0, 1}
            g.CurrentCell = g.Rows(r).Cells(0)
            CType(OfficeDb.Ctl(m, "btnSerials"), Button).PerformClick()
        Next
        Dim s() As frmSerialNumbers = Application.OpenForms.OfType(Of frmSerialNumbers).ToArray()
        Assert.Equal({"1|SN1"}, CType(OfficeDb.Ctl(s(0), "DGViewWithoutPack"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value))
        Assert.Equal({"5000", "5001"}, Cells(s(0), "DGViewPack", 1))
        Assert.Equal({"101", "102"}, Cells(s(0), "DGViewInPck", 1))
        CType(OfficeDb.Ctl(s(0), "DGViewPack"), DataGridView).Rows(1).Selected = True
        Assert.Equal({"103"}, Cells(s(0), "DGViewInPck", 1))
        Assert.Empty(Cells(s(1), "DGViewWithoutPack", 1))
        For Each f As Form In s
            f.Close()
        Next
        m.Close()
    End Sub
End Class
