' Sends caller-written SQL text to SQL Server through System.Data.SqlClient, with no parameters,
' and returns the outcome as a single value instead of a result set. ExecuteQuery runs a statement
' that returns no rows. MaxNo works out a next number from a column maximum. The two
' GeneralQuery_asM overloads flatten a reader into one string, selecting columns by the aliases M
' or M1 to Mn. None of the four methods declares cn or cmd, so each call assigns the same two
' variables and replaces the connection and command from the call before. Callers must check for
' the marker values before treating a result as data.
Imports System.Data.SqlClient
''' <summary>
''' Helpers that get a connection from Connect.ConnectDB with sConnect, run one SQL text and close
''' the connection again. Each method catches every exception in its body and logs it through
''' bug.Save. The log entry holds the user id, the connection string, the current user name and the
''' SQL. The method then returns a marker value instead of throwing: "Error", or 0 from MaxNo.
''' </summary>
Public Class clsGenaral

    ''' <summary>
    ''' Runs sSQL and expects no result set. Returns "Z" when the command completes and "Error" when
    ''' anything throws, including the connect step. The count of affected rows is dropped, so "Z"
    ''' comes back even when nothing changed. Failures are logged, not rethrown.
    ''' </summary>
    Function ExecuteQuery(ByVal iUId As Integer, ByVal sConnect As String, ByVal sSQL As String)


        Try
            ' ExecuteNonQuery needs an open connection, and nothing here calls Open. The command
            ' can only succeed if ConnectDB returns cn already open.
            cn = Connect.ConnectDB(sConnect)
            ' sSQL becomes the whole command text. Any values must already be written into it by
            ' the caller. Several statements separated by semicolons run as one batch.
            cmd = New SqlCommand(sSQL, cn)
            ' A SQL error raised by the statement comes out here as a SqlException. No
            ' CommandTimeout is set, so the command's default timeout applies.
            cmd.ExecuteNonQuery()
            ' Assigning to the function name sets the return value without leaving the method, so
            ' the Finally block still runs before the caller gets "Z". There is no As clause, so
            ' the result is an Object holding a String.
            ExecuteQuery = "Z"

        Catch ex As Exception
            ' The query text is passed twice, as both the parameter text and the query text of the
            ' log entry.
            bug.Save(iUId, sConnect, My.User.Name, "clsGenaral\ExecuteQuery", sSQL, sSQL, 7, 1, "", True, 0)
            ' This method returns only two values, "Z" and "Error", so a caller needs to compare
            ' against just those two.
            ExecuteQuery = "Error"

        Finally
            ' Runs on both success and failure. Only an open connection is closed; a connection in
            ' any other state is left as it is.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Returns one more than the largest value of chFieldName in tblIMS_Name. Both names are pasted
    ''' into the SQL text, so they must name an existing column and table. If the maximum is 41 the
    ''' result is 42. An empty table, or a column holding only NULLs, gives 1. Any failure gives 0,
    ''' and a successful call never returns 0.
    ''' </summary>
    Function MaxNo(ByVal iUId As Integer, ByVal sConnect As String, ByVal chFieldName As String, ByVal tblIMS_Name As String)
        Dim cc As SqlDataReader
        ' chID starts at the Integer default of 0, but every path through the Try sets it before
        ' it is returned.
        Dim chID As Integer
        ' Query is declared outside the Try and starts as "" so the Catch can still log it. When
        ' the connect step fails, the log entry gets an empty query text, because the SELECT has
        ' not been built yet.
        Dim Query As String = ""
        ' The connect, the SQL build and the read are all inside the Try. A misspelled table or
        ' column name therefore reaches the Catch as a SqlException.
        Try
            cn = Connect.ConnectDB(sConnect)
            ' The names are joined in exactly as given, with no brackets added. A name with spaces
            ' must be passed already bracketed, such as "[Order No]". A schema prefix such as
            ' "dbo.Items" works because it is pasted as written. The alias M is the name the
            ' reader asks for below.
            Query = "select max(" & chFieldName & ") M from  " & tblIMS_Name
            cmd = New SqlCommand(Query, cn)

            ' Unlike both GeneralQuery_asM overloads, this reader is opened without
            ' CommandBehavior.CloseConnection and is not closed in the method. Only the Finally
            ' block releases cn.
            cc = cmd.ExecuteReader

            ' MAX without GROUP BY returns one row even for an empty table, holding NULL. The
            ' empty case is therefore handled by the DBNull test below.
            If cc.HasRows Then

                ' MAX without GROUP BY gives a single row, so this loop body runs exactly once and
                ' chID ends as that row's value.
                While cc.Read
                    ' This test must come before the addition, because adding 1 to DBNull throws.
                    ' That would end in the Catch and return 0 instead of 1.
                    If cc.Item("M").GetType Is GetType(System.DBNull) Then
                        chID = 1
                    Else
                        ' The addition is late-bound on the column's value. A maximum at
                        ' Integer.MaxValue or above cannot fit in chID, so it ends in the Catch
                        ' and the method returns 0. A text column holding a number such as "41" is
                        ' converted and gives 42.
                        chID = cc.Item("M") + 1
                        ' Only a maximum of -1 reaches this line, because 0 is kept to signal
                        ' failure. A lower maximum passes through unchanged, so -5 gives -4.
                        If chID = 0 Then chID = 1
                    End If

                End While
            Else
                chID = 1
            End If
            ' chID is an Integer, so a decimal maximum is rounded when the sum is assigned, with
            ' halves going to the even number. A maximum of 41.6 gives 42.6 and then 43. A maximum
            ' of 41.5 gives 42.5 and then 42.
            MaxNo = chID
        Catch ex As Exception
            ' The log label reads cls_CdDes\MaxNo, not the name of this class, so search the log
            ' for that text. The parameter text records both names.
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\MaxNo", "chFieldName:" & chFieldName & ",tblIMS_Name:" & tblIMS_Name, Query, 7, 1, "", True, 0)
            ' Callers should test for 0 exactly, not for values below 1, because a column holding
            ' negative numbers gives negative results on success.
            MaxNo = 0

        Finally
            ' This is the only step that closes the connection this method used, whether the read
            ' succeeded or not.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Reads a query whose result column is aliased M and returns its text with leading and
    ''' trailing spaces removed. If there are several rows, only the last row's value is kept. No
    ''' rows and a NULL both return "Z1", so callers cannot tell them apart. "Error" means the query
    ''' failed or has no column M, and the failure is logged.
    ''' </summary>
    Function GeneralQuery_asM(ByVal iUId As Integer, ByVal sConnect As String, ByVal ssQuery As String)
        Dim cc As SqlDataReader
        ' Every row read assigns chID, and HasRows means at least one row is read. The empty start
        ' value is therefore never returned from this overload.
        Dim chID As String = ""
        ' A syntax error in ssQuery, a missing table and a timeout all land in the same Catch and
        ' come back as "Error".
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Any text SQL Server accepts works here, including an EXEC call of a stored
            ' procedure, as long as the first result set has a column named M.
            cmd = New SqlCommand(ssQuery, cn)
            ' With CloseConnection, closing cc would also close cn. This method never closes cc,
            ' so the connection stays open until the Finally block checks its state.
            cc = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            ' HasRows and Read look only at the first result set. Rows in a later result set of a
            ' batch are never seen.
            If cc.HasRows Then
                ' Each Read overwrites chID. With "select name M from T order by name", the result
                ' is the last name in that order, so a query meant for one value should return one
                ' row.
                While cc.Read
                    ' Item finds the alias by name, trying an exact match first and then one that
                    ' ignores case, so an alias written m is found too. A missing alias throws
                    ' IndexOutOfRangeException, which ends in the Catch.
                    If cc.Item("M").GetType Is GetType(System.DBNull) Then
                        ' A NULL in an earlier row is overwritten by later rows. Only a NULL in
                        ' the last row reaches the caller as "Z1".
                        chID = "Z1"
                    Else
                        ' LTrim and RTrim strip spaces only. Tabs and line breaks at either end
                        ' stay in the value.
                        chID = LTrim(RTrim(cc.Item("M").ToString))
                    End If
                End While
            Else
                chID = "Z1"
            End If
            ' The function declares no type, so this is returned as an Object holding a String.
            GeneralQuery_asM = chID
        Catch ex As Exception
            ' Both overloads log under this same cls_CdDes label, so an entry does not show which
            ' overload failed.
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\GeneralQuery_asM", "ssQuery:" & ssQuery, ssQuery, 7, 1, "", True, 0)
            ' On success, a column value that is itself "Error" or "Z1" comes back unchanged. Such
            ' text in the data reads the same as the markers.
            GeneralQuery_asM = "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Turns every row of ssQuery into one string. iCount is how many columns the query returns,
    ''' and those columns must be aliased M1 to Mn. Within a row the values are joined with "|", and
    ''' each row ends with "~". For example, with iCount 2 the rows ("A ", "1") and (NULL, "2") give
    ''' "A|1~|2~". A query with no rows returns "Z1" whatever iCount is. Any failure is logged and
    ''' returns "Error".
    ''' </summary>
    Function GeneralQuery_asM(ByVal iUId As Integer, ByVal sConnect As String, ByVal ssQuery As String, ByVal iCount As Integer)
        Dim cc As SqlDataReader
        ' The appending cases add to this empty start, so the first row's text has no separator in
        ' front of it.
        Dim chID As String = ""
        Try
            ' Even when iCount has no case, a connection is opened and the query runs in full on
            ' the server before the result is dropped.
            cn = Connect.ConnectDB(sConnect)
            ' ssQuery must produce the aliases itself. For example, "select code M1, name M2 from
            ' T" goes with iCount 2.
            cmd = New SqlCommand(ssQuery, cn)
            ' CommandBehavior.CloseConnection makes closing the reader close cn as well. The
            ' Finally block closes cn directly if it is still open.
            cc = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' Only the first result set is checked. If a batch's first set is empty, the result is
            ' "Z1" even when a later set has rows.
            If cc.HasRows Then
                ' Only the values -1 to 15 have a case. Any other iCount reads no rows, and the
                ' function returns "" even when the query returned rows.
                Select Case iCount
                    ' This case reads a single column named M, not M1, and keeps only the last
                    ' row's value. A NULL gives "" here, where the three-argument overload gives
                    ' "Z1".
                    Case 0, 1
                        ' Writes only to the debug listeners and has no effect on the returned
                        ' string.
                        System.Diagnostics.Debug.WriteLine(iCount & ":must be change change")
                        ' Unlike every other case, each row here overwrites chID instead of
                        ' appending to it.
                        While cc.Read
                            ' A NULL in the last row gives "", which the caller cannot tell apart
                            ' from the "" an unsupported iCount returns.
                            If cc.Item("M").GetType Is GetType(System.DBNull) Then
                                chID = ""
                            Else
                                ' A query that aliases its column M1 fails on this lookup and
                                ' returns "Error". iCount 1 therefore cannot be used with the M1
                                ' naming the other cases need.
                                chID = LTrim(RTrim(cc.Item("M").ToString))
                            End If
                        End While
                    ' Reads the single column M1 and ends every row with "~". The rows "a", NULL
                    ' and "c" give "a~~c~".
                    Case -1
                        ' With iCount -1 the output has no "|" at all. A five-row result holds
                        ' five "~", so it splits on "~" alone.
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                ' A NULL still adds the row terminator, so each row read adds
                                ' exactly one "~" in this case.
                                chID += "~"
                            Else
                                ' Values are not escaped. A value that contains "|" or "~" moves
                                ' the fields for any caller that splits the result on those
                                ' characters.
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "~"
                            End If
                        End While
                    ' Every case from 2 to 15 follows the same pattern for its own count. Columns
                    ' M1 to M(n-1) each end with "|", and the last column ends with "~". If the
                    ' query lacks one of these aliases, cc.Item throws and the caller gets
                    ' "Error". Extra columns are ignored. A new case must end its last column with
                    ' "~", or the rows run together.
                    Case 2
                        ' Example for this case: the rows (" 10", "Alpha ") and ("11", NULL) give
                        ' "10|Alpha~11|~".
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                ' A NULL still writes its separator, so every row keeps the same
                                ' number of fields. An empty field can mean either NULL or an
                                ' empty string.
                                chID += "|"
                            Else
                                ' RTrim removes the padding SQL Server adds to char(n) values. A
                                ' char(5) code holding "AB" comes back as "AB", not "AB" followed
                                ' by three spaces.
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If
                            ' Columns are looked up by alias, not by position, so M2 may come
                            ' before M1 in the SELECT list without changing the output order.
                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                ' A NULL in the last column leaves the row ending in "|~", as in
                                ' "11|~".
                                chID += "~"
                            Else
                                ' The "~" closes this row, and the next Read starts appending the
                                ' following row straight after it.
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "~"
                            End If
                        End While

                    ' Three columns give two "|" and one "~" per row. The row ("x", NULL, " 7 ")
                    ' gives "x||7~".
                    Case 3
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If

                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If
                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "~"
                            End If
                        End While
                    ' Four columns, so a result of r rows holds 3r "|" and r "~" as long as no
                    ' value contains either character.
                    Case 4
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "~"
                            End If

                        End While
                    ' Five columns. Numbers are formatted by ToString in the current culture, so a
                    ' decimal 12.50 may appear as "12.50" on one machine and "12,50" on another.
                    Case 5
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "~"
                            End If
                        End While
                    ' Six columns. A bit column comes back as "True" or "False", the .NET text for
                    ' a Boolean, not as 1 or 0.
                    Case 6
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "~"
                            End If
                        End While
                    ' Seven columns. A datetime value is written in the current culture's date and
                    ' time format, so the same row can give different text on different machines.
                    Case 7
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "~"
                            End If
                        End While
                    ' Eight columns. A uniqueidentifier value is written in the usual hyphenated
                    ' form that Guid.ToString gives.
                    Case 8
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If

                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "~"
                            End If
                        End While
                    ' Nine columns. A NULL in M9 ends the row with a bare "~", so a row of nine
                    ' NULLs is eight "|" followed by "~".
                    Case 9
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "|"
                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "~"
                            End If
                        End While
                    ' Ten columns. M10 is matched by its full name, so it is not confused with M1
                    ' even though the names share a prefix.
                    Case 10
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "|"
                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "|"
                            End If
                            If cc.Item("M10").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M10").ToString)) & "~"
                            End If

                        End While
                    ' Eleven columns. A varbinary value comes back as the text "System.Byte[]",
                    ' because ToString on a byte array gives its type name.
                    Case 11
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "|"
                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "|"
                            End If
                            If cc.Item("M10").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M10").ToString)) & "|"
                            End If
                            If cc.Item("M11").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M11").ToString)) & "~"
                            End If

                        End While

                    ' Twelve columns. Each row has eleven "|" and then "~", so splitting one row
                    ' on "|" gives twelve fields in M1 to M12 order.
                    Case 12
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "|"
                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "|"
                            End If
                            If cc.Item("M10").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M10").ToString)) & "|"
                            End If
                            If cc.Item("M11").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M11").ToString)) & "|"
                            End If

                            If cc.Item("M12").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M12").ToString)) & "~"
                            End If
                        End While
                    ' Thirteen columns. Apart from M8, every value is converted with ToString as
                    ' in the other cases.
                    Case 13
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                ' In this case M8 alone goes through CStr instead of ToString. For
                                ' some types, dates among them, the two can produce different
                                ' text.
                                chID += LTrim(RTrim(CStr(cc.Item("M8")))) & "|"

                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "|"
                            End If
                            If cc.Item("M10").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M10").ToString)) & "|"
                            End If
                            If cc.Item("M11").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M11").ToString)) & "|"
                            End If

                            If cc.Item("M12").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M12").ToString)) & "|"
                            End If

                            If cc.Item("M13").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M13").ToString)) & "~"
                            End If

                        End While
                    ' Fourteen columns. An empty string and a string of only spaces both trim to
                    ' nothing, so both look like NULL in the output.
                    Case 14
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "|"
                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "|"
                            End If
                            If cc.Item("M10").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M10").ToString)) & "|"
                            End If
                            If cc.Item("M11").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M11").ToString)) & "|"
                            End If

                            If cc.Item("M12").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M12").ToString)) & "|"
                            End If

                            If cc.Item("M13").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M13").ToString)) & "|"
                            End If
                            If cc.Item("M14").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M14").ToString)) & "~"
                            End If

                        End While
                    ' Fifteen is the highest count with a case. A query run with iCount 16 returns
                    ' "" after running, and nothing is logged, because nothing throws.
                    Case 15
                        While cc.Read
                            If cc.Item("M1").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M1").ToString)) & "|"
                            End If


                            If cc.Item("M2").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M2").ToString)) & "|"
                            End If

                            If cc.Item("M3").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M3").ToString)) & "|"
                            End If

                            If cc.Item("M4").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M4").ToString)) & "|"
                            End If
                            If cc.Item("M5").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M5").ToString)) & "|"
                            End If
                            If cc.Item("M6").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M6").ToString)) & "|"
                            End If
                            If cc.Item("M7").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M7").ToString)) & "|"
                            End If
                            If cc.Item("M8").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M8").ToString)) & "|"
                            End If
                            If cc.Item("M9").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M9").ToString)) & "|"
                            End If
                            If cc.Item("M10").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M10").ToString)) & "|"
                            End If
                            If cc.Item("M11").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M11").ToString)) & "|"
                            End If

                            If cc.Item("M12").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M12").ToString)) & "|"
                            End If

                            If cc.Item("M13").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M13").ToString)) & "|"
                            End If
                            If cc.Item("M14").GetType Is GetType(System.DBNull) Then
                                chID += "|"
                            Else
                                chID += LTrim(RTrim(cc.Item("M14").ToString)) & "|"
                            End If
                            ' M15 closes the row with "~", as the final column does in every other
                            ' case.
                            If cc.Item("M15").GetType Is GetType(System.DBNull) Then
                                chID += "~"
                            Else
                                chID += LTrim(RTrim(cc.Item("M15").ToString)) & "~"
                            End If


                        End While
                End Select
            Else
                ' This check comes before iCount is looked at, so an empty result is "Z1" for
                ' every iCount. A result of "" therefore never means no rows.
                chID = "Z1"
            End If

            ' The trailing "~" stays in the result. Splitting on "~" gives one empty element after
            ' the last row.
            GeneralQuery_asM = chID
        Catch ex As Exception
            ' The logged parameter text holds only the query, not iCount, so an entry does not
            ' show which case was being read.
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\GeneralQuery_asM", "ssQuery:" & ssQuery, ssQuery, 7, 1, "", True, 0)
            ' Any text already built for earlier rows, or for part of the current row, is
            ' discarded. The caller sees only "Error".
            GeneralQuery_asM = "Error"
        Finally
            ' Closes cn in every outcome: after the loop finishes, after an unsupported iCount
            ' skips it, or after an exception partway through a row.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

End Class
