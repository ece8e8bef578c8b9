' Reads and writes rows of tblIMS_GroupComponentProduct, which are linked to parent rows by
' iParentId and listed in iTreeId order, together with tblIMS_ProductComponentR, which ties a
' product id to component ids with a count. Each public method gets its own connection from
' Connect.ConnectDB, runs its SQL and returns text rather than objects. List readers join fields
' with "|" and end each row with "~", "Z1" stands for no rows, "Z" or a new id for success, "Z2"
' or "Z4" for a refused change, and "Error" for any exception. Every method passes the SQL held in
' sSQL to bug.SaveHistory in its Finally block, and also to bug.Save when it fails. Save and
' Update both call GetDollarPrice to turn a dollar amount into the stored iPrice.
Imports System.Data
Imports System.Data.SqlClient

Public Class clsGroupComponentProduct
    ''' <summary>
    ''' Holds the statement last built by whichever method ran, and the logging calls read it. If
    ''' Connect.ConnectDB throws before a method sets it, the log shows the previous method's SQL.
    ''' </summary>
    Dim sSQL As String = ""
    ''' <summary>
    ''' Shared scratch text for Load_Info, HalfSearch, Product_Save and Save, each of which sets it
    ''' before reading it.
    ''' </summary>
    Dim sResult As String
    ''' <summary>
    ''' Reads the conversion rate from the first row of the same table. With no ORDER BY, any row
    ''' may supply it. No rows gives 1; a NULL value or a failed query throws to the caller, which
    ''' logs it and returns "Error".
    ''' </summary>
    Private Function GetDollarPrice(ByVal strConnectionString As String) As Integer
        Dim strSQL As String = " select top(1) DollarPrice from [dbo].[tblIMS_GroupComponentProduct] "
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(strSQL, strConnectionString)
        Try
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Return Convert.ToInt32(dt.Rows(0)(0))
            End If
        Catch ex As Exception
            Throw
        End Try
        Return 1
    End Function
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal iParentId As Integer)
        Try
            Dim dr As SqlDataReader
            Dim sTemp As String = ""

            cn = Connect.ConnectDB(sConnect)
            ' Only direct children of iParentId come back, sorted by iTreeId, and the row with iid
            ' 0 is left out even if its iParentId matches.
            sSQL = "Select * from tblIMS_GroupComponentProduct where iid <> 0 and  iParentId=" & iParentId & " order by iTreeId"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows Then
                Do While (dr.Read())
                    ' Each row becomes iId|chName|iParentId|iType|1|iTreeId~ with trimmed fields,
                    ' so a row (7, "Fan", 3, 2, tree 7) adds "7|Fan|3|2|1|7~". The fifth field is
                    ' always "1", in the slot where Product_Load puts iCount.
                    sTemp = sTemp & LTrim(RTrim(dr("iId"))) & "|" & LTrim(RTrim(dr("chName"))) & "|" & LTrim(RTrim(dr("iParentId"))) & "|" & LTrim(RTrim(dr("iType"))) & "|" & "1" & "|" & LTrim(RTrim(dr("iTreeId"))) & "~"
                Loop
            Else
                ' No children gives "Z1" rather than an empty string, so callers can tell it apart
                ' from a row list.
                sTemp = "Z1"
            End If
            Return sTemp
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Load", "iParentId:" & iParentId, sSQL, 7)
            Return "Error"
        Finally
            ' Finally runs on both the success and the catch path, so every call writes a history
            ' entry, and a failed call has already written through bug.Save.
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Load", "iParentId:" & iParentId, sSQL, 7)
            ' The reader was opened with CloseConnection, and this close also covers the paths
            ' where the reader was never read to the end.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function GCP_Load(ByVal iUId As Integer, ByVal sConnect As String, Optional ByVal iId As Integer = -1, Optional ByVal chName As String = "", Optional ByVal iParentId As Integer = -1, Optional ByVal iType As Integer = -1)
        Try
            Dim dr As SqlDataReader
            Dim sTemp As String = ""
            Dim sWhere As String = ""

            ' A filter is left out when it holds its default (-1 or ""), so calling with no
            ' optional arguments lists the whole table. For example, chName "A" and iType 2 give "
            ' where chName=@chName and iType=2".
            If iId <> -1 Then sWhere = " where iId=" & iId
            If chName <> "" Then
                If sWhere = "" Then
                    sWhere = " where chName=@chName"
                Else
                    sWhere = sWhere & " and chName=@chName"
                End If
            End If

            If iParentId <> -1 Then
                If sWhere = "" Then
                    sWhere = " where iParentId=" & iParentId
                Else
                    sWhere = sWhere & "  and iParentId=" & iParentId
                End If
            End If

            If iType <> -1 Then
                If sWhere = "" Then
                    sWhere = " where iType=" & iType
                Else
                    sWhere = sWhere & " and iType=" & iType
                End If
            End If

            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_GroupComponentProduct " & sWhere & " order by  iTreeId"
            cmd = New SqlCommand(sSQL, cn)
            ' The parameter is added only when chName is set, which is exactly when sWhere
            ' contains the @chName placeholder.
            If chName <> "" Then cmd.Parameters.AddWithValue("@chName", chName)
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows Then
                Do While (dr.Read())
                    ' Four fields per row here, with no fifth or sixth field as in Load.
                    sTemp = sTemp & LTrim(RTrim(dr("iId"))) & "|" & LTrim(RTrim(dr("chName"))) & "|" & LTrim(RTrim(dr("iParentId"))) & "|" & LTrim(RTrim(dr("iType"))) & "~"
                Loop
            Else
                sTemp = "Z1"
            End If
            Return sTemp
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\GCP_Load", "iId:" & iId & ",chName:" & chName & ",iParentId:" & iParentId & ",iType:" & iType, sSQL, 7)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\GCP_Load", "iId:" & iId & ",chName:" & chName & ",iParentId:" & iParentId & ",iType:" & iType, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Load_Info(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Try
            Dim dr As SqlDataReader

            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_GroupComponentProduct where iId= " & iId
            cmd = New SqlCommand(sSQL, cn)
            ' Opened without CloseConnection, so the connection is closed in Finally.
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                ' If several rows share iId, each pass overwrites sResult and the last row read
                ' wins.
                Do While (dr.Read())
                    ' A NULL iGtime gives "Z1", the same answer as a missing row.
                    If dr("iGtime").GetType Is GetType(DBNull) Then
                        sResult = "Z1"
                    Else
                        ' Eleven fields in fixed order with no trailing "~":
                        ' iGTime|iPrice|iDiscount|chDes|chNote|bService|bWebShow|chPic1|chPic2|iTreeId|ProductPriceInDollar.
                        ' Only the first five are trimmed, and iPrice holds the converted value
                        ' written by Save or Update.
                        sResult = LTrim(RTrim(dr("iGTime"))) & "|" & LTrim(RTrim(dr("iPrice"))) & "|" & LTrim(RTrim(dr("iDiscount"))) & "|" & _
                        LTrim(RTrim(dr("chDes"))) & "|" & LTrim(RTrim(dr("chNote"))) & "|" & dr("bService") & "|" & dr("bWebShow") & "|" & dr("chPic1") & "|" & dr("chPic2") & "|" & dr("iTreeId") & "|" & dr("ProductPriceInDollar")
                    End If
                Loop
            Else
                sResult = "Z1"
            End If
            Return sResult
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Load_Info", "iId:" & iId, sSQL, 7)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Load_Info", "iId:" & iId, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Product_Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal iProductId As Integer)
        Try
            Dim dr As SqlDataReader
            Dim sTemp As String = ""

            cn = Connect.ConnectDB(sConnect)
            ' The inner join drops link rows whose iComponentId has no matching row in
            ' tblIMS_GroupComponentProduct. The result carries no ORDER BY.
            sSQL = "select R.iComponentId as iId,R.iCount as iCount,GCP.chName as chName,GCP.iParentId as iParentId,GCP.iType as iType from tblIMS_ProductComponentR as R " & _
                   "inner join tblIMS_GroupComponentProduct as GCP on GCP.iId=R.iComponentId " & _
                   "where R.iProductId=" & iProductId
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows Then
                Do While (dr.Read())
                    ' Same layout as GCP_Load plus a fifth field, the link's iCount. For example,
                    ' component 12 used 3 times gives "12|name|parent|type|3~".
                    sTemp = sTemp & LTrim(RTrim(dr("iId"))) & "|" & LTrim(RTrim(dr("chName"))) & "|" & LTrim(RTrim(dr("iParentId"))) & "|" & LTrim(RTrim(dr("iType"))) & "|" & LTrim(RTrim(dr("iCount"))) & "~"
                Loop
            Else
                sTemp = "Z1"
            End If
            Return (sTemp)
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Product_Load", "iProductId:" & iProductId, sSQL, 7)
            Return ("Error")
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Product_Load", "iProductId:" & iProductId, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function HalfSearch(ByVal iUId As Integer, ByVal sConnect As String, ByVal chName As String)
        Try
            ' Reset because sResult is a shared field that may hold text from an earlier call.
            sResult = ""
            cn = Connect.ConnectDB(sConnect)
            ' Substring match, so "ab" finds "cab" and "abc". A % or _ typed inside chName also
            ' acts as a LIKE wildcard. There is no ORDER BY.
            sSQL = "select * from tblIMS_GroupComponentProduct where chName like '%' + @chName + '%'"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chName", chName)
            Dim dr As SqlDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows Then
                Do While (dr.Read())
                    sResult = sResult & LTrim(RTrim(dr("iId"))) & "|" & LTrim(RTrim(dr("chName"))) & "|" & LTrim(RTrim(dr("iParentId"))) & "|" & LTrim(RTrim(dr("iType"))) & "~"
                Loop
            Else
                sResult = "Z1"
            End If
            Return (sResult)
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\HalfSearch", "chName:" & chName, sSQL, 7)
            Return ("Error")
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\HalfSearch", "chName:" & chName, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Product_Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iProductId As Integer, ByVal sComponentId As String)
        Dim sTemp() As String
        Dim sTemp1() As String
        Dim j As Integer
        Dim dr As SqlDataReader
        Dim iId As Integer
        Dim i As Integer = 0
        Try
            ' Input is componentId|count records, each ending in "~". "12|3~15|1~" splits into
            ' "12|3", "15|1" and a final empty element, and the loop stops at UBound - 1, so only
            ' the two records are handled. A last record without its "~" is not handled.
            sTemp = Split(sComponentId, "~")
            For j = 0 To UBound(sTemp) - 1
                sTemp1 = Split(sTemp(j), "|")
                Dim gen As New clsGenaral
                ' Checks whether this product already has this component. Any answer other than
                ' "Z1" or "Error" counts as an existing link.
                sResult = gen.GeneralQuery_asM(iUId, sConnect, "select iCount as M from tblIMS_ProductComponentR where iProductId=" & iProductId & " and iComponentId=" & CInt(sTemp1(0)))
                If sResult <> "Z1" And sResult <> "Error" Then
                    ' Returning here ends the loop. Links already inserted for earlier records
                    ' stay, later records are not handled, and the caller gets the clashing
                    ' component id instead of "Z".
                    Return (sTemp1(0))
                End If

                cn = Connect.ConnectDB(sConnect)
                ' The new link id is max(iId) + 1, read before the insert, so max 41 gives 42. An
                ' empty table yields a NULL max, which gives 1.
                sSQL = "select max(iId)  as M from  tblIMS_ProductComponentR"
                cmd = New SqlCommand(sSQL, cn)
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    Do While (dr.Read())
                        If dr("M").GetType Is GetType(DBNull) Then
                            iId = 1
                        Else
                            iId = dr("M") + 1
                        End If
                    Loop
                Else
                    iId = 1
                End If
                ' The reader and connection are closed before cn is replaced for the insert.
                dr.Close()
                cn.Close()

                cn = Connect.ConnectDB(sConnect)
                sSQL = "insert into tblIMS_ProductComponentR (iId,iProductId,iComponentId,iCount) values (" & iId & "," & iProductId & "," & CInt(sTemp1(0)) & ",@iCount)"
                cmd = New SqlCommand(sSQL, cn)
                ' The count goes in as the text taken from the record. A non-numeric component id
                ' makes CInt above throw, which ends in the catch and "Error".
                cmd.Parameters.AddWithValue("@iCount", sTemp1(1))
                i = cmd.ExecuteNonQuery
            Next
            ' Reached only when no record matched an existing link, including input with no "~",
            ' which inserts nothing.
            Return "Z"
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Product_Save", "iProductId:" & iProductId & ",sComponentId:" & sComponentId, sSQL, 7)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Product_Save", "iProductId:" & iProductId & ",sComponentId:" & sComponentId, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chName As String, ByVal iParentId As Integer, ByVal _
         iType As Integer, ByVal iGTime As Int16, ByVal iPrice As Integer, ByVal iDiscount As Integer, ByVal bService As Int16, ByVal chDes As _
         String, ByVal chNote As String, ByVal bWebShow As Integer, ByVal iPriceInDollar As Integer)
        Dim i As Integer
        Try
            cn = Connect.ConnectDB(sConnect)
            ' A duplicate means the same name within the same iType, so the same name under a
            ' different iType is allowed.
            sSQL = "select * from tblIMS_GroupComponentProduct where chName=@chName and iType=" & iType
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chName", chName)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                ' Returning inside Try still runs Finally, whose cn.Close also ends the open
                ' reader.
                Return "Z2"
            End If
            dr.Close()
            cn.Close()
            Dim gen As New clsGenaral
            ' The new id comes from clsGenaral.MaxNo. A result of "0" is handed straight back
            ' without inserting.
            sResult = gen.MaxNo(iUId, sConnect, "iId", "tblIMS_GroupComponentProduct")
            If sResult = "0" Then Return sResult
            i = CInt(sResult)

            cn = Connect.ConnectDB(sConnect)
            ' iPrice is stored as given unless a positive dollar price is passed, in which case
            ' iPrice becomes iPriceInDollar times the rate, for example 20 × 30 = 600. If that
            ' product exceeds Integer range, VB's checked arithmetic throws, and the method
            ' returns "Error".
            Dim dollarPrice As Integer = iPrice
            If iPriceInDollar > 0 Then
                dollarPrice = iPriceInDollar * GetDollarPrice(sConnect)
            End If
            ' The new row gets bActive 1, empty picture fields and iTreeId equal to its own iId.
            ' The dollar amount is kept in ProductPriceInDollar next to the converted iPrice.
            sSQL = "insert into tblIMS_GroupComponentProduct (iId,chName,iParentId,iType,bActive,iGTime,iPrice,iDiscount,chDes,chNote,bService,bWebShow,chPic1,chPic2,iTreeId, ProductPriceInDollar) values (" & i & ",@chName," & iParentId & "," & iType & ",1," & iGTime & "," & dollarPrice & "," & iDiscount & ",@chDes,@chNote," & bService & "," & bWebShow & ",'',''," & i & "," & iPriceInDollar.ToString() & ")"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chName", chName)
            cmd.Parameters.AddWithValue("@chDes", chDes)
            cmd.Parameters.AddWithValue("@chNote", chNote)
            Dim ii As Integer = cmd.ExecuteNonQuery
            ' On success the caller gets the new id i as a number, while the other paths return
            ' strings, since the function's type is not declared.
            Return i
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Save", "chName:" & chName & ",iParentId:" & iParentId & ",iType:" & iType, sSQL, 7)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Save", "chName:" & chName & ",iParentId:" & iParentId & ",iType:" & iType, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns True when any product links to iId as a component, or when the check fails.
    ''' iType is only logged.
    ''' </summary>
    Public Function Use_ComponentProduct(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iType As Integer) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_ProductComponentR where iComponentId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Use_ComponentProduct", "iId:" & iId & ",iType:" & iType, sSQL, 7)
            Return True
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Use_ComponentProduct", "iId:" & iId & ",iType:" & iType, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal chName As String, ByVal iParentId As Integer, ByVal iType As Integer, ByVal iGTime As Int16, ByVal iPrice As Integer, ByVal iDiscount As Integer, ByVal bService As Int16, ByVal chDes As String, ByVal chNote As String, ByVal bWebShow As Integer, ByVal iPriceInDollar As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Unlike Save, the name must be unique across all types, and only this row's own iId
            ' is excluded.
            sSQL = "select * from tblIMS_GroupComponentProduct where chName=@chName and iId<> " & iId
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chName", chName)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Return "Z2"
            End If
            dr.Close()
            cn.Close()

            cn = Connect.ConnectDB(sConnect)
            ' Same conversion as in Save: a positive dollar price replaces iPrice with dollars
            ' times the rate.
            Dim dollarPrice As Integer = iPrice
            If iPriceInDollar > 0 Then
                dollarPrice = iPriceInDollar * GetDollarPrice(sConnect)
            End If
            ' bActive, chPic1, chPic2 and iTreeId are left as they were.
            sSQL = "update tblIMS_GroupComponentProduct set chName=@chName, iParentId=" & iParentId & ",iType=" & iType & ",iGTime=" & iGTime & ",iPrice=" & dollarPrice & ",iDiscount=" & iDiscount & ",chDes=@chDes,chNote=@chNote,bService=" & bService & ",bWebShow=" & bWebShow & ", ProductPriceInDollar=" & iPriceInDollar.ToString() & " where iId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chName", chName)
            cmd.Parameters.AddWithValue("@chDes", chDes)
            cmd.Parameters.AddWithValue("@chNote", chNote)
            Dim i As Integer = cmd.ExecuteNonQuery
            ' Returns "Z" even when no row has this iId, because the affected-row count i is not
            ' checked.
            Return ("Z")
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Update", "iId:" & iId & ",chName:" & chName & ",iParentId:" & iParentId & ",iType:" & iType, sSQL, 7)
            Return ("Error")
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Update", "iId:" & iId & ",chName:" & chName & ",iParentId:" & iParentId & ",iType:" & iType, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iType As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Checks run in order, links first and then children, and deleting starts only when
            ' both find nothing.
            sSQL = "select * from tblIMS_ProductComponentR where iComponentId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                ' "Z2" means some product still lists this row as a component.
                Return "Z2"
            End If
            dr.Close()
            cn.Close()

            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from tblIMS_GroupComponentProduct where iParentId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                ' "Z4" means other rows name this one as their parent.
                Return "Z4"
            End If
            dr.Close()
            cn.Close()

            cn = Connect.ConnectDB(sConnect)
            Dim tran1 As SqlTransaction
            ' Both deletes share one transaction, so they are committed together. If either
            ' throws, Commit is never reached.
            tran1 = cn.BeginTransaction
            sSQL = "delete from tblIMS_GroupComponentProduct where iId=" & iId
            cmd = New SqlCommand(sSQL, cn, tran1)
            Dim i As Integer = cmd.ExecuteNonQuery
            ' Only when iType is 3 are the link rows that use this id as the product removed as
            ' well.
            If iType = 3 Then
                sSQL = "delete from tblIMS_ProductComponentR where iProductId=" & iId
                cmd = New SqlCommand(sSQL, cn, tran1)
                i = cmd.ExecuteNonQuery
            End If

            tran1.Commit()

            Return "Z"
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Delete", "iId:" & iId & ",iType:" & iType, sSQL, 7)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Delete", "iId:" & iId & ",iType:" & iType, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Public Function Delete_ComponentOfProduct(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer)
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Removes every component link of the product and returns "Z" even when none existed.
            ' Product_Save returns early on a link that already exists, so clearing the links
            ' first lets a full list be saved again.
            sSQL = "delete from tblIMS_ProductComponentR where iProductId=" & iId
            cmd = New SqlCommand(sSQL, cn)
            Dim i As Integer = cmd.ExecuteNonQuery
            Return "Z"
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Delete_ComponentOfProduct", "iId:" & iId, sSQL, 7)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsGroupComponentProduct\Delete_ComponentOfProduct", "iId:" & iId, sSQL, 7)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

End Class
