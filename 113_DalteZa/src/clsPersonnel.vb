''' <summary>
''' Reads and writes personnel records by joining tblIMS_Personnel, tblIMS_CompanyPerson and [User],
''' and also handles each person's description and salary rows. Every method opens a connection from
''' the passed connection string and builds SQL text. Readers flatten rows into one string, with
''' fields split by "|" and rows ended by "~", and return "Z1" when nothing matched
''' (Search_UseriIdName and Search_UseriIdName_SQ return an empty string instead). Writers return
''' "Z", a new id, or a message. Any exception yields "Error" after bug.Save. The finally block of
''' every method calls bug.SaveHistory and closes an open connection, even after an early Exit
''' Function. Save and Update check for nickname conflicts before they write, so their steps must
''' keep that order.
''' </summary>
Public Class clsPersonnel

    ''' <summary>
    ''' Holds the statement text most recently built by a method, so the catch and finally blocks
    ''' can log the statement that was current when a call ended.
    ''' </summary>
    Dim sSQL As String


    ''' <summary>
    ''' Starts sSQL empty, so a failure before any statement is built logs an empty text.
    ''' </summary>
    Sub New()

        sSQL = ""

    End Sub

    ''' <summary>
    ''' Returns one record per person, ordered by chName, with 12 "|"-separated fields ending in the
    ''' joined chName and chPFName. The return type is left undeclared, so the result comes back as
    ''' Object holding a String.
    ''' </summary>
    Public Function Personnel(ByVal iUId As Integer, ByVal sConnect As String, ByVal iActive As Integer, ByVal sQ As String)

        Dim Des As String

        Des = ""
        Try


            '0 no active , 1 active, 2 with end date , 3 select from (tblIMS_Person) , 4 search all and except below

            If iActive = 0 Or iActive = 1 Then
                ' Here the caller's sQ is appended after the built condition, so for modes 0, 1, 2
                ' and 4 it must start with a connective. For example, iActive=1 with sQ=" and
                ' iCompanyUnitCd=5" gives " where iEndWDate=0 and  bActive=1 and
                ' iCompanyUnitCd=5". Any iActive outside 0-4 leaves sQ unchanged, so it must then
                ' carry its own "where".
                sQ = " where iEndWDate=0 and  bActive=" & iActive & sQ
            ElseIf iActive = 2 Then
                sQ = " where iEndWDate<>0 " & sQ
            ElseIf iActive = 3 Then
                ' In mode 3 sQ is a bare condition, and an empty sQ means no filter at all.
                If sQ <> "" Then
                    sQ = " where " & sQ
                End If
            ElseIf iActive = 4 Then
                sQ = " where iEndWDate=0 " & sQ
            End If

            cn = Connect.ConnectDB(sConnect)
            sSQL = "select P.iUserId,P.chDadName,P.chShNo,P.chMeliCd,P.iBirthDate,U.NickName UN,U.Password Pas,P.iCompanyUnitCd,P.bActive,P.iStartWDate,P.iEndWDate,C.chName,C.chPFName " & _
            "from tblIMS_Personnel as P inner join tblIMS_CompanyPerson as C on C.iId=P.iUserId inner join [User] U on U.Id=P.iUserId " & sQ & " order by C.chName"

            cmd = New SqlClient.SqlCommand(sSQL, cn)
            ' CloseConnection closes the connection once the reader is closed. The finally block
            ' still closes it if it is open, for example after an exception.
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows = True Then
                While dr.Read
                    ' Field 6, the password, stays blank at its place for the callers' positions.
                    Des = Des & dr("iUserId") & "|" & LTrim(RTrim(dr("chDadName"))) & "|" & LTrim(RTrim(dr("chShNo"))) & "|" & LTrim(RTrim(dr("chMeliCd"))) & "|" & dr("iBirthDate") & "|" & LTrim(RTrim(dr("UN"))) & "|" & " " & "|" & dr("iCompanyUnitCd") & "|" & dr("bActive") & "|" & dr("iStartWDate") & "|" & dr("iEndWDate") & "|" & LTrim(RTrim(dr("chName"))) & " " & LTrim(RTrim(dr("chPFName"))) & "~"
                End While
            Else
                ' "Z1" tells callers there were no matches, as distinct from "Error".
                Des = "Z1"
            End If
            Personnel = Des
        Catch ex As Exception
            ' Logs the mode and the already rewritten sQ, so the entry shows the clause as it was
            ' built.
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Personnel", "iActive:" & iActive & ",sQ:" & sQ, sSQL, 7, 1)
            Personnel = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Personnel", "iActive:" & iActive & ",sQ:" & sQ, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates a person under id iUId, which is also the id passed to logging. If the nickname
    ''' already exists in [User], it returns that stored nickname, trimmed, instead of "Z".
    ''' Otherwise it inserts the tblIMS_Personnel row and then the [User] row, each on a fresh
    ''' connection. The return type is undeclared.
    ''' </summary>
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDadName As String, ByVal chShNo As String, ByVal chMeliCd As String, ByVal iBirthDate As Integer, ByVal UN As String, ByVal Pas As String, ByVal iCompanyUnitCd As Integer, ByVal bActive As Integer, ByVal chAccessForms As String, ByVal iPNo As Integer, ByVal iStartWDate As Integer, ByVal iEndWDate As Integer)
        Try

            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from [User] where NickName=@UN"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            ' A Nothing nickname is sent as an empty string, so it conflicts with any existing
            ' empty nickname.
            cmd.Parameters.AddWithValue("@UN", If(UN, ""))
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    ' The first matching row ends the method at once. The reader is left open, but
                    ' the finally block still closes the connection.
                    Save = (LTrim(RTrim(dr("NickName"))))
                    Exit Function
                End While
            End If

            ' The reader is closed before the next command, because a second command cannot run on
            ' this connection while a reader is still open on it.
            dr.Close()
            cn.Close()
            cn = Connect.ConnectDB(sConnect)
            ' The columns after iEndWDate get fixed starting values, and Update later overwrites
            ' most of them. The 13 for iBimeDate and -1 for iEmploy match the defaults of Update's
            ' optional parameters.
            sSQL = "insert into tblIMS_Personnel(chUserName,iUserId,chDadName,chShNo,chMeliCd,iBirthDate,iCompanyUnitCd,bActive,chAccessForms,iPNo,iStartWDate,iEndWDate,iEmployId,iKartNo,chBime,iBimeDate,iEmploy,bOn,iFixQNo,bFullAccess,chPic,chAccountNo,chIP) " & _
                "values(@UN," & iUId & ",@chDadName,@chShNo,@chMeliCd,'" & iBirthDate & "'," & iCompanyUnitCd & "," & bActive & ",@chAccessForms," & iPNo & "," & iStartWDate & "," & iEndWDate & ",0,0,'',13,-1,0,0,0,'','','') "

            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@UN", If(UN, ""))
            cmd.Parameters.AddWithValue("@chDadName", If(chDadName, ""))
            cmd.Parameters.AddWithValue("@chShNo", If(chShNo, ""))
            cmd.Parameters.AddWithValue("@chMeliCd", If(chMeliCd, ""))
            cmd.Parameters.AddWithValue("@chAccessForms", If(chAccessForms, ""))
            cmd.ExecuteNonQuery()


            ' The two inserts run as separate commands. If this one fails, the result is "Error"
            ' while the tblIMS_Personnel row written above stays in place.
            cn.Close()
            cn = Connect.ConnectDB(sConnect)
            sSQL = "insert into [User] (Id,NickName,Password) values(" & iUId & ",@UN,@Pas)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@UN", If(UN, ""))
            cmd.Parameters.AddWithValue("@Pas", If(Pas, ""))
            cmd.ExecuteNonQuery()

            Save = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Save", "iUId:" & iUId & ",chDadName:" & chDadName & ",chShNo:" & chShNo & ",chMeliCd:" & chMeliCd & ",iBirthDate:" & iBirthDate & ",NickName:" & UN & ",iCompanyUnitCd:" & iCompanyUnitCd & ",bActive:" & bActive & ",iPNo:" & iPNo, sSQL, 7, 1)
            Save = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Save", "iUId:" & iUId & ",chDadName:" & chDadName & ",chShNo:" & chShNo & ",chMeliCd:" & chMeliCd & ",iBirthDate:" & iBirthDate & ",NickNAme:" & UN & ",iCompanyUnitCd:" & iCompanyUnitCd & ",bActive:" & bActive & ",iPNo:" & iPNo, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Edits a person in four steps: check the nickname, optionally check the card number, update
    ''' [User], then update tblIMS_Personnel. A conflict at either check returns a fixed message
    ''' text with the other holder's name spliced in, and nothing is written. On success it returns
    ''' whatever clsPersonnelAccess.Save_UserAccess returns for chAccessForms, or "Z1" when no
    ''' personnel row matched iUId.
    ''' </summary>
    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDadName As String, ByVal chShNo As String, _
                            ByVal chMeliCd As String, ByVal iBirthDate As Integer, ByVal UserName As String, ByVal iCompanyUnitCd As Integer, ByVal bActive As Integer, _
                            ByVal chAccessForms As String, ByVal iPNo As Integer, ByVal iStartWDate As Integer, ByVal iEmployId As Integer, _
                            ByVal iKartNo As Integer, ByVal chBime As String, ByVal bFullAccess As Integer, _
                            Optional ByVal iEndWDate As Integer = 0, Optional ByVal iBimeDate As Integer = 13, Optional ByVal iEmploy As Integer = -1, Optional ByVal chAccountNo As String = "", _
                            Optional ByVal chIP As String = "")
        ' dr is declared here because the nickname check and the card check share it.
        Dim Des As String = "", dr As SqlClient.SqlDataReader
        Try

            cn = Connect.ConnectDB(sConnect)
            ' The Id<> condition leaves the person being edited out, so keeping one's own nickname
            ' is not a conflict.
            sSQL = "select NickName from [User] where NickName=@UserName and Id<>" & iUId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@UserName", If(UserName, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    ' The loop keeps the last matching nickname, which is the only one quoted in
                    ' the message.
                    Des = LTrim(RTrim(dr("NickName")))
                End While
                Update = " اين NickName قبلا براي خانم /آقاي   " & Des & " وارد  شده است لطفاًًً آنرا تغيير دهيد . "
                Exit Function
            End If

            dr.Close()
            cn.Close()
            cn = Connect.ConnectDB(sConnect)
            ' A card number of 0 or -1 skips the uniqueness check, so any number of people may
            ' hold these two values.
            If iKartNo = 0 Or iKartNo = -1 Then

            Else
                ' The join supplies N, the other holder's full name, for the conflict message. The
                ' card number is compared as a quoted literal.
                sSQL = "select P.*,C.chName + ' ' + C.chPFName N from tblIMS_Personnel P inner join tblIMS_CompanyPerson C on C.iId=P.iUserId where P.iUserId <> " & iUId.ToString & " and P.iKartNo='" & iKartNo.ToString & "'  "
                cmd = New SqlClient.SqlCommand(sSQL, cn)
                dr = cmd.ExecuteReader
                If dr.HasRows = True Then
                    While dr.Read
                        Des = LTrim(RTrim(dr("N")))
                    End While
                    Update = "  این شماره کارت قبلاً براي خانم /آقاي   " & Des & " وارد  شده است لطفاًًً آنرا تغيير دهيد . "
                    Exit Function
                End If

            End If

            ' This is reached with either the card-check reader open or the nickname reader
            ' already closed at the earlier Close call.
            dr.Close()
            cn.Close()
            'make user Id no active
            Dim Gen As New clsGenaral, NoActive As String = ""
            ' The flag is inverted for [User]: bActive=0 stores noActive=1, and any other bActive
            ' value stores noActive=0.
            If bActive = 0 Then

                NoActive = "1"

            Else
                NoActive = "0"

            End If

            ' Replace doubles each single quote, so a nickname such as O'Neil is written as
            ' O''Neil inside the literal. Des is reassigned below, so the value returned here does
            ' not affect Update's result.
            Des = Gen.ExecuteQuery(iUId, sConnect, "Update [User] set NickName='" & Replace(UserName, "'", "''") & "', noActive=" & NoActive & " where Id=" & iUId)


            cn = Connect.ConnectDB(sConnect)
            ' A caller that omits the optional arguments resets iEndWDate to 0, iBimeDate to 13,
            ' iEmploy to -1 and chAccountNo and chIP to empty.
            sSQL = "update tblIMS_Personnel set chUserName=@UserName, chDadName=@chDadName,chShNo=@chShNo,chMeliCd=@chMeliCd,iBirthDate=" & iBirthDate & ",iCompanyUnitCd=" & iCompanyUnitCd & ",bActive=" & bActive & ",chAccessForms=@chAccessForms,iStartWDate=" & iStartWDate & ",iEndWDate=" & iEndWDate & ",iEmployId=" & iEmployId & ",chBime=@chBime,iKartNo=" & iKartNo & ",iBimeDate=" & iBimeDate & ",iEmploy=" & iEmploy & ",bFullAccess=" & bFullAccess & ",chAccountNo=@chAccountNo,chIP=@chIP where iUserId=" & iUId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@UserName", If(UserName, ""))
            cmd.Parameters.AddWithValue("@chDadName", If(chDadName, ""))
            cmd.Parameters.AddWithValue("@chShNo", If(chShNo, ""))
            cmd.Parameters.AddWithValue("@chMeliCd", If(chMeliCd, ""))
            cmd.Parameters.AddWithValue("@chAccessForms", If(chAccessForms, ""))
            cmd.Parameters.AddWithValue("@chBime", If(chBime, ""))
            cmd.Parameters.AddWithValue("@chAccountNo", If(chAccountNo, ""))
            cmd.Parameters.AddWithValue("@chIP", If(chIP, ""))
            Dim i As Integer = cmd.ExecuteNonQuery
            ' Access forms are saved only when a tblIMS_Personnel row with this iUserId was
            ' updated.
            If i > 0 Then


                Dim User As New clsPersonnelAccess


                Des = User.Save_UserAccess(iUId, sConnect, chAccessForms)
            Else
                ' [User] was already updated at this point, even though no personnel row matched.
                Des = "Z1"
            End If
            Update = Des
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Update", "chDadName:" & chDadName & ",chShNo:" & chShNo & ",chMeliCd:" & chMeliCd & ",iBirthDate:" & iBirthDate & ",NickName:" & UserName & ",iCompanyUnitCd:" & iCompanyUnitCd & ",bActive:" & bActive & ",chAccessForms:" & chAccessForms & ",iStartWDate:" & iStartWDate & ",iEndWDate:" & iEndWDate & ",iEmpoyId:" & iEmployId & ",iKartNo:" & iKartNo, sSQL, 7, 1)
            Update = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Update", "chDadName:" & chDadName & ",chShNo:" & chShNo & ",chMeliCd:" & chMeliCd & ",iBirthDate:" & iBirthDate & ",NickName:" & UserName & ",iCompanyUnitCd:" & iCompanyUnitCd & ",bActive:" & bActive & ",chAccessForms:" & chAccessForms & ",iStartWDate:" & iStartWDate & ",iEndWDate:" & iEndWDate & ",iEmpoyId:" & iEmployId & ",iKartNo:" & iKartNo, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function


    ''' <summary>
    ''' Returns "UId|NickName|chName chPFName~" for each person, ordered by chName. No matches gives
    ''' an empty string, not "Z1".
    ''' </summary>
    Public Function Search_UseriIdName(ByVal iUId As Integer, ByVal sConnect As String, ByVal iActive As Integer) As String
        Dim Des As String = ""
        Dim sQ As String = ""
        '0 no active , 1 active, 2 --> with end date , 3 --> all
        Try

            ' Any iActive outside 0-3 leaves sQ empty, so it lists everyone, the same as mode 3.
            If iActive = 0 Or iActive = 1 Then
                ' For example, iActive=0 gives " where iEndWDate=0 and  bActive=0".
                sQ = " where iEndWDate=0 and  bActive=" & iActive
            ElseIf iActive = 2 Then
                sQ = " where iEndWDate<>0 "
            ElseIf iActive = 3 Then
                sQ = ""
            End If


            cn = Connect.ConnectDB(sConnect)
            sSQL = "select P.iEndWDate,P.bActive,P.iUserId UId,U.NickName UN,C.chName L,C.chPFName F " & _
            "from tblIMS_Personnel P inner join tblIMS_CompanyPerson C on C.iId=P.iUserId " & _
            "inner join [User] U on U.Id=P.iUserId " & sQ & " order by C.chName"
            cmd = New SqlClient.SqlCommand(sSQL, cn)

            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows = True Then
                While dr.Read
                    ' Values are not trimmed here, unlike in Personnel.
                    Des = Des & dr("UId") & "|" & dr("UN") & "|" & dr("L") & " " & dr("F") & "~"
                End While
            End If


            Search_UseriIdName = Des
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Search_UseriIdName", "iActive:" & iActive, sSQL, 7, 1)
            Search_UseriIdName = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Search_UseriIdName", "iActive:" & iActive, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same row format as Search_UseriIdName, but SQ is the entire tail of the query. The caller
    ''' must supply any where clause and its own order by, because none is appended here.
    ''' </summary>
    Public Function Search_UseriIdName_SQ(ByVal iUId As Integer, ByVal sConnect As String, ByVal SQ As String) As String
        Dim Des As String = ""

        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select P.iEndWDate,P.bActive,P.iUserId UId,U.NickName UN,C.chName L,C.chPFName F " & _
            "from tblIMS_Personnel P inner join tblIMS_CompanyPerson C on C.iId=P.iUserId " & _
            "inner join [User] U on U.Id=P.iUserId " & SQ

            cmd = New SqlClient.SqlCommand(sSQL, cn)

            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If dr.HasRows = True Then
                While dr.Read
                    Des = Des & dr("UId") & "|" & dr("UN") & "|" & dr("L") & " " & dr("F") & "~"
                End While
            End If

            Search_UseriIdName_SQ = Des
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Search_UseriIdName_SQ", "sQ:" & SQ, sSQL, 7, 1)
            Search_UseriIdName_SQ = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Search_UseriIdName_SQ", "sQ:" & SQ, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns a single record for the person matching both iUserId and iPNo: 20 "|"-separated
    ''' fields with no trailing "~", or "Z1" if none matches. The return type is undeclared.
    ''' </summary>
    Public Function SearchiUserId(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPNo As Integer)
        Dim Des As String = "", Des1 As String = ""
        Try


            cn = Connect.ConnectDB(sConnect)
            sSQL = "select P.*,U.NickName UN,U.Password Pas from tblIMS_Personnel P " & _
                                        "inner join [User] U on U.Id=P.iUserId where iUserId=" & iUId & " and iPNo=" & iPNo
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    ' Des is assigned here, not appended to, so if several rows match, only the
                    ' last row's record is returned.
                    Des = dr("iUserId") & "|" & LTrim(RTrim(dr("chDadName"))) & "|" & LTrim(RTrim(dr("chShNo"))) & "|" & LTrim(RTrim(dr("chMeliCd"))) & "|" & dr("iBirthDate") & "|" & LTrim(RTrim(dr("UN"))) & "|"

                    ' Field 6, the password, stays empty at its place for the caller's positions.



                    Des &= "|" & dr("iCompanyUnitCd") & "|" & dr("bActive") & "|" & dr("iStartWDate") & "|" & dr("iEndWDate") & "|" & dr("iEmployId") & "|" & dr("iKartNo") & "|" & LTrim(RTrim(dr("chBime"))) & "|" & dr("iBimeDate") & "|" & dr("iEmploy") & "|" & LTrim(RTrim(dr("bFullAccess"))) & "|" & LTrim(RTrim(dr("chPic"))) & "|" & LTrim(RTrim(dr("chAccountNo"))) & "|" & LTrim(RTrim(dr("chIP")))
                End While
            Else
                Des = "Z1"
            End If

            SearchiUserId = Des
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\SearchiUserId", "iUId:" & iUId & ",iPNo:" & iPNo, sSQL, 7, 1)
            SearchiUserId = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\SearchiUserId", "iUId:" & iUId & ",iPNo:" & iPNo, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Runs sQ, a complete statement supplied by the caller, instead of a built one. The result
    ''' must expose every column read below, or reading fails and the method returns "Error". sSQL
    ''' is not assigned here, so the query text reaches the log only through the sQ argument.
    ''' </summary>
    Public Function Load_PersonnelSalary(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String)
        Dim Des As String = ""
        Try

            cn = Connect.ConnectDB(sConnect)


            cmd = New SqlClient.SqlCommand(sQ, cn)
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    Des = Des & LTrim(RTrim(dr("iId"))) & "|" & LTrim(RTrim(dr("chDay"))) & "|" & LTrim(RTrim(dr("iDate"))) & "|" & LTrim(RTrim(dr("iFix"))) & "|" & LTrim(RTrim(dr("iHour"))) & "|" & LTrim(RTrim(dr("iIncreaseHour"))) & "|" & LTrim(RTrim(dr("iByLawGeneral"))) & "|" & LTrim(RTrim(dr("iByLawUnit"))) & "|" & LTrim(RTrim(dr("bInsurance"))) & "|" & LTrim(RTrim(dr("bBenefit"))) & "|" & LTrim(RTrim(dr("chDes"))) & "~"
                End While
            Else
                Des = "Z1"
            End If

            Load_PersonnelSalary = Des
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Load_PersonnelSalary", "sQ:" & sQ, sSQL, 7, 1)
            Load_PersonnelSalary = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Load_PersonnelSalary", "sQ:" & sQ, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    Public Function Load_PersonnelDes(ByVal iUId As Integer, ByVal sConnect As String)
        Dim Des As String = ""
        Try

            cn = Connect.ConnectDB(sConnect)
            ' iUId is both the logging id and the person whose rows are read; the newest iId comes
            ' first.
            sSQL = "select * from tblIMS_PersonnelDes where  iUserId=" & iUId & " order by iId Desc"

            cmd = New SqlClient.SqlCommand(sSQL, cn)
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            If dr.HasRows = True Then
                While dr.Read
                    Des = Des & LTrim(RTrim(dr("iId"))) & "|" & LTrim(RTrim(dr("chDay"))) & "|" & LTrim(RTrim(dr("iDate"))) & "|" & LTrim(RTrim(dr("chDes"))) & "~"
                End While
            Else
                ' Exit Function still runs the finally block, so this path is logged and the
                ' connection is closed.
                Load_PersonnelDes = "Z1"
                Exit Function
            End If

            Load_PersonnelDes = Des
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Load_PersonnelDes", "iUId:" & iUId, sSQL, 7, 1)
            Load_PersonnelDes = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Load_PersonnelDes", "iUId:" & iUId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Adds a description row whose id comes from clsGenaral.MaxNo and returns that id. A "0" from
    ''' MaxNo is passed back unchanged and nothing is inserted.
    ''' </summary>
    Public Function Save_PersonnelDes(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDay As String, ByVal iDate As String, ByVal chDes As String)



        Try
            Dim Gen As New clsGenaral
            Dim Max As Integer

            ' sSQL holds MaxNo's text for now, so if the conversion below fails, the log shows
            ' that text.
            sSQL = Gen.MaxNo(iUId, sConnect, "iId", "tblIMS_PersonnelDes")

            If sSQL = "0" Then
                Save_PersonnelDes = sSQL
                Exit Function
            Else
                ' Implicit conversion: a non-numeric text such as "Error" throws here, and the
                ' method returns "Error".
                Max = sSQL

            End If
            cn = Connect.ConnectDB(sConnect)


            sSQL = "insert into tblIMS_PersonnelDes (iId,iUserId,chDay,iDate,chDes) values (" & Max & "," & iUId & ",@chDay,@iDate,@chDes)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDay", If(chDay, ""))
            cmd.Parameters.AddWithValue("@iDate", If(iDate, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()

            Save_PersonnelDes = Max
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Save_PersonnelDes", "iUId:" & iUId & ",iUserId:" & iUId & ",chDay:" & chDay & ",iDate:" & iDate & ",chDes:" & chDes, sSQL, 7, 1)
            Save_PersonnelDes = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Save_PersonnelDes", "iUId:" & iUId & ",iUserId:" & iUId & ",chDay:" & chDay & ",iDate:" & iDate & ",chDes:" & chDes, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Finds the row by iId and also sets its iUserId to the caller's iUId, so an edit attaches the
    ''' row to whoever calls. It returns "Z" whenever no exception occurs, even if no row matched
    ''' iId.
    ''' </summary>
    Public Function Update_PersonnelDes(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal chDay As String, ByVal iDate As String, ByVal chDes As String)
        Try

            cn = Connect.ConnectDB(sConnect)


            sSQL = "update  tblIMS_PersonnelDes set iUserId=" & iUId & ",chDay=@chDay,iDate=@iDate,chDes=@chDes where iId=" & iId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDay", If(chDay, ""))
            cmd.Parameters.AddWithValue("@iDate", If(iDate, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Update_PersonnelDes = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Update_PersonnelDes", "iId:" & iId & ",iUserId=" & iUId & ",chDay:" & chDay & "',iDate:" & iDate & ",chDes:" & chDes, sSQL, 7, 1)
            Update_PersonnelDes = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Update_PersonnelDes", "iId:" & iId & ",iUserId=" & iUId & ",chDay:" & chDay & "',iDate:" & iDate & ",chDes:" & chDes, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Adds a salary row with the same id scheme as Save_PersonnelDes and returns the new id, or
    ''' "0" passed back from MaxNo.
    ''' </summary>
    Public Function Save_PersonnelSalary(ByVal iUId As Integer, ByVal sConnect As String, ByVal chDay As String, ByVal iDate As String, ByVal iFix As Integer, ByVal iHour As Integer, ByVal iIncreaseHour As Integer, ByVal iByLawGeneral As Integer, ByVal iByLawUnit As Integer, ByVal bInsurance As Integer, ByVal bSalesProfit As Integer, ByVal chDes As String)
        Dim iId As Integer
        Try
            Dim Gen As New clsGenaral
            Dim Max As Integer

            sSQL = Gen.MaxNo(iUId, sConnect, "iId", "tblIMS_PersonnelSalary")

            If sSQL = "0" Then
                Save_PersonnelSalary = sSQL
                Exit Function
            Else
                Max = sSQL

            End If
            ' iId is set before the insert, so a failure logs the id that was about to be used.
            iId = Max

            cn = Connect.ConnectDB(sConnect)

            ' Slashes are stripped before storing, so "01/02" becomes "0102".
            iDate = iDate.Replace("/", "")
            ' bSalesProfit is stored in the bBenefit column, which is where Load_PersonnelSalary
            ' reads it back from.
            sSQL = "insert into tblIMS_PersonnelSalary (iId,iUserId,chDay,iDate,iFix,iHour,iIncreaseHour,iByLawGeneral,iByLawUnit,bInsurance,bBenefit,chDes) values (" & Max & "," & iUId & ",@chDay,@iDate," & iFix & "," & iHour & "," & iIncreaseHour & "," & iByLawGeneral & "," & iByLawUnit & "," & bInsurance & "," & bSalesProfit & ",@chDes)"
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDay", If(chDay, ""))
            cmd.Parameters.AddWithValue("@iDate", If(iDate, ""))
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()

            Save_PersonnelSalary = iId
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Save_PersonnelSalary", "iUserId:" & iUId & ",iId:" & iId & ",iUId:" & iUId & ",chDay:" & chDay & ",iDate:" & iDate & ",iFix:" & iFix & ",iHour:" & iHour & ",iIncreaseHour:" & iIncreaseHour & ",iByLawGeneral:" & iByLawGeneral & ",iByLawUnit:" & iByLawUnit & ",bInsurance:" & bInsurance, sSQL, 7, 1)
            Save_PersonnelSalary = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Save_PersonnelSalary", "iUserId:" & iUId & ",iId:" & iId & ",iUId:" & iUId & ",chDay:" & chDay & ",iDate:" & iDate & ",iFix:" & iFix & ",iHour:" & iHour & ",iIncreaseHour:" & iIncreaseHour & ",iByLawGeneral:" & iByLawGeneral & ",iByLawUnit:" & iByLawUnit & ",bInsurance:" & bInsurance, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Deletes the row with the given iId from the table named in tblName, which must have an iId
    ''' column, as tblIMS_PersonnelDes and tblIMS_PersonnelSalary do. It returns "Z" whenever no
    ''' exception occurs, even if no row was deleted.
    ''' </summary>
    Public Function Delete_DesSalary(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblName As String, ByVal iId As Integer)

        Try

            cn = Connect.ConnectDB(sConnect)


            sSQL = "delete " & tblName & "  where iId=" & iId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.ExecuteNonQuery()
            Delete_DesSalary = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnel\Delete_DesSalary", "tblName:" & tblName & ",iId:" & iId, sSQL, 7, 1)
            Delete_DesSalary = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnel\Delete_DesSalary", "tblName:" & tblName & ",iId:" & iId, sSQL, 7, 1)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
End Class
