' Builds pipe-delimited text reports of sales invoices and their payment forms from SQL Server for
' callers that parse strings. Each method opens a connection through Connect.ConnectDB, runs one
' query with the caller's sQ text appended to its WHERE clause, and concatenates one "|"-separated
' record per row, each ending in "~". Where a total is kept, it follows the records after "^".
' Every method returns "Z1" when there is nothing to report, and "Error" after logging through
' Bug.Save. The connection cn and command cmd are not declared in this class and are reassigned by
' every method, so calls on one instance should not overlap.
Imports DalteZa.mdlBravoVio
Public Class clsFactor
    ''' <summary>
    ''' Holds the last SQL text built, so the Catch blocks can pass the failing statement to
    ''' Bug.Save.
    ''' </summary>
    Dim sSQL As String
    ''' <summary>
    ''' Lists payment forms linked to non-deleted sales invoices that carry the fixed title literal,
    ''' with a signed amount per form and a running signed total. sQ must be empty or start with a
    ''' connector such as " and ", because it is pasted between the WHERE conditions and ORDER BY.
    ''' </summary>
    Public Function Load_Financial(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String) As Object
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT a.FactureNo FNo,a.CPName,b.FactureNO FN,a.TotalCash,a.TotalCheque " & _
            ",a.TotalTransfer,a.TransferID,a.ChequeID,a.ChequeDate,a.ChequeComm " & _
            ",a.AccountNO,a.BankName " & _
            ",a.Comments,a.FormDate,a.CallType  FROM tblSTORE_FinanceForm a INNER JOIN  tblSTORE_SellFacture b ON b.FactureNO = a.RelatedID WHERE b.IsDeleted=0 and b.Title = 'فاکتور فروش' and a.RelatedType = 'فاکتور فروش' " & sQ & " order by b.FactureNO"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            rReader = cmd.ExecuteReader
            Dim iSum As Long = 0
            ' HasRows is tested once, so an empty result skips the loop and returns "Z1" without
            ' building any text.
            If rReader.HasRows = True Then
                Dim clsD As New clsConvertDate
                Dim Income, Debt, Remain, TotalRemain As Long, Sdate, PayDate As Date, BankName, ReportC As String
                ReportC = ""
                BankName = ""
                Do While rReader.Read
                    ' A NULL amount column counts as 0, so one missing payment kind still lets the
                    ' other two add up.
                    Income = IIf(rReader.Item("TotalCash").GetType Is GetType(DBNull), 0, rReader.Item("TotalCash"))
                    Debt = IIf(rReader.Item("TotalCheque").GetType Is GetType(DBNull), 0, rReader.Item("TotalCheque"))
                    Remain = IIf(rReader.Item("TotalTransfer").GetType Is GetType(DBNull), 0, rReader.Item("TotalTransfer"))
                    ' BankName is reset on every row, so a NULL bank never shows the previous
                    ' row's bank.
                    BankName = If(rReader.Item("BankName").GetType Is GetType(DBNull), "", LTrim(RTrim(rReader.Item("BankName"))))
                    ' The sign follows the direction of the form. When CallType contains "Input"
                    ' the sum is positive, otherwise it is negated. For example, cash 1000, cheque
                    ' 500 and transfer 0 with CallType "Output" give iSum = -1500.
                    If InStr(rReader.Item("CallType"), "Input") <> 0 Then
                        iSum = Income + Debt + Remain
                    Else
                        iSum = (Income + Debt + Remain) * (-1)
                    End If
                    ' If FormDate is NULL or the calendar conversion throws, the error is
                    ' swallowed and the date field stays empty instead of aborting the whole
                    ' report.
                    Dim sFDate As String = ""
                    Try
                        Sdate = rReader.Item("FormDate")
                        Sdate = clsD.civil_persian(Sdate.Year, Sdate.Month, Sdate.Day)
                        sFDate = CStr(Sdate)
                    Catch Ex As Exception
                    End Try
                    ' Both branches emit 15 fields. When there is no cheque date, the "||" keeps
                    ' an empty slot where the converted cheque date would go, so field positions
                    ' match for every row. The order is form no, party, date, invoice no, signed
                    ' sum, cash, transfer, transfer id, cheque, cheque id, cheque date, cheque
                    ' comment, account, bank, comments.
                    If rReader.Item("ChequeDate").GetType Is GetType(DBNull) Then
                        ReportC = ReportC & rReader.Item("FNo") & "|" & LTrim(RTrim(rReader.Item("CPName"))) & "|" _
                       & sFDate & "|" & LTrim(RTrim(rReader.Item("FN"))) & "|" & iSum.ToString("###,###") _
                       & "|" & Income.ToString("###,###") & "|" & Remain.ToString("###,###") & "|" & rReader.Item("TransferID") _
                       & "|" & Debt.ToString("###,###") & "|" & rReader.Item("ChequeID") & "||" & rReader.Item("ChequeComm") _
                       & "|" & rReader.Item("AccountNO") & "|" & BankName & "|" & LTrim(RTrim(rReader.Item("Comments"))) & "~"
                    Else
                        ' As with the form date, a cheque date that fails to convert leaves the
                        ' field empty instead of raising an error.
                        Dim sPDate As String = ""
                        Try
                            PayDate = rReader.Item("ChequeDate")
                            PayDate = clsD.civil_persian(PayDate.Year, PayDate.Month, PayDate.Day)
                            sPDate = CStr(PayDate)
                        Catch Ex As Exception
                        End Try
                        ReportC = ReportC & rReader.Item("FNo") & "|" & LTrim(RTrim(rReader.Item("CPName"))) & "|" _
                        & sFDate & "|" & LTrim(RTrim(rReader.Item("FN"))) & "|" & iSum.ToString("###,###") _
                        & "|" & Income.ToString("###,###") & "|" & Remain.ToString("###,###") & "|" & rReader.Item("TransferID") _
                        & "|" & Debt.ToString("###,###") & "|" & rReader.Item("ChequeID") _
                        & "|" & sPDate & "|" & LTrim(RTrim(rReader.Item("ChequeComm"))) & "|" & rReader.Item("AccountNO") _
                        & "|" & BankName & "|" & LTrim(RTrim(rReader.Item("Comments"))) & "~"
                    End If
                    ' TotalRemain starts at 0 and adds each signed iSum. Inputs 2000 and an output
                    ' of 1500 give 500.
                    TotalRemain = TotalRemain + iSum
                Loop
                If ReportC = "" Then Return "Z1"
                ' The "###,###" format gives "1,500" for 1500 and "-1,500" for -1500. A total of
                ' exactly 0 comes out as an empty string after "^", and the same holds for any
                ' zero amount field.
                Return ReportC & "^" & TotalRemain.ToString("###,###")
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            ' The log gets the method path, the filter text and the SQL built so far, and the
            ' caller only sees "Error".
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\Load_Financial", "sQ:" & sQ, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            ' The reader is not closed explicitly here. Closing the connection in Finally ends it
            ' whether the method returned normally or failed.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Totals the sales-invoice payment forms per counterparty (CPID, CPName) and labels each with
    ''' a person name from a second lookup. sQN, when not empty, keeps only the groups whose
    ''' looked-up name equals it exactly.
    ''' </summary>
    Public Function Load_Finance(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String, ByVal sQN As String) As Object
        Dim iSumC As Long = 0
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Under SQL rules, one NULL column makes that row's addition NULL and SUM skips it, so
            ' M3 is NULL only when every row in the group has a NULL sum.
            sSQL = "SELECT CPID M1,CPName M2,SUM(TotalCash + TotalCheque + TotalTransfer) M3 FROM tblSTORE_FinanceForm WHERE IsDeleted = 0 and RelatedType ='فاکتور فروش' " & sQ & " GROUP BY CPID, CPName "
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            ' CloseConnection ties cn to the reader, so the rReader.Close in Finally also closes
            ' the connection.
            rReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            Dim iCPId As Integer
            Dim iPerN, ReportC As String
            ReportC = ""
            Dim clsG As New clsGenaral
            If rReader.HasRows = True Then
                Do While rReader.Read
                    Dim iDebt As Long
                    If rReader.Item("M3").GetType Is GetType(DBNull) Then
                        iDebt = 0
                    Else
                        iDebt = rReader.Item("M3")
                    End If
                    iCPId = rReader.Item("M1")
                    ' Runs one extra query per group row, so the cost grows with the number of
                    ' counterparties. The name is built as chName and chPFName joined by a space.
                    iPerN = clsG.GeneralQuery_asM(iUId, sConnect, "select chName + ' ' + chPFName M  from tblIMS_CompanyPerson inner join tblIMS_Quarantine on tblIMS_CompanyPerson.iId=tblIMS_Quarantine.iPId where tblIMS_Quarantine.iCPId=" & iCPId)
                    ' A failed or empty lookup becomes an empty name. A group then passes the
                    ' filter only when sQN is empty too.
                    If iPerN = "Z1" OrElse iPerN = "Error" Then iPerN = ""
                    ' Filtered-out groups add nothing to the total. For groups of 3000 and 2000
                    ' where only the first name matches sQN, the result ends in "^3,000".
                    If sQN = "" Or sQN = iPerN Then
                        ReportC = ReportC & iCPId & "|" & LTrim(RTrim(rReader.Item("M2"))) & "|" & iPerN & "|" & iDebt.ToString("###,###") & "~"
                        iSumC = iSumC + iDebt
                    End If
                Loop
                ' Rows can exist and still all be filtered out, and that case also returns "Z1".
                If ReportC = "" Then Return "Z1"
                Return ReportC & "^" & iSumC.ToString("###,###")
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\Load_Finance", "sQ:" & sQ & ",sQN:" & sQN, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            ' rReader is checked for Nothing because the exception may occur before ExecuteReader
            ' assigns it.
            If rReader IsNot Nothing Then rReader.Close()
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs caller-supplied SQL as is. iCount picks how many aliased columns are read: 1 reads M, 2
    ''' reads M1 and M2, 3 reads M1 to M3.
    ''' </summary>
    Public Function GeneralStore(ByVal iUId As Integer, ByVal sConnect As String, ByVal ssQuery As String, ByVal iCount As Integer) As Object
        Dim sReport As String = ""
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(ssQuery, cn)
            rReader = cmd.ExecuteReader
            If rReader.HasRows = True Then
                ' Any other iCount reads no rows and returns an empty string when the query has
                ' rows.
                Select Case iCount
                    Case 1
                        Do While rReader.Read
                            ' With one column, each row overwrites sReport, so only the last row's
                            ' M is returned. NULL becomes "0".
                            If rReader.Item("M").GetType Is GetType(DBNull) Then
                                sReport = "0"
                            Else
                                sReport = LTrim(RTrim(rReader.Item("M")))
                            End If
                        Loop
                    ' Each row becomes "M1|M2~" and the string keeps its trailing "~". No total is
                    ' appended here.
                    Case 2
                        Do While rReader.Read
                            sReport = sReport & LTrim(RTrim(rReader.Item("M1"))) & "|" & LTrim(RTrim(rReader.Item("M2"))) & "~"
                        Loop
                    Case 3
                        Do While rReader.Read
                            sReport = sReport & LTrim(RTrim(rReader.Item("M1"))) & "|" & LTrim(RTrim(rReader.Item("M2"))) & "|" & LTrim(RTrim(rReader.Item("M3"))) & "~"
                        Loop
                End Select

            Else
                ' "Z1" means no rows at all. A single-column NULL result gives "0" instead.
                sReport = "Z1"
            End If
            Return sReport
        Catch ex As Exception
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\GeneralStore", "ssQuery:" & ssQuery & ",icount:" & iCount, ssQuery, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same grouping, person lookup and sQN filter as Load_Finance, but without the RelatedType
    ''' condition, so finance forms of every related type are totalled.
    ''' </summary>
    Public Function Load_RepFinance(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String, ByVal sQN As String) As Object
        Dim iSumC As Long = 0
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Only IsDeleted = 0 is fixed here. Everything else comes from sQ, which must start
            ' with a connector if it is not empty.
            sSQL = "SELECT CPID M1,CPName M2,SUM(TotalCash + TotalCheque + TotalTransfer) M3 FROM tblSTORE_FinanceForm WHERE IsDeleted = 0 " & sQ & " GROUP BY CPID, CPName "
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            rReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            Dim iCPId As Integer
            Dim iPerN, ReportC As String
            ReportC = ""
            Dim clsG As New clsGenaral
            If rReader.HasRows = True Then
                Do While rReader.Read
                    Dim iDebt As Long
                    If rReader.Item("M3").GetType Is GetType(DBNull) Then
                        iDebt = 0
                    Else
                        iDebt = rReader.Item("M3")
                    End If
                    iCPId = rReader.Item("M1")
                    iPerN = clsG.GeneralQuery_asM(iUId, sConnect, "select chName + ' ' + chPFName M  from tblIMS_CompanyPerson inner join tblIMS_Quarantine on tblIMS_CompanyPerson.iId=tblIMS_Quarantine.iPId where tblIMS_Quarantine.iCPId=" & iCPId)
                    If iPerN = "Z1" OrElse iPerN = "Error" Then iPerN = ""
                    If sQN = "" Or sQN = iPerN Then
                        ReportC = ReportC & iCPId & "|" & LTrim(RTrim(rReader.Item("M2"))) & "|" & iPerN & "|" & iDebt.ToString("###,###") & "~"
                        iSumC = iSumC + iDebt
                    End If
                Loop
                If ReportC = "" Then Return "Z1"
                Return ReportC & "^" & iSumC.ToString("###,###")
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            ' The method label passed to Bug.Save is the same one Load_Finance uses.
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\Load_Finance", "sQ:" & sQ & ",sQN:" & sQN, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If rReader IsNot Nothing Then rReader.Close()
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists non-deleted, non-pre sales invoices with the fixed title, each with the purchaser's
    ''' name, date, total price, discounts, seller and form data, plus a sum of TotalPrice after
    ''' "^".
    ''' </summary>
    Public Function Load_SellFactor(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String) As Object
        Dim iSum As Long = 0
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            ' The inner join on PurchaserCPID drops invoices whose purchaser has no
            ' tblIMS_CompanyPerson row.
            sSQL = "select C.chName + ' ' + C.chPFName sSellName,b.FactureNO,b.SellerName,b.TotalPrice,b.Discount" & _
            ",b.DiscountComment,b.Discount2,b.DiscountComment2,b.Discount3,b.DiscountComment3,b.PurchaserCPID" & _
            ",b.FormDate,b.FormID,b.SellerTel,b.Title " & _
            " from tblSTORE_SellFacture b inner join tblIMS_CompanyPerson C on C.iId=b.PurchaserCPID WHERE b.IsDeleted=0 and b.IsPre=0 and b.Title = 'فاکتور فروش' " & _
            sQ & "  order by FactureNO "
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            rReader = cmd.ExecuteReader
            Dim sComR As String = ""
            Dim sDate As Date
            Dim iSum1 As Long
            Dim ipurchaserCPID As Long

            If rReader.HasRows = True Then
                Dim clsD As New clsConvertDate
                Do While rReader.Read
                    ' ipurchaserCPID is read but not used in the output.
                    ipurchaserCPID = rReader.Item("PurchaserCPID")
                    ' FormDate is assigned straight to a Date, so a NULL here throws and sends the
                    ' whole call to the Catch that returns "Error".
                    sDate = rReader.Item("FormDate")
                    ' If conversion fails, sDate keeps the original Gregorian value rather than
                    ' becoming empty, unlike the finance methods.
                    Try
                        sDate = clsD.civil_persian(sDate.Year, sDate.Month, sDate.Day)
                    Catch ex As Exception
                    End Try
                    iSum1 = rReader.Item("TotalPrice")
                    ' A discount string equal to "0" is left out. Otherwise it shows as
                    ' "amount:comment " so the three discounts share one field. For example,
                    ' Discount 5000 with comment "x" and the others 0 give "5000:x ". IIf
                    ' evaluates both arguments, so the comment columns are read on every row.
                    sComR = sComR & LTrim(RTrim(rReader.Item("sSellName"))) & "|" & sDate & "|" & rReader.Item("FactureNO") & "|" & iSum1.ToString("###,###") & "|" & IIf(rReader.Item("Discount") = "0", "", rReader.Item("Discount") & ":" & rReader.Item("DiscountComment") & " ") & IIf(rReader.Item("Discount2") = "0", "", rReader.Item("Discount2") & ":" & LTrim(RTrim(rReader.Item("DiscountComment2"))) & " ") & IIf(rReader.Item("Discount3") = "0", "", rReader.Item("Discount3") & ":" & rReader.Item("DiscountComment3")) & "|" & LTrim(RTrim(rReader.Item("SellerName"))) & "|" & rReader.Item("FormID") & "|" & rReader.Item("SellerTel") & "|" & rReader.Item("Title") & "~"
                    ' TotalPrice is summed as read, regardless of discounts.
                    iSum = iSum + iSum1
                Loop
                ' After HasRows every row appends text, so this check does not normally fire. The
                ' ELSE branch covers the empty result.
                If sComR = "" Then Return "Z1"
                Return sComR & "^" & iSum.ToString("###,###")
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\Load_SellFactor", "sQ:" & sQ, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same report as Load_SellFactor without the IsPre and Title conditions, so pre-invoices and
    ''' other titles are included unless sQ filters them.
    ''' </summary>
    Public Function Load_RepSellFactor(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String) As Object
        Dim iSum As Long = 0
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select C.chName + ' ' + C.chPFName sSellName,b.FactureNO,b.SellerName,b.TotalPrice,b.Discount" & _
            ",b.DiscountComment,b.Discount2,b.DiscountComment2,b.Discount3,b.DiscountComment3,b.PurchaserCPID" & _
            ",b.FormDate,b.FormID,b.SellerTel,b.Title " & _
            " from tblSTORE_SellFacture b inner join tblIMS_CompanyPerson C on C.iId=b.PurchaserCPID WHERE b.IsDeleted=0  " & _
            sQ & "  order by FactureNO "
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            rReader = cmd.ExecuteReader
            Dim sComR As String = ""
            Dim sDate As Date
            Dim iSum1 As Long
            Dim ipurchaserCPID As Long

            If rReader.HasRows = True Then
                Dim clsD As New clsConvertDate
                Do While rReader.Read
                    ipurchaserCPID = rReader.Item("PurchaserCPID")
                    sDate = rReader.Item("FormDate")
                    Try
                        sDate = clsD.civil_persian(sDate.Year, sDate.Month, sDate.Day)
                    Catch ex As Exception

                    End Try
                    iSum1 = rReader.Item("TotalPrice")
                    sComR = sComR & LTrim(RTrim(rReader.Item("sSellName"))) & "|" & sDate & "|" & rReader.Item("FactureNO") & "|" & iSum1.ToString("###,###") & "|" & IIf(rReader.Item("Discount") = "0", "", rReader.Item("Discount") & ":" & rReader.Item("DiscountComment") & " ") & IIf(rReader.Item("Discount2") = "0", "", rReader.Item("Discount2") & ":" & LTrim(RTrim(rReader.Item("DiscountComment2"))) & " ") & IIf(rReader.Item("Discount3") = "0", "", rReader.Item("Discount3") & ":" & rReader.Item("DiscountComment3")) & "|" & LTrim(RTrim(rReader.Item("SellerName"))) & "|" & rReader.Item("FormID") & "|" & rReader.Item("SellerTel") & "|" & rReader.Item("Title") & "~"
                    iSum = iSum + iSum1
                Loop
                If sComR = "" Then Return "Z1"
                Return sComR & "^" & iSum.ToString("###,###")
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            ' Errors are logged under the Load_SellFactor label.
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\Load_SellFactor", "sQ:" & sQ, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same per-form payment report as Load_Financial, but without the title and RelatedType
    ''' conditions. Any finance form whose RelatedID matches a non-deleted invoice number is listed.
    ''' </summary>
    Public Function Load_RepFinancial(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String) As Object
        Dim rReader As SqlClient.SqlDataReader
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT a.FactureNo FNo,a.CPName,b.FactureNO FN,a.TotalCash,a.TotalCheque " & _
            ",a.TotalTransfer,a.TransferID,a.ChequeID,a.ChequeDate,a.ChequeComm " & _
            ",a.AccountNO,a.BankName " & _
            ",a.Comments,a.FormDate,a.CallType  FROM tblSTORE_FinanceForm a INNER JOIN  tblSTORE_SellFacture b ON b.FactureNO = a.RelatedID WHERE b.IsDeleted=0 " & sQ & " order by b.FactureNO"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            rReader = cmd.ExecuteReader
            Dim iSum As Long = 0
            If rReader.HasRows = True Then
                Dim clsD As New clsConvertDate
                Dim Income, Debt, Remain, TotalRemain As Long, Sdate, PayDate As Date, BankName, ReportC As String
                ReportC = ""
                BankName = ""
                Do While rReader.Read
                    Income = IIf(rReader.Item("TotalCash").GetType Is GetType(DBNull), 0, rReader.Item("TotalCash"))
                    Debt = IIf(rReader.Item("TotalCheque").GetType Is GetType(DBNull), 0, rReader.Item("TotalCheque"))
                    Remain = IIf(rReader.Item("TotalTransfer").GetType Is GetType(DBNull), 0, rReader.Item("TotalTransfer"))
                    BankName = If(rReader.Item("BankName").GetType Is GetType(DBNull), "", LTrim(RTrim(rReader.Item("BankName"))))
                    ' The sign rule is the same: "Input" anywhere in CallType counts positive, and
                    ' everything else, including an empty CallType, counts negative.
                    If InStr(rReader.Item("CallType"), "Input") <> 0 Then
                        iSum = Income + Debt + Remain
                    Else
                        iSum = (Income + Debt + Remain) * (-1)
                    End If
                    Dim sFDate As String = ""
                    Try
                        Sdate = rReader.Item("FormDate")
                        Sdate = clsD.civil_persian(Sdate.Year, Sdate.Month, Sdate.Day)
                        sFDate = CStr(Sdate)
                    Catch Ex As Exception
                    End Try
                    ' The two branches again differ only in the cheque-date slot, so consumers can
                    ' split on "|" and read fixed positions.
                    If rReader.Item("ChequeDate").GetType Is GetType(DBNull) Then
                        ReportC = ReportC & rReader.Item("FNo") & "|" & LTrim(RTrim(rReader.Item("CPName"))) & "|" _
                       & sFDate & "|" & LTrim(RTrim(rReader.Item("FN"))) & "|" & iSum.ToString("###,###") _
                       & "|" & Income.ToString("###,###") & "|" & Remain.ToString("###,###") & "|" & rReader.Item("TransferID") _
                       & "|" & Debt.ToString("###,###") & "|" & rReader.Item("ChequeID") & "||" & rReader.Item("ChequeComm") _
                       & "|" & rReader.Item("AccountNO") & "|" & BankName & "|" & LTrim(RTrim(rReader.Item("Comments"))) & "~"
                    Else
                        Dim sPDate As String = ""
                        Try
                            PayDate = rReader.Item("ChequeDate")
                            PayDate = clsD.civil_persian(PayDate.Year, PayDate.Month, PayDate.Day)
                            sPDate = CStr(PayDate)
                        Catch Ex As Exception
                        End Try
                        ReportC = ReportC & rReader.Item("FNo") & "|" & LTrim(RTrim(rReader.Item("CPName"))) & "|" _
                        & sFDate & "|" & LTrim(RTrim(rReader.Item("FN"))) & "|" & iSum.ToString("###,###") _
                        & "|" & Income.ToString("###,###") & "|" & Remain.ToString("###,###") & "|" & rReader.Item("TransferID") _
                        & "|" & Debt.ToString("###,###") & "|" & rReader.Item("ChequeID") _
                        & "|" & sPDate & "|" & LTrim(RTrim(rReader.Item("ChequeComm"))) & "|" & rReader.Item("AccountNO") _
                        & "|" & BankName & "|" & LTrim(RTrim(rReader.Item("Comments"))) & "~"

                    End If
                    TotalRemain = TotalRemain + iSum
                Loop
                ' With rows present, each one appends text ending in "~", so ReportC is not empty
                ' here. The "Z1" result comes from the ELSE branch.
                If ReportC = "" Then Return "Z1"
                Return ReportC & "^" & TotalRemain.ToString("###,###")
            Else
                Return "Z1"
            End If
        Catch ex As Exception
            ' Logged under the Load_Financial label, the same as the invoice-filtered version.
            Bug.Save(iUId, sConnect, My.User.Name, "clsFactor\Load_Financial", "sQ:" & sQ, sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
