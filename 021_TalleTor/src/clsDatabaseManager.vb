''' <summary>
''' The database calls of frmSNHistory (g_DatabaseMng), on frmSNHistory.Con: the user's password
''' check (CheckUser), a serial number's history and the name of a store document type.
''' </summary>
Public Class clsDatabaseManager
    Inherits ObraRix.clsDatabaseManager

    Protected Overrides Function Con() As String
        Return frmSNHistory.Con
    End Function

    Public Sub Get_tblSNHistory(ByRef ds As DataSet, ByVal strSN As String)
        Fill(ds, "select [Date],StuffName,IOType,IO,StuffRetCount,IOTypeID,FormNO as FormNo from tblSTORE_SNHistory where SN=@p", strSN)
    End Sub

    Public Function Get_tblSTORE_DynamicStoreIO(ByVal lID As Object) As String
        Dim ds As New DataSet
        Fill(ds, "select FType from tblSTORE_DynamicStoreIO where ID=@p", lID)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Return ds.Tables(0).Rows(0)("FType").ToString
    End Function
End Class
