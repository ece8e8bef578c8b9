' Imports contacts from a WAB address-book file into the tblIMS_companyPerson SQL Server table,
' exports that table back to a WAB file, and writes a timestamped log for both. Import reads each
' contact through clsWapWrapper and decides whether it becomes a person row, a company row, or a
' company plus a linked person row. Export first loads every company row (bC = 1), then writes
' each company's people, or the bare company if it has none, and finally the people with no
' company (iCid = 0). Both directions push one report per item onto the shared mproccessed queue
' and stop early when their background worker's CancellationPending is set. ConnectToSqlServer
' must open the connection, and LogFilePath must be set, before either runs.
Imports EvmeRix.Internals
Imports System.IO
Imports WABACCESSLib
Imports System.Windows.Forms
Public Class WabManager
    Private FileName As String
    'Try to import Contact from the Wab information file
    Private con As SqlClient.SqlConnection
    'Database connection
    Private mLogPath As String
    'the log file path
    Private mAfffectedrows As Integer = 0
    'the number of successful processed rows
    Private mTotleRows As Integer = 0
    'total number of rows encounterd for proccess
    Private mUserId As Integer = 1
    ''' <summary>
    ''' Passed unchanged into every clstblCompantPerson.Save call during import as the row's date
    ''' value; set only by the two-argument constructor.
    ''' </summary>
    Private mPersianDate As Long
    ''' <summary>
    ''' Records the last server name passed to ConnectToSqlServer, even when opening that server
    ''' then fails.
    ''' </summary>
    Private Server As String
    ''' <summary>
    ''' fs and fst stay open between calls so that Addlog can keep appending; CreateLogFile closes
    ''' both before it replaces them.
    ''' </summary>
    Private fs As FileStream
    Private fst As StreamWriter
    Public addAllreadyExist As enmAlreadyExitststate = enmAlreadyExitststate.None
    Public mLogSt As LogState = LogState.All
    ''' <summary>
    ''' Holds the ImportReport or ExportReport for each processed contact, successes included. The
    ''' constructors wrap it with Queue.Synchronized so another thread can dequeue while import or
    ''' export is enqueuing.
    ''' </summary>
    Public mproccessed As Queue = New Queue
    'Delegates
    Public Event OnExportProccessCompnaies(ByVal total As Integer, ByVal index As Integer)
    ''' <summary>
    ''' Export raises this with 0 as the argument once every contact has been written and the
    ''' wrapper has been closed.
    ''' </summary>
    Public Event OnExportCompleted(ByVal totalrows As Integer)
    Public Event OnExportError(ByVal Report As Integer)
    'Properties
    Public Property LogFilePath() As String
        Get
            Return mLogPath
        End Get
        Set(ByVal value As String)
            mLogPath = value
        End Set
    End Property
    Public Property AffectedRows() As Integer
        Get
            Return mAfffectedrows
        End Get
        Set(ByVal value As Integer)
            mAfffectedrows = value
        End Set
    End Property
    Public Property Totalrows() As Integer
        Get
            Return mTotleRows
        End Get
        Set(ByVal value As Integer)
            mTotleRows = value
        End Set
    End Property
    Public Property LogLevel() As LogState
        Get
            Return mLogSt
        End Get
        Set(ByVal value As LogState)
            mLogSt = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning this replaces the synchronized wrapper the constructors set up with whatever queue
    ''' is passed in.
    ''' </summary>
    Public Property ErroredContacts() As Queue
        Get
            Return mproccessed
        End Get
        Set(ByVal value As Queue)
            mproccessed = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True once the writer exists and False on any error; callers ignore the result, and
    ''' Addlog then fails quietly if fst was never created.
    ''' </summary>
    Private Function CreateLogFile() As Boolean
        On Error GoTo L0
        Dim path As String = LogFilePath
        ' Both the old writer and the old stream are closed first so the file handle is released
        ' before the file is deleted and reopened.
        If fst IsNot Nothing Then fst.Close()
        If fs IsNot Nothing Then fs.Close()
        ' Deleting the previous log means each import or export starts with an empty
        ' LogImportExport.log in LogFilePath.
        If File.Exists(path & "\LogImportExport.log") Then
            File.Delete(path & "\LogImportExport.log")
        End If
        If Not File.Exists(path & "\LogImportExport.log") Then
            fs = New FileStream(path & "\LogImportExport.log", FileMode.Create, FileAccess.ReadWrite)

        Else
            fs = New FileStream(path & "\LogImportExport.log", FileMode.Append, FileAccess.Write)

        End If
        CreateLogFile = True
        ' The writer wraps fs, so Addlog output goes into the file that was just created.
        fst = New StreamWriter(fs)
        Exit Function
L0:
        Return False
    End Function
    ''' <summary>
    ''' Returns False when the write throws, for example when CreateLogFile failed and fst is
    ''' Nothing; callers never check the result.
    ''' </summary>
    Public Function Addlog(ByVal log As String, ByVal Rank As LogState) As Boolean
        On Error GoTo L0

        ' Only messages whose rank is at or above the current LogLevel are written; a message
        ' ranked at exactly mLogSt is always written.
        If Rank >= mLogSt Then

            ' Each entry takes two lines, the current date and time and then the message, and
            ' Flush pushes it to disk straight away so the log is complete even if the run stops.
            fst.WriteLine(DateTime.Now.ToString)

            fst.WriteLine(log)
            fst.Flush()
        End If

        Return True
L0:
        Return False

    End Function
    'Import
    Private Function preparePersonalAditionalbussinessInfo(ByVal cn As clsContact)
        ' Builds one string from the non-empty business fields, each preceded by a space and a
        ' label. For example, city "X" and fax "1" give " Business City : X Bussiness Fax Number :
        ' 1". Import appends this to the comment of a contact that has no company, so its business
        ' details are not lost.
        Dim s1 As String = ""
        If cn.BusinessAddress IsNot Nothing Then
            If cn.BusinessAddress.Length > 0 Then
                s1 = s1 & " Bussiness Address : " & cn.BusinessAddress
            End If
        End If
        If cn.BusinessCity IsNot Nothing Then
            If cn.BusinessCity.Length > 0 Then
                s1 = s1 & " Business City : " & cn.BusinessCity

            End If

        End If
        If cn.BusinessHomePage IsNot Nothing Then
            If cn.BusinessHomePage.Length > 0 Then
                s1 = s1 & " Business HomePage : " & cn.BusinessHomePage

            End If

        End If
        If cn.BusinessPostalCode IsNot Nothing Then
            If cn.BusinessPostalCode.Length > 0 Then
                s1 = s1 & " Business PostalCode : " & cn.BusinessPostalCode

            End If

        End If
        If cn.BussinessFaxNumber IsNot Nothing Then
            If cn.BussinessFaxNumber.Length > 0 Then
                s1 = s1 & " Bussiness Fax Number : " & cn.BussinessFaxNumber

            End If

        End If
        If cn.BussinessTelephoneNumber IsNot Nothing Then
            If cn.BussinessTelephoneNumber.Length > 0 Then
                s1 = s1 & " Bussiness Telephone Number : " & cn.BussinessTelephoneNumber

            End If

        End If
        Return s1
    End Function

    ''' <summary>
    ''' For each WAB contact, Import splits its phone lists, saves lookup codes, and then saves
    ''' either a person (company name of 0 or 1 characters) or a company plus, optionally, a person
    ''' linked to it. Unlike Export, it does not clear mproccessed, so reports from earlier runs
    ''' stay in the queue.
    ''' </summary>
    Public Sub Import(Optional ByVal FileName As String = "")
        Dim Bcompny As Long
        Dim personid As Long

        ' A failure to create the log only shows a message; the import continues without logging.
        Try
            CreateLogFile()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try

            'Define Variables
            Dim wp As New clsWapWrapper
            Dim R As String = ""
            ' An exception from Open or ContactCount is caught by the outer handler, which shows a
            ' message box and ends the import.
            wp.Open(FileName, R, False)

            ' The contact count becomes Totalrows so a caller can report progress against it.
            Dim NumContacts As Long = wp.ContactCount
            mTotleRows = NumContacts
            Dim ct As clsContact = Nothing
            Dim scp As New clstblCompantPerson(con, Me)
            Dim pfn As String, ppn As String, scountr As String
            Dim S() As String
            ' Ten slots each for business and home numbers match the ten phone arguments that Save
            ' takes.
            Dim sTelePhoneNumber(10) As String, sHomeNumber(10) As String
            Dim k As Short = 0
            Dim fTelePhoneNumber As String = "", fHomeNumber As String = "", fComment As String = "", fMobile As String = ""
            Dim iCountry As Integer = -1, iCity As Integer = -1, jobgroup As Integer = -1, Jobtitle As Integer = -1

            Dim Report As ImportReport
            Dim Citydes As cls_iCdDes = New cls_iCdDes(con, Me)
            ' Cancellation is checked once per contact; on cancel the loop exits and the wrapper
            ' is closed normally.
            For i As Long = 0 To NumContacts - 1
                'Check whether the user cancel the import operaion
                If (mainImport.bkwImport.CancellationPending) Then
                    Exit For
                End If
                Try

                    'Read Current Contact From the WAB file
                    Try
                        ' If a single contact cannot be read, the whole import stops: the wrapper
                        ' is closed and the method returns without processing the remaining
                        ' contacts.
                        ct = wp(i)

                    Catch ex As Exception
                        MsgBox(ex.Message & "So the Import Can not be go on...")
                        Addlog(ex.Message, LogState.Errors)
                        wp.Close()
                        Return
                    End Try

                    Addlog(ct.DisplayName.ToString & " " & ct.CompanyName & "Read form WAB file successfully", LogState.All)
                    Addlog("now proccess the contact...", LogState.All)

                    ' A display name of exactly one character is treated as a group entry; it is
                    ' reported as a failure and nothing is saved for it.
                    If (ct.DisplayName.Length) = 1 Then
                        Addlog("We find a one alphabetic contact! and not imported it", LogState.All)
                        Report = New ImportReport
                        Report.dispalyName = ct.DisplayName
                        Report.Contact = ct
                        Report.Description = "Groups not imported"
                        GoTo QueueFailure

                    End If
                    'Proccess the contact information
                    For k = 0 To 9
                        ' The slots are cleared for every contact so numbers from the previous
                        ' contact are never saved again.
                        sTelePhoneNumber(k) = ""
                        sHomeNumber(k) = ""
                    Next
                    fTelePhoneNumber = ct.BussinessTelephoneNumber
                    fHomeNumber = ct.HomeTelephoneNumber
                    fComment = ct.Comment
                    fMobile = ct.MoblieTelephoneNumber
                    ' Comma-separated numbers go into the slots in order. For example, "111, 222"
                    ' gives slot 0 "111" and slot 1 "222". A piece of 20 or more characters, or
                    ' any piece after the tenth, is appended to the comment instead.
                    S = Split(fTelePhoneNumber, ",")

                    For k = LBound(S) To UBound(S)
                        If (k < 10) And (Trim$(S(k))).Length < 20 Then
                            sTelePhoneNumber(k) = Trim$(S(k))
                        Else
                            fComment = fComment + vbCrLf + " BusinessNumber : " & Trim$(S(k))
                        End If
                    Next

                    S = Split(fHomeNumber, ",")
                    For k = LBound(S) To UBound(S)
                        If (k < 10) And (Trim(S(k))).Length < 20 Then
                            sHomeNumber(k) = Trim$(S(k))
                        Else
                            fComment = fComment + vbCrLf + " HomeNumber: " & Trim$(S(k))
                        End If
                    Next

                    ' Only the first mobile number is kept, and only when it is under 20
                    ' characters. For example, "0912, 0935" leaves fMobile as "0912" and adds "
                    ' Mobile : 0935" to the comment. If the first piece is too long, fMobile keeps
                    ' the whole original string.
                    S = Split(fMobile, ",")
                    For k = LBound(S) To UBound(S)
                        If k = 0 Then
                            If Trim$(S(k)).Length < 20 Then
                                fMobile = Trim$(S(k))
                            Else
                                fComment = fComment + vbCrLf + " Mobile : " & Trim$(S(k))
                            End If
                        Else
                            fComment = fComment + vbCrLf + " Mobile : " & Trim$(S(k))
                        End If
                    Next

                    ' Each Save call takes a lookup table and a text and returns an integer code
                    ' stored on the saved row. The business city becomes the company's city code,
                    ' and the home city becomes the person's.
                    iCountry = Citydes.Save("tblIMS_City", ct.BusinessCity)
                    iCity = Citydes.Save("tblIMS_City", ct.HomeCity)

                    ' The job title text is saved twice, once to the person job-title table and
                    ' once to the company job-group table, so both a person and a company can
                    ' carry it.
                    Jobtitle = Citydes.Save("tblIMS_PJobTitle", ct.JobTitle)

                    jobgroup = Citydes.Save("tblIMS_CJobGroup", ct.JobTitle)
                    Addlog("Proccess the contact information successfully", LogState.All)

                    'Check if it's a persoanl Contact
                    If ct.CompanyName.ToString().Length <= 1 Then
                        ' A company name of 0 or 1 characters sends the contact down the personal
                        ' path.
                        Addlog("the contact do'nt have company name...", LogState.All)
                        ' Only the last name decides the name split. If it has 2 or more
                        ' characters, first and last name are used; otherwise the display name
                        ' becomes the surname and the first name is left empty. For example, first
                        ' "Ali" and last "R" save as surname = display name.
                        If ct.FirstName.Length < 2 And ct.LastName.Length < 2 Then

                            pfn = ""
                            ppn = ct.DisplayName
                        Else
                            If ct.LastName.Length < 2 Then
                                pfn = ""
                                ppn = ct.DisplayName
                            Else
                                pfn = ct.FirstName
                                ppn = ct.LastName
                            End If
                        End If

                        ' The contact's business fields are moved into the comment because a
                        ' personal row is saved with home fields only.
                        fComment += preparePersonalAditionalbussinessInfo(ct)

                        Report = New ImportReport
                        Addlog("Now try to insert the person in the database", LogState.All)
                        Report.Contact = ct
                        Report.dispalyName = ct.DisplayName
                        ' The comment is cut to its first 255 characters. For example, a
                        ' 300-character comment has 45 characters removed from the end.
                        If fComment.Length > 255 Then
                            MsgBox("some Information may be currupt because the comment is too large for table", MsgBoxStyle.Critical)
                            fComment = fComment.Remove(255, fComment.Length - 255)
                        End If

                        'Pesron can not import
                        Dim pres As Long = scp.Save(mUserId, ppn, pfn, -1, -1, _
                                    iCity, ct.HomeFaxNumber, fMobile, ct.E_Mail, ct.PersonalHomePage, ct.HomePostalCode, ct.HomeAddress, fComment, _
                                    mPersianDate, sHomeNumber(0), sHomeNumber(1), sHomeNumber(2), sHomeNumber(3), sHomeNumber(4), _
                                    sHomeNumber(5), sHomeNumber(6), sHomeNumber(7), sHomeNumber(8), sHomeNumber(9), _
                                    personid, 0, 0, Jobtitle)
                        ' A negative result from Save means failure: -1 is described as logged and
                        ' any other negative value as already in the database. A non-negative
                        ' result counts as success.
                        If pres < 0 Then

                            Report.Description = IIf(pres = -1, "The error is saved in log file", " Alreay added to the database")

                            ' Failures are queued through QueueFailure and successes through QueueSuccess.
                            ' The company branch queues its own reports instead.
                            GoTo QueueFailure

                        Else
                            ''the persons is added to the db
                            GoTo QueueSuccess

                        End If

                    Else

                        ' The company row is saved with business fields and the business phone
                        ' slots, and 1 in the argument that the personal saves set to 0. jobgroup
                        ' and iCountry supply its codes.
                        Bcompny = scp.Save(mUserId, ct.CompanyName, "", jobgroup, -1, iCountry, _
                                           ct.BussinessFaxNumber, fMobile, ct.E_Mail, ct.BusinessHomePage, ct.BusinessPostalCode, ct.BusinessAddress, fComment, _
                                           mPersianDate, sTelePhoneNumber(0), sTelePhoneNumber(1), sTelePhoneNumber(2), sTelePhoneNumber(3), sTelePhoneNumber(4), _
                                           sTelePhoneNumber(5), sTelePhoneNumber(6), sTelePhoneNumber(7), sTelePhoneNumber(8), sTelePhoneNumber(9), _
                                           personid, 1, 0, -1)

                        Report = New ImportReport
                        Report.Contact = ct
                        Report.dispalyName = ct.CompanyName

                        ' The company's report is queued here directly, not through the labels,
                        ' because the contact may still produce a second report for its person.
                        If Bcompny < 0 Then
                            Report.Description = IIf(Bcompny = -1, "The error is saved in log file", " Alreay added to the database")
                            Report.Status = False
                            Report.index = i
                            mproccessed.Enqueue(Report)
                            ' When the company already exists (-2), personid, which is passed into
                            ' Save, becomes the company id that the person row below is linked to.
                            If Bcompny = -2 Then
                                Bcompny = personid
                            End If
                        Else
                            Report.Description = "Succeed"
                            Report.Status = True
                            Report.index = i
                            mproccessed.Enqueue(Report)
                        End If

                        'Now add the person in the Address book 
                        scountr = ct.DisplayName
                        ' Brackets, spaces and commas are trimmed from both ends before comparing.
                        ' For example, "(Acme)" and "acme" are treated as the same, so no separate
                        ' person row is created.
                        scountr = scountr.Trim(New Char() {"("c, ")"c, " "c, ","c})
                        If UCase(scountr) <> UCase(ct.CompanyName.ToString.Trim(New Char() {"("c, ")"c, " "c, ","c})) Then

                            Report = New ImportReport()
                            Report.Contact = ct

                            ' This rule differs from the personal path. Display name is used when
                            ' both names are empty or the last name has 1 or 0 characters; first
                            ' and last name are used when the last name has 2 or more.
                            If ct.FirstName.Length = 0 And ct.LastName.Length = 0 Then
                                pfn = ""
                                ppn = ct.DisplayName

                            ElseIf ct.LastName.Length > 1 Then

                                pfn = ct.FirstName
                                ppn = ct.LastName
                            Else
                                pfn = ""
                                ppn = ct.DisplayName

                            End If
                            Report.dispalyName = ct.DisplayName

                            'Add the person in clstblComapnyPerson
                            Dim per As Long = scp.Save(mUserId, ppn, pfn, jobgroup, -1, iCity, _
                                                       ct.HomeFaxNumber, fMobile, ct.E_Mail, ct.PersonalHomePage, _
                                                       ct.HomePostalCode, ct.HomeAddress, fComment, mPersianDate, _
                                                       sHomeNumber(0), sHomeNumber(1), sHomeNumber(2), sHomeNumber(3), sHomeNumber(4), sHomeNumber(5), _
                                                       sHomeNumber(6), sHomeNumber(7), sHomeNumber(8), sHomeNumber(9), personid, 0, Bcompny, _
                                                       Jobtitle)
                            ' Failures here are also logged at Errors level with the display and
                            ' company names, so they can be found in the log.
                            If per < 0 Then
                                Report.Description = IIf(per = -1, "The error is saved in log file", " Alreay added to the database")
                                Addlog(ct.DisplayName & " " & ct.CompanyName, LogState.Errors)
                                Report.Status = False
                                Report.index = i
                                mproccessed.Enqueue(Report)
                            Else
                                Report.Description = "succeed"
                                Report.Status = True
                                Report.index = i
                                mproccessed.Enqueue(Report)

                            End If

                        Else
                            ' A contact whose display name equals its company name gets only the
                            ' company row; nothing more is queued.
                            Debug.Print(ct.DisplayName & " : " & ct.CompanyName)
                        End If

                    End If
                    ' Both company-path reports are already queued, so the shared failure and
                    ' success labels are skipped.
                    GoTo NextContact

' This label is reached from the one-character group check and from a failed personal save; it
' marks the waiting Report as failed and queues it.
QueueFailure:
                    Report.Status = False
                    Report.index = i
                    mproccessed.Enqueue(Report)
                    Addlog("insert " & ct.DisplayName & "in the company successfully.", LogState.All)
                    GoTo NextContact
                    ''the persons is added to the db
QueueSuccess:
                    ' Only a successful personal save jumps here.
                    Report.Description = "Succeed"
                    Report.Status = True
                    Report.index = i
                    mproccessed.Enqueue(Report)

' The label is placed before Catch so every path, GoTo or fall-through, ends the Try block and
' moves on to the next contact.
NextContact:
                Catch ex As Exception
                    ' Any unexpected exception for one contact is queued as a failed report with
                    ' the exception text, and the import carries on with the next index.
                    Dim r1 As New ImportReport
                    r1.Description = "An exception : " & ex.Message
                    r1.Contact = ct
                    r1.Status = False
                    r1.index = i
                    mproccessed.Enqueue(r1)
                    Addlog(ex.Message, LogState.Errors)
                End Try
            Next
            ' The wrapper is closed after the loop ends normally or after cancellation; an early
            ' return inside the loop closes it itself.
            wp.Close()

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Pairs the contact built from a company row with that row's iId, which Export uses to find
    ''' the company's people.
    ''' </summary>
    Private Structure CompanyInfo
        Public Company As clsContact
        Public iId As Integer
    End Structure
    'Export
    Private Function GetCompanies() As ArrayList
        'First Get All Companies Ids
        Dim Companies As ArrayList = New ArrayList
        Dim reader As SqlClient.SqlDataReader = Nothing
        ' The rows with bC = 1 are the companies; this query does not filter on bDelete.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * From tblIMS_companyPerson Where bC = 1", con)
        Dim ct As clsContact
        Dim cn As CompanyInfo
        Dim sphone As String = ""
        Dim db As cls_iCdDes = New cls_iCdDes(con, Me)
        Dim i As Integer
        Dim j As Integer = 0
        Try

            reader = cmd.ExecuteReader

            ' Returns Nothing on cancellation or on any exception and an empty list when there are
            ' no rows, so callers must test for Nothing.
            If reader.HasRows Then
                While reader.Read
                    If (mainExport.bkwExport.CancellationPending) Then
                        reader.Close()
                        Return Nothing
                    End If
                    ' Progress is reported with total 0 and a running index starting at 0.
                    RaiseEvent OnExportProccessCompnaies(0, j)
                    j = j + 1
                    ' Company fields fill the business side of the contact; the home fields and
                    ' name parts are set to empty strings further down.
                    ct = New clsContact(reader("iId"))
                    ct.DisplayName = reader("chName")
                    ct.CompanyName = reader("chName")
                    ct.BusinessAddress = IIf(IsDBNull(reader("chAddress")), "", reader("chAddress"))
                    ' A null city code is passed to the lookup as -1.
                    ct.BusinessCity = db.GetchDes("tblIMS_City", IIf(IsDBNull(reader("iCityCd")), -1, reader("iCityCd")))
                    ct.BusinessHomePage = IIf(IsDBNull(reader("chWeb_Page")), "", reader("chWeb_Page"))
                    ct.BusinessPostalCode = IIf(IsDBNull(reader("chPostalCode")), "", reader("chPostalCode"))
                    ct.BussinessFaxNumber = IIf(IsDBNull(reader("chFax")), "", reader("chFax"))
                    sphone = ""
                    ' Phones chTel1 to chTel10 are joined with commas. Null columns are skipped,
                    ' and the first empty string ends the list. For example, "111", "222", ""
                    ' gives "111,222".
                    For i = 1 To 10
                        If Not (IsDBNull(reader("chTel" & i.ToString))) Then
                            If (reader("chTel" & i.ToString).ToString.Length > 0) Then
                                If sphone <> "" Then
                                    sphone += ","
                                End If

                                sphone += reader("chTel" & i.ToString)
                            Else
                                Exit For

                            End If
                        End If
                    Next
                    ct.BussinessTelephoneNumber = sphone

                    ct.Comment = IIf(IsDBNull(reader("chNote")), "", reader("chNote"))
                    ct.E_Mail = IIf(IsDBNull(reader("chE_Mail")), "", reader("chE_Mail"))

                    ct.HomeAddress = ""
                    ct.HomeCity = ""
                    ct.HomeFaxNumber = ""
                    ct.HomePostalCode = ""
                    ct.HomeTelephoneNumber = ""

                    ' The company's job group description is exported in the JobTitle field, the
                    ' reverse of how import fills jobgroup from JobTitle.
                    ct.JobTitle = db.GetchDes("tblIMS_CJobgroup", IIf(IsDBNull(reader("iCJobGroupCd")), -1, reader("iCJobGroupCd")))
                    ct.LastName = ""
                    ct.FirstName = ""
                    ct.MoblieTelephoneNumber = IIf(IsDBNull(reader("chmobile")), "", reader("chmobile"))
                    ct.PersonalHomePage = ""
                    ' The company contact and its id are stored together so Export can attach each
                    ' person's details to the same contact.
                    cn = New CompanyInfo
                    cn.Company = ct
                    cn.iId = reader("iId")
                    Companies.Add(cn)

                End While
            End If

            reader.Close()

            Return Companies
        Catch ex As Exception
            ' The log text names GetContacts even though it comes from this method.
            Addlog(ex.Message & " GetContacts", LogState.Errors)
            If reader IsNot Nothing Then reader.Close()
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Fills Totalrows with the count of non-deleted rows, then writes company-linked people,
    ''' companies without people, and people without a company. A report is queued for each, with
    ''' the database iId as its index. The queue is cleared first, so it holds only this export's
    ''' results.
    ''' </summary>
    Public Sub Export(Optional ByVal FileName As String = "")

        Try
            CreateLogFile()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Dim wp As New clsWapWrapper
        Dim reader As SqlClient.SqlDataReader = Nothing

        Dim Sphone_num As String = ""
        ' Clearing here means a caller reading ErroredContacts sees only this export's reports.
        mproccessed.Clear()
        Try

            Dim R As String = ""
            wp.Open(FileName, R, False)
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = con

            ' GetCompanies runs before the count query and may already return Nothing when
            ' cancellation was requested while it was reading.
            Dim Companies As ArrayList = GetCompanies()

            If Companies Is Nothing Or mainExport.bkwExport.CancellationPending Then
                wp.Close()
                Return
            End If

            ' This count covers every non-deleted row, companies and people alike, so it is only
            ' an upper bound on the contacts that will be written.
            cmd.CommandText = "Select Count(*)  as M  From tblIMS_companyPerson Where bDelete = 0"

            Try
                reader = cmd.ExecuteReader
                reader.Read()
                Totalrows = reader("M")
                reader.Close()
            Catch ex As Exception
                Addlog(ex.Message, LogState.Errors)
                If reader IsNot Nothing Then
                    reader.Close()
                End If
                wp.Close()
                Return
            End Try

            Dim fdes As New cls_iCdDes(con, Me)

            Dim contct As ExportReport = New ExportReport

            If Companies Is Nothing Then
                Exit Sub
            End If
            ' For each company, its non-deleted people (bC = 0, iCid = company iId) are read. Each
            ' person is written as the company contact overlaid with that person's home fields.
            For i As Integer = 0 To Companies.Count - 1
                'Cancel the export operaion
                If (mainExport.bkwExport.CancellationPending) Then
                    wp.Close()
                    Return
                End If
                'read the companies

                Dim cCompany As CompanyInfo = Companies(i)

                'update the persons of companies
                cmd.CommandText = "Select * From tblIMS_companyPerson Where bDelete = 0 AND bC = 0 And iCid = " & cCompany.iId.ToString

                ' The command and connection are shared with the rest of the loop, so this reader
                ' must be closed before the next query runs; the Close after the If/Else handles
                ' that.
                reader = cmd.ExecuteReader

                If reader.HasRows = True Then
                    Try

                        While reader.Read
                            If (mainExport.bkwExport.CancellationPending) Then
                                reader.Close()
                                wp.Close()
                                Return
                            End If
                            Try
                                ' The company contact is reused for every person of the company.
                                ' The first person's e-mail fills an empty company e-mail, and
                                ' each later e-mail is appended to Comment, so the comment grows
                                ' with each person written.
                                If cCompany.Company.E_Mail.Length < 1 Then

                                    cCompany.Company.E_Mail = reader("chE_Mail")

                                Else
                                    cCompany.Company.Comment += vbNewLine + "Email : " + reader("chE_Mail")
                                End If

                                ' The display name is first name, last name, then " _" and the
                                ' company name. For example, first "F", last "L" and company "C"
                                ' give "F L _C".
                                cCompany.Company.DisplayName = reader("chPFName") & " " & reader("chName") & " _" & cCompany.Company.CompanyName
                                cCompany.Company.FirstName = IIf(IsDBNull(reader("chPFName")), "", reader("chPFName"))
                                cCompany.Company.LastName = IIf(IsDBNull(reader("chName")), "", reader("chName"))
                                cCompany.Company.HomeAddress = IIf(IsDBNull(reader("chAddress")), "", reader("chAddress"))
                                cCompany.Company.HomeCity = fdes.GetchDes("tblIMS_City", IIf(IsDBNull(reader("iCityCd")), -1, reader("iCityCd")))
                                cCompany.Company.HomeFaxNumber = IIf(IsDBNull(reader("chFax")), "", reader("chFax"))
                                cCompany.Company.HomePostalCode = IIf(IsDBNull(reader("chPostalCode")), "", reader("chPostalCode"))
                                cCompany.Company.HomeTelephoneNumber = ""
                                cCompany.Company.JobTitle = fdes.GetchDes("tblIMS_PJobTitle", IIf(IsDBNull(reader("iPJobTitleCd")), -1, reader("iPJobTitleCd")))
                                cCompany.Company.MoblieTelephoneNumber = IIf(IsDBNull(reader("chMobile")), "", reader("chMobile"))
                                cCompany.Company.PersonalHomePage = IIf(IsDBNull(reader("chWeb_page")), "", reader("chWeb_page"))
                                ' A fresh report is made for each person so that earlier queued
                                ' reports are not changed.
                                contct = New ExportReport
                                contct.dispalyName = reader("chName")
                                contct.Contact = cCompany.Company

                            Catch ex As Exception
                                ' A failure while reading this person's columns queues a failed
                                ' report indexed by the company id, and the loop goes to the next
                                ' person without writing anything.
                                contct = New ExportReport
                                contct.Description = "contact already added in Address book" & ex.Message
                                contct.Status = False
                                contct.index = cCompany.iId
                                mproccessed.Enqueue(contct)
                                Continue While

                            End Try

                            Try
                                ' contct.Description is passed to AddContact before it is
                                ' overwritten with "Success". If the wrapper throws, the report is
                                ' queued as failed with the exception text.
                                wp.AddContact(cCompany.Company, contct.Description)
                                contct.Description = "Success"
                                contct.Status = True

                                contct.index = cCompany.iId
                                mproccessed.Enqueue(contct)

                            Catch ex As Exception
                                contct.Description = "contact already added in Address book" & ex.Message
                                contct.Status = False
                                contct.index = cCompany.iId
                                mproccessed.Enqueue(contct)
                            End Try

                        End While
                    Catch ex As Exception

                    End Try

                Else

                    ' A company with no people is written once, with only its own business fields.
                    Try
                        'Export the company that have not persons
                        contct = New ExportReport
                        contct.Contact = cCompany.Company

                        contct.dispalyName = cCompany.Company.CompanyName
                        wp.AddContact(cCompany.Company, contct.Description)
                        contct.Description = "Success"
                        contct.Status = True

                        contct.index = cCompany.iId
                        mproccessed.Enqueue(contct)

                    Catch ex As Exception

                        contct.Description = "contact already added in Address book" & ex.Message
                        contct.Status = False
                        contct.dispalyName = cCompany.Company.CompanyName

                        contct.index = cCompany.iId
                        mproccessed.Enqueue(contct)
                    End Try

                End If

                ' Closing here is required before the next ExecuteReader on the shared command.
                reader.Close()

            Next i

            'Export those persons who do'nt have a company
            cmd.CommandText = "Select * From tblIMS_companyPerson Where bDelete = 0 AND bC = 0 And iCid = 0 "
            ' People with iCid = 0 belong to no company and are written with home fields only and
            ' empty business fields.
            reader = cmd.ExecuteReader

            If reader.HasRows Then
                While reader.Read
                    Try
                        If (mainExport.bkwExport.CancellationPending) Then
                            reader.Close()
                            wp.Close()
                            Return
                        End If
                        'New  Contact
                        Dim newContact As clsContact = New clsContact(reader("iId"))
                        ' The display name is first name and last name joined by a space.
                        newContact.DisplayName = reader("chPFName") & " " & reader("chName")
                        newContact.CompanyName = ""
                        newContact.BusinessAddress = ""
                        newContact.BusinessCity = ""
                        newContact.BusinessHomePage = ""
                        newContact.BusinessPostalCode = ""
                        newContact.BussinessFaxNumber = ""
                        newContact.BussinessTelephoneNumber = ""
                        newContact.Comment = IIf(IsDBNull(reader("chNote")), "", reader("chNote").ToString)
                        newContact.E_Mail = IIf(IsDBNull(reader("chE_Mail")), "", reader("chE_Mail"))

                        newContact.HomeAddress = IIf(IsDBNull(reader("chAddress")), "", reader("chAddress"))
                        ' Unlike the company queries, null city and job-group codes are passed to
                        ' the lookup unchanged here.
                        newContact.HomeCity = fdes.GetchDes("tblIMS_City", reader("iCityCd"))
                        newContact.HomeFaxNumber = IIf(IsDBNull(reader("chFax")), "", reader("chFax"))
                        newContact.HomePostalCode = IIf(IsDBNull(reader("chPostalCode")), "", reader("chPostalCode"))

                        Sphone_num = ""
                        Dim u As Integer
                        For u = 1 To 10
                            ' Every non-empty phone from chTel1 to chTel10 is appended with
                            ' commas, and gaps do not stop the loop. The joined list goes to
                            ' HomeTelephoneNumber.
                            If Not (reader("chTel" & u.ToString) Is Nothing) Then

                                If reader("chTel" & u.ToString).ToString.Length > 0 Then
                                    If Sphone_num <> "" Then
                                        Sphone_num &= ","
                                    End If
                                    Sphone_num &= reader("chTel" & u.ToString).ToString
                                End If
                            End If
                        Next
                        newContact.HomeTelephoneNumber = Sphone_num
                        newContact.JobTitle = fdes.GetchDes("tblIMS_CJobgroup", reader("iCJobGroupCd"))
                        newContact.LastName = IIf(IsDBNull(reader("chName")), "", reader("chName"))
                        newContact.FirstName = IIf(IsDBNull(reader("chPFName")), "", reader("chPFName"))
                        newContact.MoblieTelephoneNumber = reader("chmobile").ToString
                        newContact.PersonalHomePage = IIf(IsDBNull(reader("chWeb_Page")), "", reader("chWeb_Page"))

                        contct = New ExportReport
                        contct.Contact = newContact

                        wp.AddContact(newContact, contct.Description)
                        contct.Description = "Success"
                        contct.Status = True

                        contct.dispalyName = newContact.LastName
                        ' These reports are indexed by the person's own iId, not a company id.
                        contct.index = reader("iId")
                        mproccessed.Enqueue(contct)

                    Catch ex As Exception

                        contct = New ExportReport
                        contct.Description = "contact already added in Address book" & ex.Message
                        contct.Status = False

                        ' A failed person's report carries the display name built the same way as
                        ' for success, but no index.
                        contct.dispalyName = reader("chPFName") & " " & reader("chName")

                        mproccessed.Enqueue(contct)

                        Addlog(ex.Message & "in Export one person", LogState.Errors)
                    End Try

                End While
            End If
            reader.Close()
            wp.Close()
            ' The completion event fires only when every phase finished without cancellation or an
            ' uncaught exception.
            RaiseEvent OnExportCompleted(0)
        Catch ex As Exception
            ' Logging at the current mLogSt rank means this message always passes Addlog's
            ' threshold. The reader and the wrapper are then closed, and errors from closing are
            ' ignored.
            Addlog(ex.Message & "In Exporting one contact", mLogSt)
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then
                reader.Close()
            End If
            Try
                wp.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The login part of the connection string: Windows authentication unless the host names a SQL login
    ''' (e.g. "User ID=sa;Password=sa;Encrypt=false"), as under Mono, which has no Windows authentication.
    ''' </summary>
    Public Shared Login As String = "Integrated Security=True"
    ''' <summary>
    ''' Holds a copy of the last connection string built by ConnectToSqlServer.
    ''' </summary>
    Friend ConnectionString As String

    Public Sub closeSqlConnection()
        If Not (con Is Nothing) Then
            ' A state of 0 is ConnectionState.Closed, so Close is only attempted on a connection
            ' that is not closed.
            If Not (con.State = 0) Then
                Try
                    con.Close()
                Catch ex As Exception

                    MsgBox(ex.Message)
                    Addlog(ex.Message & " in close connection", LogState.Errors)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' An open connection is closed first because SqlConnection does not allow changing
    ''' ConnectionString while open. Windows integrated security is used unless Login names a SQL login. The connection stays
    ''' closed and False is returned if opening fails.
    ''' </summary>
    Public Function ConnectToSqlServer(Optional ByVal ServerName As String = "(local)") As Boolean
        ' The connection must already exist, which both constructors guarantee; otherwise the
        ' outer handler shows a message and returns False.
        Server = ServerName
        Try

            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            ' With the defaults, this builds "Data Source=(local);Initial Catalog=ElriRix;Connect
            ' Timeout=30;User Instance=False;Integrated Security=True;". The database name is
            ' fixed, and only the server and Login vary.
            Dim s As String = "Data Source=" & ServerName & ";Initial Catalog=ElriRix;Connect Timeout=30;User Instance=False;" & Login & ";"
            con.ConnectionString = s
            ConnectionString = s

            Try
                con.Open()
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    'Constrctor
    Public Sub New(ByVal uid As Integer, ByVal pdate As Integer)

        ' The connection is created unopened; ConnectToSqlServer sets its string and opens it.
        con = New SqlClient.SqlConnection
        ' The queue is wrapped so that reports enqueued by import or export can be read safely
        ' from another thread.
        mproccessed = Queue.Synchronized(mproccessed)
        ' The Integer pdate is widened to Long and later passed into every import Save call, with
        ' uid as the user id.
        mPersianDate = pdate

        mUserId = uid
    End Sub
    ''' <summary>
    ''' Without arguments, mUserId stays 1 and mPersianDate stays 0 for import saves.
    ''' </summary>
    Public Sub New()

        con = New SqlClient.SqlConnection
        mproccessed = Queue.Synchronized(mproccessed)

    End Sub

End Class
