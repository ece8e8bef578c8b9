Imports System.Data.SqlClient

''' <summary>
''' A customer or person card (tblIMS_CompanyPerson): save, update and load by a where clause.
''' Save and Update give the person's id, "Z2" when the same name is already stored, "Z3|name"
''' when one of the phone numbers belongs to another person, or "Error". A new card of company 2,
''' as the staff forms frmPersonnel and frmEmploy save their people, also gets its staff row
''' (tblIMS_Personnel) and user row ([User]), which those forms then fill.
''' </summary>
Public Class clsCompanyPerson
    Private sSQL As String = ""
    Private ReadOnly sCols() As String = {"chName", "chPFName", "iCJobGroupCd", "iCType", "iCityCd", "chFax", "chMobile", "chE_Mail", "chWeb_Page", "chPostalCode", "chAddress", "chNote", "iDate", "chTel1", "chTel2", "chTel3", "chTel4", "chTel5", "chTel6", "chTel7", "chTel8", "chTel9", "chTel10", "bC", "iCId", "iPJobTitleCd", "iCustNo", "iCustLevelCd", "chAtachFile"}

    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chName As String, ByVal chPFName As String, ByVal iCJobGroupCd As Integer, ByVal iCType As Integer, ByVal iCityCd As Integer, ByVal chFax As String, ByVal chMobile As String, ByVal chE_Mail As String, ByVal chWeb_Page As String, ByVal chPostalCode As String, ByVal chAddress As String, ByVal chNote As String, ByVal iDate As Integer, ByVal chTel1 As String, ByVal chTel2 As String, ByVal chTel3 As String, ByVal chTel4 As String, ByVal chTel5 As String, ByVal chTel6 As String, ByVal chTel7 As String, ByVal chTel8 As String, ByVal chTel9 As String, ByVal chTel10 As String, ByVal bC As Integer, ByVal iCId As Integer, ByVal iPJobTitleCd As Integer, ByVal iCustNo As Integer, ByVal iCustLevelCd As Integer, ByVal chFilePath As String) As String
        Return Write(iUId, sConnect, -1, New Object() {chName, chPFName, iCJobGroupCd, iCType, iCityCd, chFax, chMobile, chE_Mail, chWeb_Page, chPostalCode, chAddress, chNote, iDate, chTel1, chTel2, chTel3, chTel4, chTel5, chTel6, chTel7, chTel8, chTel9, chTel10, bC, iCId, iPJobTitleCd, iCustNo, iCustLevelCd, chFilePath})
    End Function

    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal chName As String, ByVal chPFName As String, ByVal iCJobGroupCd As Integer, ByVal iCType As Integer, ByVal iCityCd As Integer, ByVal chFax As String, ByVal chMobile As String, ByVal chE_Mail As String, ByVal chWeb_Page As String, ByVal chPostalCode As String, ByVal chAddress As String, ByVal chNote As String, ByVal iDate As Integer, ByVal chTel1 As String, ByVal chTel2 As String, ByVal chTel3 As String, ByVal chTel4 As String, ByVal chTel5 As String, ByVal chTel6 As String, ByVal chTel7 As String, ByVal chTel8 As String, ByVal chTel9 As String, ByVal chTel10 As String, ByVal bC As Integer, ByVal iCId As Integer, ByVal iPJobTitleCd As Integer, ByVal iCustNo As Integer, ByVal iCustLevelCd As Integer, ByVal chFilePath As String) As String
        Return Write(iUId, sConnect, iId, New Object() {chName, chPFName, iCJobGroupCd, iCType, iCityCd, chFax, chMobile, chE_Mail, chWeb_Page, chPostalCode, chAddress, chNote, iDate, chTel1, chTel2, chTel3, chTel4, chTel5, chTel6, chTel7, chTel8, chTel9, chTel10, bC, iCId, iPJobTitleCd, iCustNo, iCustLevelCd, chFilePath})
    End Function

    ''' <summary>Inserts (iId = -1, with the next free id) or updates the card after the name and phone checks.</summary>
    Private Function Write(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal oVal() As Object) As String
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select count(*) from tblIMS_CompanyPerson where bDelete=0 and iId<>@iId and chName=@chName and isnull(chPFName,'')=@chPFName"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@iId", iId)
            cmd.Parameters.AddWithValue("@chName", If(oVal(0), ""))
            cmd.Parameters.AddWithValue("@chPFName", If(oVal(1), ""))
            If cmd.ExecuteScalar() > 0 Then Return "Z2"
            For i As Integer = 5 To 22
                If i = 5 Or i = 6 Or i >= 13 Then
                    If Trim(oVal(i)) <> "" Then
                        sSQL = "select chName + ' ' + isnull(chPFName,'') from tblIMS_CompanyPerson where bDelete=0 and iId<>@iId and @chTel in (chFax,chMobile,chTel1,chTel2,chTel3,chTel4,chTel5,chTel6,chTel7,chTel8,chTel9,chTel10)"
                        cmd = New SqlCommand(sSQL, cn)
                        cmd.Parameters.AddWithValue("@iId", iId)
                        cmd.Parameters.AddWithValue("@chTel", Trim(oVal(i)))
                        Dim sOwner As Object = cmd.ExecuteScalar()
                        If sOwner IsNot Nothing Then Return "Z3|" & Trim(sOwner)
                    End If
                End If
            Next
            If iId = -1 Then
                cn.Close()
                iId = New clsGenaral().MaxNo(iUId, sConnect, "iId", "tblIMS_CompanyPerson")
                cn = Connect.ConnectDB(sConnect)
                sSQL = "insert into tblIMS_CompanyPerson (iUserId,iId,bDelete,TF_Id," & Join(sCols, ",") & ") values (@iUserId,@iId,0,@TF_Id,@" & Join(sCols, ",@") & ")"
            Else
                sSQL = "update tblIMS_CompanyPerson set " & String.Join(",", Array.ConvertAll(sCols, Function(c) c & "=@" & c)) & " where iId=@iId"
            End If
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@iUserId", iUId)
            cmd.Parameters.AddWithValue("@iId", iId)
            cmd.Parameters.AddWithValue("@TF_Id", Guid.NewGuid().ToString()) ' the phone book (040) names a caller by it
            For i As Integer = 0 To sCols.Length - 1
                cmd.Parameters.AddWithValue("@" & sCols(i), If(oVal(i), ""))
            Next
            cmd.ExecuteNonQuery()
            If sSQL.StartsWith("insert") And oVal(24) = 2 Then
                cmd = New SqlCommand("insert into tblIMS_Personnel (chUserName,iUserId,chDadName,chShNo,chMeliCd,iBirthDate,iCompanyUnitCd,bActive,chAccessForms,iPNo,iStartWDate,iEndWDate,iEmployId,iKartNo,chBime,iBimeDate,iEmploy,bOn,iFixQNo,bFullAccess,chPic,chAccountNo,chIP) " & _
                                     "values ('',@iId,'','','',13,-1,1,'',1,13,0,0,0,'',13,-1,0,0,0,'','','')", cn)
                cmd.Parameters.AddWithValue("@iId", iId)
                cmd.ExecuteNonQuery()
                cmd = New SqlCommand("insert into [User] (Id,NickName,Password) values (@iId,'','')", cn)
                cmd.Parameters.AddWithValue("@iId", iId)
                cmd.ExecuteNonQuery()
            End If
            Return iId.ToString()
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCompanyPerson\Write", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    ''' <summary>The ids of iUId and the users in its company unit, "|" after each ("5|8|"): whose cards iUId sees.</summary>
    Public Function Group(ByVal iUId As Integer, ByVal sConnect As String) As String
        Dim sRes As String = ""
        For Each s As String In Split(New clsGenaral().GeneralQuery_asM(iUId, sConnect, "select iUserId M1 from tblIMS_Personnel where iUserId=" & iUId & " or iCompanyUnitCd=(select iCompanyUnitCd from tblIMS_Personnel where iUserId=" & iUId & ")", -1), "~")
            If s <> "" And s <> "Z1" And s <> "Error" Then sRes &= s & "|"
        Next
        Return sRes
    End Function

    ''' <summary>
    ''' The cards that sQ (a where clause on P, such as " where iId=5") selects, "~" after each:
    ''' iUserId|iId|chName|chPFName|job group|iCType|city|chFax|chMobile|chTel1,..,chTel10|chE_Mail|
    ''' chWeb_Page|chPostalCode|chAddress|chNote|iCJobGroupCd|bC|iCId|job title|iDate|iCustNo|iCustLevelCd|chAtachFile. "Z1" when none.
    ''' </summary>
    Public Function LoadId(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String) As String
        Try
            Dim sRes As String = ""
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select P.*,C.chDes City,J.chDes JobTitle,G.chDes JobGroup from tblIMS_CompanyPerson P left join tblIMS_CJobGroup G on G.iCd=P.iCJobGroupCd left join tblIMS_City C on C.iCd=P.iCityCd left join tblIMS_PJobTitle J on J.iCd=P.iPJobTitleCd " & sQ
            cmd = New SqlCommand(sSQL, cn)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    Dim sTel As String = dr("chTel1") & "," & dr("chTel2") & "," & dr("chTel3") & "," & dr("chTel4") & "," & dr("chTel5") & "," & dr("chTel6") & "," & dr("chTel7") & "," & dr("chTel8") & "," & dr("chTel9") & "," & dr("chTel10")
                    sRes &= dr("iUserId") & sChar1 & dr("iId") & sChar1 & Trim(dr("chName")) & sChar1 & Trim(dr("chPFName") & "") & sChar1 & Trim(dr("JobGroup") & "") & sChar1 & dr("iCType") & sChar1 & Trim(dr("City") & "") & sChar1 & dr("chFax") & sChar1 & dr("chMobile") & sChar1 & sTel & sChar1 & dr("chE_Mail") & sChar1 & dr("chWeb_Page") & sChar1 & dr("chPostalCode") & sChar1 & dr("chAddress") & sChar1 & dr("chNote") & sChar1 & dr("iCJobGroupCd") & sChar1 & dr("bC") & sChar1 & dr("iCId") & sChar1 & Trim(dr("JobTitle") & "") & sChar1 & dr("iDate") & sChar1 & dr("iCustNo") & sChar1 & dr("iCustLevelCd") & sChar1 & Trim(dr("chAtachFile") & "") & sChar
                End While
            End Using
            Return IIf(sRes = "", "Z1", sRes)
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCompanyPerson\LoadId", "sQ:" & sQ, sSQL, 7, 1)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function
    ''' <summary>The companies and persons that sQ (a where clause) selects, for pick lists: "iId|name family~" each, "Z1" when none.</summary>
    Public Function Load_IdName2(ByVal iUId As Integer, ByVal sConnect As String, ByVal sQ As String) As String
        Return New clsGenaral().GeneralQuery_asM(iUId, sConnect, "select iId M1, chName + ' ' + isnull(chPFName,'') M2 from tblIMS_CompanyPerson " & sQ & " order by chName", 2)
    End Function
End Class
