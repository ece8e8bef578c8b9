Imports System.Data.SqlClient
''' <summary>
''' The database calls of this part's forms (g_DatabaseMng), on frmAccountHistory.Con: the user's
''' password check, a customer's sale factures and finance forms and the customers that have any; 021 and 089 derive theirs from
''' it on their own forms' Con.
''' </summary>
Public Class clsDatabaseManager
    Public Function CheckUser(ByVal iUserID As Integer, ByVal strPassword As String) As Boolean
        Dim ds As New DataSet
        Fill(ds, "select Password from [User] where Id=@p", iUserID)
        Return ds.Tables(0).Rows.Count = 1 AndAlso Trim(ds.Tables(0).Rows(0)("Password")) = strPassword
    End Function

    Public Sub Get_tblSTORE_SellFacture(ByRef ds As DataSet, ByVal lCPID As Long)
        Fill(ds, "select FormID,FactureNO,IsPre,IsDone,PurchaserCPID,TotalPrice,IsDeleted,FormDate from tblSTORE_SellFacture where IsDeleted=0 and IsPre=0 and PurchaserCPID=@p", lCPID)
    End Sub

    Public Sub Get_tblSTORE_FinanceForm(ByRef ds As DataSet, ByVal lCPID As Long)
        Fill(ds, "select FormID,FactureNO,IsDone,CPID,CallType,TotalCash,TotalCheque,TotalTransfer,IsDeleted,FormDate,RelatedType,RelatedID from tblSTORE_FinanceForm where IsDeleted=0 and CPID=@p", lCPID)
    End Sub

    Public Sub Get_tblSTORE_TotalAcount(ByRef ds As DataSet)
        Fill(ds, "select a.CPID, c.chName + ' ' + c.chPFName as Name from (select PurchaserCPID as CPID from tblSTORE_SellFacture where IsDeleted=0 and IsPre=0 union select CPID from tblSTORE_FinanceForm where IsDeleted=0) a left join tblIMS_CompanyPerson c on c.iId=a.CPID where a.CPID is not null and a.CPID<>@p order by a.CPID", 0)
    End Sub

    Protected Overridable Function Con() As String
        Return frmAccountHistory.Con
    End Function

    Protected Sub Fill(ByVal ds As DataSet, ByVal strQuery As String, ByVal p As Object, Optional ByVal q As Object = Nothing)
        Using c As New SqlConnection(Con)
            Dim cmd As New SqlCommand(strQuery, c)
            cmd.Parameters.AddWithValue("@p", p)
            If q IsNot Nothing Then cmd.Parameters.AddWithValue("@q", q)
            Call New SqlDataAdapter(cmd).Fill(ds)
        End Using
    End Sub
End Class
