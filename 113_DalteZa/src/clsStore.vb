' Computes a user's net sales for one solar month. Sale converts the month's first and last day to
' Gregorian dates and sums the cash, cheque and transfer totals of that requester's sale-invoice
' finance forms with call type Input. It then sums the same totals for call type Output and
' returns the difference as text, or "Error" after logging.
Imports System.Data.SqlClient
Public Class clsStore
    Public Function Sale(iUId As Integer, sConnect As String, iYear As Integer, iMonth As Integer) As String
        Try
            Dim chResult As String = "Z1"
            Dim clsG As New clsGenaral
            Dim sSqls As String
            Dim dr As SqlDataReader
            Dim fdate, tDate As DateTime
            ' Sets the day count of the solar month: months 1 to 6 have 31 days, 7 to 11 have 30,
            ' and month 12 comes from PersianCalendar, so it has 30 days in a leap year and 29
            ' otherwise.
            Dim fDay As Integer = 31
            Select Case iMonth
                Case 7, 8, 9, 10, 11
                    fDay = 30
                Case 12
                    fDay = New Globalization.PersianCalendar().GetDaysInMonth(iYear, 12)
            End Select
            Dim iSell As Integer = 0
            Dim iRemove As Integer = 0
            Dim cd As New clsConvertDate
            ' fdate is the month's first day and tDate its last; both bounds are inclusive in the
            ' queries below.
            fdate = CDate(cd.persian_civil(iYear, iMonth, 1))
            tDate = CDate(cd.persian_civil(iYear, iMonth, fDay))
            cn = Connect.ConnectDB(sConnect)
            ' The dates go to the server as date parameters.
            sSqls = "SELECT sum(a.TotalCash + a.TotalCheque + a.TotalTransfer) as Sell " &
                    "FROM tblSTORE_FinanceForm a " &
                    "INNER JOIN  tblSTORE_SellFacture b ON b.FactureNO = a.RelatedID " &
                    "WHERE b.IsDeleted=0 and b.Title = 'فاکتور فروش' and a.CallType like '%Input%' and " &
                    "a.RelatedType = 'فاکتور فروش' AND b.RequesterID = " & iUId & " and a.FormDate>=@fdate and a.FormDate<=@tDate" &
            " GROUP BY RequesterID"
            cmd = New SqlCommand(sSqls, cn)
            cmd.Parameters.AddWithValue("@fdate", fdate)
            cmd.Parameters.AddWithValue("@tDate", tDate)
            dr = cmd.ExecuteReader
            ' GROUP BY yields no row when nothing matches, so a month without sales leaves iSell
            ' at 0 rather than reading a NULL.
            If dr.HasRows = True Then
                While dr.Read
                    ' The sum is assigned to an Integer, so a total outside the Integer range
                    ' throws and the method returns "Error".
                    iSell = dr.Item("sell")
                End While
            End If
            ' The first reader has to be closed before the same connection can run the second
            ' query.
            dr.Close()
            sSqls = "SELECT sum(a.TotalCash + a.TotalCheque + a.TotalTransfer) as Sell " &
                    "FROM tblSTORE_FinanceForm a " &
                    "INNER JOIN  tblSTORE_SellFacture b ON b.FactureNO = a.RelatedID " &
                    "WHERE b.IsDeleted=0 and b.Title = 'فاکتور فروش' and a.CallType like '%Output%' and " &
                    "a.RelatedType = 'فاکتور فروش' AND b.RequesterID = " & iUId & " and a.FormDate>=@fdate and a.FormDate<=@tDate" &
            " GROUP BY RequesterID"
            cmd = New SqlCommand(sSqls, cn)
            cmd.Parameters.AddWithValue("@fdate", fdate)
            cmd.Parameters.AddWithValue("@tDate", tDate)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    iRemove = dr.Item("sell")
                End While
            End If
            ' The Integer difference is converted to the String return type; for example, 1500 in
            ' and 200 out gives "1300".
            Return iSell - iRemove
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsStore\Benefit", "", "", 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsStore\Benefit", "", "", 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function


End Class
