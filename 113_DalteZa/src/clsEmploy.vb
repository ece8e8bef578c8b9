Imports System.Data.SqlClient

''' <summary>
''' The employment applications of frmEmploy: tblIMS_Employ and its tables of school documents,
''' work history, knowledge, family members and opinions. Results: "Z" (done), "Z1" (no such
''' application), "Z3" (the applicant is staff and is kept) or "Error"; the Search_* functions give
''' "|"-separated records ending with "~".
''' </summary>
Public Class clsEmploy
    Private sSQL As String = ""
    Private ReadOnly sInfo() As String = {"iDate", "bSex", "bEmploy", "iSoldierState", "chFName", "chLName", "iBirthDate", "iCityCd", "chDadName", "chShNo", "chMeliCd", "chNationality", "iReligion", "bSingle", "iChildNo", "chHomeTel", "chMobileTel", "chEmergencyTel", "chE_Mail", "chHomeAddress", "chItem1", "chItem2", "chItem3", "chItem4", "chItem5", "chItem6", "chItem7", "chItem8"}

    ''' <summary>Runs sSQL with the @p0, @p1, ... values and gives the affected row count.</summary>
    Private Function Execute(ByVal sConnect As String, ByVal ParamArray oVal() As Object) As Integer
        cn = Connect.ConnectDB(sConnect)
        Try
            cmd = New SqlCommand(sSQL, cn)
            For i As Integer = 0 To oVal.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(oVal(i), ""))
            Next
            Return cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>The rows of sSQL (with @p0 = iId) as "|"-separated records ending with "~".</summary>
    Private Function Records(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal sName As String) As String
        Try
            Dim sRes As String = ""
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@p0", iId)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    For i As Integer = 0 To dr.FieldCount - 1
                        sRes &= IIf(i = 0, "", sChar1) & Trim(dr(i) & "")
                    Next
                    sRes &= sChar
                End While
            End Using
            Return sRes
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\" & sName, "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Private Function Info(ByVal oVal() As Object) As Object()
        For Each i As Integer In New Integer() {0, 6, 7, 14}
            oVal(i) = CInt(Val(oVal(i) & ""))
        Next
        Return oVal
    End Function

    ''' <summary>A new application with the next free id; gives "Z|id".</summary>
    Public Function Save_PersonInfo(ByVal iUId As Integer, ByVal sConnect As String, ByVal iDate As String, ByVal bSex As Integer, ByVal bEmploy As Integer, ByVal iSoldierState As Integer, ByVal chFName As String, ByVal chLName As String, ByVal iBirthDate As String, ByVal iCityCd As Object, ByVal chDadName As String, ByVal chShNo As String, ByVal chMeliCd As String, ByVal chNationality As String, ByVal iReligion As Integer, ByVal bSingle As Integer, ByVal iChildNo As Integer, ByVal chHomeTel As String, ByVal chMobileTel As String, ByVal chEmergencyTel As String, ByVal chE_Mail As String, ByVal chHomeAddress As String, ByVal chItem1 As String, ByVal chItem2 As String, ByVal chItem3 As String, ByVal chItem4 As String, ByVal chItem5 As String, ByVal chItem6 As String, ByVal chItem7 As String, ByVal chItem8 As String) As String
        Try
            Dim iId As Integer = New clsGenaral().MaxNo(iUId, sConnect, "iId", "tblIMS_Employ")
            sSQL = "insert into tblIMS_Employ (iId," & Join(sInfo, ",") & ",chA,chB,chC,chD,chE,chF,chG,iCooperationType,iSalaryPrice,chPNote,chPresentMan,iFamiliarTool,iLikeGroupWork,iLikeReligion,ch1,ch2,ch3,iEmploy,iCompanyUnitCd,iCompanyPersonId) values (@p0"
            For i As Integer = 1 To sInfo.Length
                sSQL &= ",@p" & i
            Next
            sSQL &= ",'','','','','','','',0,0,'','',0,-1,-1,'','','',0,-1,-1)"
            Dim oVal() As Object = Info(New Object() {iDate, bSex, bEmploy, iSoldierState, chFName, chLName, iBirthDate, iCityCd, chDadName, chShNo, chMeliCd, chNationality, iReligion, bSingle, iChildNo, chHomeTel, chMobileTel, chEmergencyTel, chE_Mail, chHomeAddress, chItem1, chItem2, chItem3, chItem4, chItem5, chItem6, chItem7, chItem8})
            Dim oAll As New List(Of Object) From {iId}
            oAll.AddRange(oVal)
            Execute(sConnect, oAll.ToArray())
            Return "Z|" & iId
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Save_PersonInfo", "", sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>The person fields of application iId, as Save_PersonInfo takes them.</summary>
    Public Function Update_PersonInfo(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iDate As String, ByVal bSex As Integer, ByVal bEmploy As Integer, ByVal iSoldierState As Integer, ByVal chFName As String, ByVal chLName As String, ByVal iBirthDate As String, ByVal iCityCd As Object, ByVal chDadName As String, ByVal chShNo As String, ByVal chMeliCd As String, ByVal chNationality As String, ByVal iReligion As Integer, ByVal bSingle As Integer, ByVal iChildNo As Integer, ByVal chHomeTel As String, ByVal chMobileTel As String, ByVal chEmergencyTel As String, ByVal chE_Mail As String, ByVal chHomeAddress As String, ByVal chItem1 As String, ByVal chItem2 As String, ByVal chItem3 As String, ByVal chItem4 As String, ByVal chItem5 As String, ByVal chItem6 As String, ByVal chItem7 As String, ByVal chItem8 As String) As String
        Try
            sSQL = "update tblIMS_Employ set "
            For i As Integer = 0 To sInfo.Length - 1
                sSQL &= IIf(i = 0, "", ",") & sInfo(i) & "=@p" & (i + 1)
            Next
            sSQL &= " where iId=@p0"
            Dim oAll As New List(Of Object) From {iId}
            oAll.AddRange(Info(New Object() {iDate, bSex, bEmploy, iSoldierState, chFName, chLName, iBirthDate, iCityCd, chDadName, chShNo, chMeliCd, chNationality, iReligion, bSingle, iChildNo, chHomeTel, chMobileTel, chEmergencyTel, chE_Mail, chHomeAddress, chItem1, chItem2, chItem3, chItem4, chItem5, chItem6, chItem7, chItem8}))
            Return IIf(Execute(sConnect, oAll.ToArray()) = 0, "Z1", "Z")
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Update_PersonInfo", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>The checked skills ("name|text|grade~" each) and the free texts chA to chG.</summary>
    Public Function Save_Knowledge(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal sKnowledge As String, ByVal chA As String, ByVal chB As String, ByVal chC As String, ByVal chD As String, ByVal chE As String, ByVal chF As String, ByVal chG As String) As String
        Try
            sSQL = "update tblIMS_Employ set chA=@p1,chB=@p2,chC=@p3,chD=@p4,chE=@p5,chF=@p6,chG=@p7 where iId=@p0"
            If Execute(sConnect, iId, chA, chB, chC, chD, chE, chF, chG) = 0 Then Return "Z1"
            sSQL = "delete from tblIMS_EmployKnowledge where iEmployId=@p0"
            Execute(sConnect, iId)
            Dim s() As String = Split(sKnowledge, sChar)
            sSQL = "insert into tblIMS_EmployKnowledge (iEmployId,iRow,chName,chText,iGrade) values (@p0,@p1,@p2,@p3,@p4)"
            For i As Integer = 0 To UBound(s) - 1
                Dim s1() As String = Split(s(i), sChar1)
                Execute(sConnect, iId, i, s1(0), s1(1), CInt(Val(s1(2))))
            Next
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Save_Knowledge", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    Public Function Save_Cooperation(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal iCooperationType As Integer, ByVal iSalaryPrice As Integer, ByVal chPNote As String, ByVal bHolidayWork As Integer, ByVal chPresentMan As String, ByVal iFamiliarTool As Integer) As String
        Try
            sSQL = "update tblIMS_Employ set iCooperationType=@p1,iSalaryPrice=@p2,chPNote=@p3,bHolidayWork=@p4,chPresentMan=@p5,iFamiliarTool=@p6 where iId=@p0"
            Return IIf(Execute(sConnect, iId, iCooperationType, iSalaryPrice, chPNote, bHolidayWork, chPresentMan, iFamiliarTool) = 0, "Z1", "Z")
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Save_Cooperation", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' The reviewers' scores ("userId|8 scores|opinion", "~" between them), the opinion items, the
    ''' hiring choice and unit, and (when not -1) the staff card made for the applicant.
    ''' </summary>
    Public Function Save_Opinion(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal sOpinion As String, ByVal chItem1 As String, ByVal chItem2 As String, ByVal chItem3 As String, ByVal chItem4 As String, ByVal chItem5 As String, ByVal chItem6 As String, ByVal chItem7 As String, ByVal chItem8 As String, ByVal iEmploy As Integer, ByVal iCompanyUnitCd As Integer, ByVal iCompanyPersonId As Integer) As String
        Try
            sSQL = "update tblIMS_Employ set chItem1=@p1,chItem2=@p2,chItem3=@p3,chItem4=@p4,chItem5=@p5,chItem6=@p6,chItem7=@p7,chItem8=@p8,iEmploy=@p9,iCompanyUnitCd=@p10" & IIf(iCompanyPersonId = -1, "", ",iCompanyPersonId=@p11") & " where iId=@p0"
            If Execute(sConnect, iId, chItem1, chItem2, chItem3, chItem4, chItem5, chItem6, chItem7, chItem8, iEmploy, iCompanyUnitCd, iCompanyPersonId) = 0 Then Return "Z1"
            sSQL = "delete from tblIMS_EmployOpinion where iEmployId=@p0"
            Execute(sConnect, iId)
            sSQL = "insert into tblIMS_EmployOpinion (iEmployId,iUserId,iItem1,iItem2,iItem3,iItem4,iItem5,iItem6,iItem7,iItem8,chOpinion) values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10)"
            For Each sOne As String In Split(sOpinion, sChar)
                Dim s() As String = Split(sOne, sChar1)
                If UBound(s) = 9 AndAlso Val(s(0)) <> 0 Then Execute(sConnect, iId, CInt(s(0)), CInt(Val(s(1))), CInt(Val(s(2))), CInt(Val(s(3))), CInt(Val(s(4))), CInt(Val(s(5))), CInt(Val(s(6))), CInt(Val(s(7))), CInt(Val(s(8))), s(9))
            Next
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Save_Opinion", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Replaces the rows of application iId in sTable (one of its grids) with sRows: records of the
    ''' columns sCols ("iRow" first), "|" between fields and "~" after each.
    ''' </summary>
    Public Function Save_Rows(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal sTable As String, ByVal sCols As String, ByVal sRows As String) As String
        Try
            sSQL = "delete from " & sTable & " where iEmployId=@p0"
            Execute(sConnect, iId)
            Dim sCol() As String = Split(sCols, ",")
            sSQL = "insert into " & sTable & " (iEmployId," & sCols & ") values (@p0"
            For i As Integer = 1 To sCol.Length
                sSQL &= ",@p" & i
            Next
            sSQL &= ")"
            For Each sRow As String In Split(sRows, sChar)
                If sRow = "" Then Continue For
                Dim oVal As New List(Of Object) From {iId}
                Dim s() As String = Split(sRow, sChar1)
                For i As Integer = 0 To sCol.Length - 1
                    oVal.Add(IIf(InStr(",iRow,iAge,iWType,iWTitle,iWSalary,iWHour,", "," & sCol(i) & ",") > 0, CInt(Val(s(i))), s(i)))
                Next
                Execute(sConnect, oVal.ToArray())
            Next
            Return "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Save_Rows", "iId:" & iId & ",sTable:" & sTable, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>The five languages, each "name|speaking|vocabulary|writing", "~" after each.</summary>
    Public Function Save_Language(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer, ByVal sLanguage As String) As String
        Try
            Dim s() As String = Split(sLanguage, sChar)
            Dim oVal As New List(Of Object) From {iId}
            sSQL = "update tblIMS_Employ set "
            For i As Integer = 1 To 5
                Dim s1() As String = Split(s(i - 1), sChar1)
                sSQL &= IIf(i = 1, "", ",") & "chLang" & i & "=@p" & (4 * i - 3) & ",iSpeakingLang" & i & "=@p" & (4 * i - 2) & ",iVocabularyLang" & i & "=@p" & (4 * i - 1) & ",iWritingLang" & i & "=@p" & (4 * i)
                oVal.AddRange(New Object() {s1(0), CInt(Val(s1(1))), CInt(Val(s1(2))), CInt(Val(s1(3)))})
            Next
            sSQL &= " where iId=@p0"
            Return IIf(Execute(sConnect, oVal.ToArray()) = 0, "Z1", "Z")
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Save_Language", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>Removes application iId with its rows, unless a staff member was hired from it ("Z3").</summary>
    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        Try
            If New clsGenaral().GeneralQuery_asM(iUId, sConnect, "select count(*) M from tblIMS_Personnel where iEmployId=" & iId) <> "0" Then Return "Z3"
            For Each sTable As String In New String() {"tblIMS_EmploySchoolDoc", "tblIMS_EmployWorkHistory", "tblIMS_EmployKnowledge", "tblIMS_EmployPersonal", "tblIMS_EmployOpinion"}
                sSQL = "delete from " & sTable & " where iEmployId=@p0"
                Execute(sConnect, iId)
            Next
            sSQL = "delete from tblIMS_Employ where iId=@p0"
            Return IIf(Execute(sConnect, iId) = 0, "Z1", "Z")
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsEmploy\Delete", "iId:" & iId, sSQL, 7, 1)
            Return "Error"
        End Try
    End Function

    ''' <summary>The 70 fields Fill_grpPersonInfo reads, without the trailing "~"; "Z1" when none.</summary>
    Public Function Search_PersonInfo(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        sSQL = "select iDate,bSex,iSoldierState,chFName,chLName,iBirthDate,iCityCd,chDadName,chShNo,chMeliCd,chNationality,iReligion,bSingle,iChildNo,chHomeTel,chMobileTel,chEmergencyTel,chE_Mail,chHomeAddress," & _
            "chLang1,chLang2,chLang3,chLang4,chLang5,iSpeakingLang1,iSpeakingLang2,iSpeakingLang3,iSpeakingLang4,iSpeakingLang5,iVocabularyLang1,iVocabularyLang2,iVocabularyLang3,iVocabularyLang4,iVocabularyLang5,iWritingLang1,iWritingLang2,iWritingLang3,iWritingLang4,iWritingLang5," & _
            "chA,chB,chC,chD,chE,chF,chG,iCooperationType,iSalaryPrice,chPNote,bHolidayWork,iFamiliarTool,chPresentMan,iLikeGroupWork,iLikeReligion,bPenalHistory,bSmooking,ch1,ch2,ch3,chItem1,chItem2,chItem3,chItem4,chItem5,chItem6,chItem7,chItem8,iEmploy,iCompanyUnitCd,bEmploy from tblIMS_Employ where iId=@p0"
        Dim sRes As String = Records(iUId, sConnect, iId, "Search_PersonInfo")
        Return IIf(sRes = "", "Z1", Replace(sRes, sChar, ""))
    End Function

    Public Function Search_SchoolDoc(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        sSQL = "select iRow,chLoc,chTermTitle,iStartDate,iEndDate,chNote from tblIMS_EmploySchoolDoc where iEmployId=@p0 order by iRow"
        Return Records(iUId, sConnect, iId, "Search_SchoolDoc")
    End Function

    Public Function Search_WorkHistory(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        sSQL = "select iRow,chWName,chWTel,iWType,iWTitle,iWStart,iWEnd,iWSalary,iWHour,chWNote from tblIMS_EmployWorkHistory where iEmployId=@p0 order by iRow"
        Return Records(iUId, sConnect, iId, "Search_WorkHistory")
    End Function

    Public Function Search_Knowledge(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        sSQL = "select chName,chText,iGrade from tblIMS_EmployKnowledge where iEmployId=@p0 order by iRow"
        Return Records(iUId, sConnect, iId, "Search_Knowledge")
    End Function

    Public Function Search_Personal(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        sSQL = "select iRow,chName,chRelation,iAge,chUniversityGrade,chJob from tblIMS_EmployPersonal where iEmployId=@p0 order by iRow"
        Return Records(iUId, sConnect, iId, "Search_Personal")
    End Function

    ''' <summary>Each reviewer: id, name, the eight scores and the opinion.</summary>
    Public Function Search_Opinion(ByVal iUId As Integer, ByVal sConnect As String, ByVal iId As Integer) As String
        sSQL = "select O.iUserId,C.chName + ' ' + C.chPFName,O.iItem1,O.iItem2,O.iItem3,O.iItem4,O.iItem5,O.iItem6,O.iItem7,O.iItem8,O.chOpinion from tblIMS_EmployOpinion O left join tblIMS_CompanyPerson C on C.iId=O.iUserId where O.iEmployId=@p0"
        Return Records(iUId, sConnect, iId, "Search_Opinion")
    End Function
End Class
