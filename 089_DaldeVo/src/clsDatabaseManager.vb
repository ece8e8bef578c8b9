''' <summary>
''' The database calls of frmSerialNumbers (GVal.g_DatabaseMng), on frmProductMng.Con: the packs that
''' hold a product's serials and the serials in one pack (tblSTORE_StoreSerials), and the product's
''' serials outside any pack and those that no document names (tblSTORE_SNHistory).
''' </summary>
Public Class clsDatabaseManager
    Inherits ObraRix.clsDatabaseManager

    Protected Overrides Function Con() As String
        Return frmProductMng.Con
    End Function

    Public Sub Get_tblPackSNs(ByRef ds As DataSet, ByVal lStuffID As Long)
        Fill(ds, "select distinct ParentSerialNO as PackSerialNO from tblSTORE_StoreSerials where StuffID=@p and ParentSerialNO<>''", lStuffID)
    End Sub

    Public Sub Get_tblInPackSNs(ByRef ds As DataSet, ByVal lStuffID As Long, ByVal lPackSerialNo As Long)
        Fill(ds, "select SerialNO as StuffSerialNO from tblSTORE_StoreSerials where StuffID=@p and ParentSerialNO=@q", lStuffID, lPackSerialNo.ToString)
        ds.Tables(0).Columns.Add(New DataColumn("HasSerial", GetType(Boolean)) With {.DefaultValue = True})
    End Sub

    Public Sub Get_tblWithoutPackSNs(ByRef ds As DataSet, ByVal lStuffID As Long)
        Fill(ds, "select SerialNO as SN from tblSTORE_StoreSerials where StuffID=@p and (ParentSerialNO is null or ParentSerialNO='')", lStuffID)
        ds.Tables(0).TableName = "Serials"
    End Sub

    Public Sub Get_tblstore_ListeKhata(ByRef ds As DataSet, ByVal lStuffID As Long)
        Fill(ds, "select StuffID, SerialNO from tblSTORE_StoreSerials where StuffID=@p and SerialNO not in (select SN from tblSTORE_SNHistory)", lStuffID)
    End Sub
End Class
