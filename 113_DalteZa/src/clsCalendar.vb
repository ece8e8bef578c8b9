''' <summary>
''' Copies the calendar entries of year iY1 into year iY2 in tblIMS_Calendar. Each source row's
''' Persian date string is given the target year and converted to a Gregorian date through
''' clsConvertDate. Entries not marked bFix are also shifted by 11 days and converted back to
''' Persian. A row is inserted only when the result lands in iY2. New ids start at the value from
''' MaxNo. The function returns "Error", "Z1" for an empty source year, or else the last insert
''' result.
''' </summary>
Public Class clsCalendar
    Function CalculateCAlendar(ByVal iUId As Integer, ByVal sConnect As String, ByVal iY1 As Integer, ByVal iY2 As Integer, ByVal iDate As Integer)
        Dim sQuery As String = ""
        Dim sr As SqlClient.SqlDataReader
        Dim er As String
        Dim i As Integer, iSpan As Integer = -11, dGDate As Date
        Try
            Dim ig As Integer
            Dim o As New clsGenaral()

            ' MaxNo gives the first free iId. Any result other than "Error" is converted to an
            ' integer when assigned to i.
            er = o.MaxNo(iUId, sConnect, "iId", "tblIMS_Calendar")
            If er = "Error" Then Return er
            i = er

            cn = Connect.ConnectDB(sConnect)
            sQuery = "select * from tblIMS_Calendar where iYear =" & iY1
            ' Moving to a later year shifts non-fixed dates 11 days earlier, and moving back
            ' shifts them 11 days later. Equal years keep -11.
            If iY1 > iY2 Then iSpan = 11
            cmd = New SqlClient.SqlCommand(sQuery, cn)
            sr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If sr.HasRows Then
                Dim c As New clsConvertDate
                Do While sr.Read()
                    Dim TDate As String = sr("chDate")
                    dGDate = sr("chMDate")
                    TDate = Replace(TDate, iY1, iY2)
                    Dim d() As String = Split(TDate, "/")
                    dGDate = c.persian_civil(d(0), d(1), d(2))
                    ' Fixed entries keep their Persian day and month. Non-fixed ones are shifted
                    ' in Gregorian time, so their Persian day and month can change.
                    If Not sr("bFix") Then
                        dGDate = DateAdd(DateInterval.Day, iSpan, dGDate)
                        d = Split(dGDate.Year & "/" & dGDate.Month & "/" & dGDate.Day, "/")
                        TDate = c.civil_persian(d(0), d(1), d(2))
                    End If

                    ' Pads day and month to two digits, e.g. 1390/1/5 becomes 1390/01/05.
                    ' Left(TDate, 4) and the later string comparison against "/12/19" depend on
                    ' this.
                    If Len(TDate) < 10 Then
                        d = Split(TDate, "/")
                        If Len(d(2)) < 2 Then d(2) = "0" & d(2)
                        If Len(d(1)) < 2 Then d(1) = "0" & d(1)
                        TDate = d(0) & "/" & d(1) & "/" & d(2)
                    End If
                    ig = Left(TDate, 4)
                    ' Rows whose shifted date falls outside the target year are not inserted.
                    If iY2 = ig Then
                        er = o.ExecuteQuery(iUId, sConnect, "insert into tblIMS_Calendar (iId,iUserId,iDate,chDate,chMDate,iYear,chDes,chSMS,bHoliday,bFix) values(" & i & "," & iUId & "," & iDate & ",'" & TDate & "','" & dGDate.Date & "'," & ig & ",'" & Replace(sr("chDes") & "", "'", "''") & "','" & Replace(sr("chSMS") & "", "'", "''") & "','" & IIf(sr("bHoliday"), 1, 0) & "','" & IIf(sr("bFix"), 1, 0) & "')")
                        If er <> "Error" Then
                            ' The id advances only when the insert returns "Z".
                            If er = "Z" Then
                                i += 1
                            End If
                        Else
                            Return er
                        End If

                        If sr("bfix") = False Then Debug.Print("miladi")

                        ' When moving back a year, a non-fixed entry after 12/19 also gets a
                        ' month-01 copy in year ig. Its day is the old day + 11 - 29, or - 30 when
                        ' ig is 1385. For example, 1389/12/25 gives 1389/01/07.
                        If iY2 < iY1 And TDate > ig & "/12/19" And Not sr("bFix") Then
                            d = Split(TDate, "/")
                            If ig = 1385 Then
                                d(2) = Val(d(2) + 11) - 30
                            Else
                                d(2) = Val(d(2) + 11) - 29
                            End If
                            d(1) = "01"
                            d(2) = IIf(Val(d(2)) < 10, "0" & d(2), d(2))
                            TDate = d(0) & "/" & d(1) & "/" & d(2)
                            dGDate = c.persian_civil(d(0), d(1), d(2))
                            er = o.ExecuteQuery(iUId, sConnect, "insert into tblIMS_Calendar (iId,iUserId,iDate,chDate,chMDate,iYear,chDes,chSMS,bHoliday,bFix) values(" & i & "," & iUId & "," & iDate & ",'" & TDate & "','" & dGDate.Date & "'," & ig & ",'" & Replace(sr("chDes") & "", "'", "''") & "','" & Replace(sr("chSMS") & "", "'", "''") & "','" & IIf(sr("bHoliday"), 1, 0) & "','" & IIf(sr("bFix"), 1, 0) & "')")
                            If er <> "Error" Then
                                If er = "Z" Then
                                    i += 1
                                End If
                            Else
                                Return er
                            End If
                        End If
                    End If
                Loop
            Else
                ' "Z1" signals that the source year has no rows.
                er = "Z1"
            End If
            Return er
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCalendar\CalculateCAlendar", " iYear:" & iY2, sQuery, 7, 1, "", True, 0)
            Return "Error"
        Finally
            ' The history record is written on both success and failure paths.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsCalendar\CalculateCAlendar", " iYear:" & iY2, sQuery, 7, 1, "", True, 0)
            If sr IsNot Nothing Then sr.Close()
            ' CommandBehavior.CloseConnection closes cn along with the reader, so this only
            ' catches a connection still open.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
