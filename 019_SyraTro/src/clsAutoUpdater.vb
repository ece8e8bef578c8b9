' Periodically compares the version records of the running application with those published in a
' setup folder, whose location comes from the database, and offers to install newer files. A
' background thread starts a two-second timer whose ticks call Update under a lock, so only one
' check runs at a time. Update copies the published version XML locally, parses both XML files
' into name/version strings, picks the changed entries and their file and folder lists, and, if
' the user agrees, writes and launches a batch script. That script stops the program, stages the
' new files under Temp-prefixed names, swaps them in and restarts it. The local version XML is
' rewritten before the script is launched.
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Security
Imports System.IO
Imports System.Xml
Public Class ClsAutoUpdater
    ''' <summary>
    ''' Connection string handed to SqlDB by Update; AutoUpdate sets it before the timer thread
    ''' starts.
    ''' </summary>
    Public Cnn As String
    ''' <summary>
    ''' Set to True when an update prompt is shown and reset to False only after the script is
    ''' launched, so it stays True if the user answers No.
    ''' </summary>
    Dim FlagCheckUpdate As Boolean = False
    ''' <summary>
    ''' Lets overlapping timer ticks skip instead of starting a second check while one is still
    ''' running.
    ''' </summary>
    Private UpdateLock As New Object
    ''' <summary>
    ''' Returns at once; the checking happens on a new thread, so the caller is not blocked.
    ''' </summary>
    Public Function AutoUpdate(ByVal StrCnn As String)
        Cnn = StrCnn
        Dim thd1 As New System.Threading.Thread(AddressOf RunTimer)
        thd1.Start()
    End Function
    Public Sub RunTimer()
        Dim theTimerObj As New TimerObjClass
        theTimerObj.TimerCanceled = False
        theTimerObj.Count = 1
        ' create the TimerCallback
        Dim tmrCallback As New TimerCallback(AddressOf TimerTask)
        ' create the timer, supplying it with our TimerCallback
        Dim aTimer As New System.Threading.Timer(tmrCallback, theTimerObj, 2000, 2000)
        ' store our new timer as a reference in timerObject
        theTimerObj.TimerReference = aTimer
        ' Each tick adds one to Count, so this loop lasts about four ticks of two seconds each; it
        ' only waits and does not stop the timer.
        While (theTimerObj.Count < 5)
            Thread.Sleep(2000)
        End While
        ' Marks the timer for disposal, but TimerTask acts on this only while FlagCheckUpdate is
        ' True; otherwise ticks keep calling Update every two seconds.
        theTimerObj.TimerCanceled = True
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread for every tick and shares the state object with RunTimer.
    ''' </summary>
    Public Sub TimerTask(ByVal StateObj As Object)
        Dim theTimerObj As TimerObjClass = DirectCast(StateObj, TimerObjClass)
        ' Counted before the lock attempt, so ticks that are skipped still advance the loop in
        ' RunTimer.
        theTimerObj.Count += 1
        ' TryEnter has no timeout: if an earlier tick is still inside Update, for example waiting
        ' on the message box, this tick returns immediately.
        If Not Monitor.TryEnter(UpdateLock) Then Return
        ' Any exception from Update, such as a missing settings row, an unreachable folder or
        ' malformed XML, is swallowed so that a later tick retries.
        Try
            If FlagCheckUpdate = False Then
                Update()
            Else
                If theTimerObj.TimerCanceled Then
                    theTimerObj.TimerReference.Dispose()
                End If
            End If
        Catch ex As Exception
            ' the next tick checks again
        Finally
            ' Released in Finally so a failed check never leaves the lock held, which would make
            ' every later tick skip.
            Monitor.Exit(UpdateLock)
        End Try
    End Sub
    ''' <summary>
    ''' Tick state shared across threads by RunTimer and TimerTask.
    ''' </summary>
    Class TimerObjClass
        Public Count As Integer
        Public TimerReference As System.Threading.Timer
        Public TimerCanceled As Boolean
    End Class

    Public Function Update()
        Dim DB As New SqlDB(Cnn)

        Dim ColFromVersionProectManager As New Collection
        Dim ColFromVersionAutoUpdate As New Collection
        Dim ColNewFileWhichMustRepalceProjectName As New Collection
        Dim ColNewFileWhichMustRepalce As New Collection

        ' The base folder is the name column of the first row with Type 3; with no such row
        ' Rows(0) throws. The result becomes, for example, base\setup\ProductName.
        Dim ProectManagerFiles As String = DB.filldataset("select * from ProjectManagerGeneralSetting where Type=3", "GeneralSetting21").Tables("GeneralSetting21").Rows(0).Item("name").ToString
        ProectManagerFiles = ProectManagerFiles + "\setup"
        ProectManagerFiles = ProectManagerFiles + "\" + My.Application.Info.ProductName
        Dim AutoUpdateFiles As String = My.Application.Info.DirectoryPath
        AutoUpdateFiles = AutoUpdateFiles + "\AutoUpdater"

        ' CreateDirectory does nothing when the folder already exists, so repeated checks reuse
        ' it.
        System.IO.Directory.CreateDirectory(AutoUpdateFiles)

        ' Overwrite is allowed so that each check reads the newest published list.
        System.IO.File.Copy(ProectManagerFiles + "\Version.xml", AutoUpdateFiles + "\Version.xml", True)

        ColFromVersionProectManager = FindProgramNameAndVersion(AutoUpdateFiles + "\Version.xml")

        ColFromVersionAutoUpdate = FindProgramNameAndVersion(My.Application.Info.DirectoryPath + "\Version.xml")

        ' Names of published entries that are missing locally or that carry a different version.
        ColNewFileWhichMustRepalceProjectName = ProgramShoudBeChange(ColFromVersionProectManager, ColFromVersionAutoUpdate)

        ' Compares the whole name-and-version string of the first Child in each file. For example,
        ' Main?><?2 against Main?><?1 differs, so LowLevelDLL entries are included and the whole
        ' published XML later replaces the local one. An empty collection throws here.
        If ColFromVersionProectManager.Item(1) <> ColFromVersionAutoUpdate.Item(1) Then
            ColNewFileWhichMustRepalce = ReturnFile(AutoUpdateFiles + "\Version.xml", ColNewFileWhichMustRepalceProjectName, True)
        Else
            ColNewFileWhichMustRepalce = ReturnFile(AutoUpdateFiles + "\Version.xml", ColNewFileWhichMustRepalceProjectName, False)
        End If

        ' With nothing to copy no prompt appears, and FlagCheckUpdate stays False so the next tick
        ' checks again.
        If ColNewFileWhichMustRepalce.Count > 0 Then

            Dim msg As String
            msg = " بر روی کامپیوتر شما نصب شود ؟ "
            msg = msg + My.Application.Info.ProductName
            msg = msg + " نسخه جدید برنامه "
            ' Set before the modal box. After a No it stays set, so later ticks stop checking and,
            ' once RunTimer has marked the timer, dispose it.
            FlagCheckUpdate = True
            If MsgBox(msg, MsgBoxStyle.YesNo, " نسخه جدید ") = MsgBoxResult.Yes Then
                Dim B As New System.IO.FileInfo(My.Application.Info.DirectoryPath + "\Version.bat")
                Dim SW As System.IO.StreamWriter = B.CreateText


                SW.WriteLine("title(" + My.Application.Info.ProductName + ")")
                ' cd /d also switches the drive, so the relative names in the later del, rmdir and
                ' rename lines resolve inside the application folder.
                SW.WriteLine("cd /d """ + BatchText(My.Application.Info.DirectoryPath) + """")
                ' Force-ends every running instance of the program, including this one, so its
                ' files are no longer held open when they are replaced.
                SW.WriteLine("TaskKill /IM " + My.Application.Info.ProductName + ".exe /F ")




                ' The first pass stages each entry beside its target as Temp followed by the name;
                ' for example, a.dll is copied to Tempa.dll and the original stays in place.
                For i = 1 To ColNewFileWhichMustRepalce.Count
                    ' Each item is path?><?ElementName: index 0 is the bare name and index 1 is
                    ' the XML element name.
                    Dim BreakArrayString As String() = Split(ColNewFileWhichMustRepalce.Item(i), "?><?", -1, CompareMethod.Text)

                    If BreakArrayString(1) = "File" Then
                        ' EchoText is used because the echo text is unquoted, and cmd would
                        ' otherwise act on & and ^.
                        SW.WriteLine("@echo Please wait...(copy" + EchoText(BreakArrayString(0)) + ")")
                        SW.WriteLine("Copy  """ + ProectManagerFiles + "\" + BatchText(BreakArrayString(0)) + """   """ + My.Application.Info.DirectoryPath + "\Temp" + BatchText(BreakArrayString(0)) + """ /y")
                    Else
                        ' The target folder is created first and then filled recursively; /i makes
                        ' XCopy treat the target as a directory.
                        SW.WriteLine(" mkdir  """ + My.Application.Info.DirectoryPath + "\Temp" + BatchText(BreakArrayString(0)) + """")
                        SW.WriteLine("XCopy  """ + ProectManagerFiles + "\" + BatchText(BreakArrayString(0)) + """   """ + My.Application.Info.DirectoryPath + "\Temp" + BatchText(BreakArrayString(0)) + """ /i /s")
                    End If
                Next

                ' The second pass swaps the staged copies into place by removing each original and
                ' then renaming Temp followed by the name back to the name.
                For i = 1 To ColNewFileWhichMustRepalce.Count
                    Dim BreakArrayString As String() = Split(ColNewFileWhichMustRepalce.Item(i), "?><?", -1, CompareMethod.Text)

                    If BreakArrayString(1) = "Folder" Then
                        SW.WriteLine("rmdir" + vbTab + """" + BatchText(BreakArrayString(0)) + """ /s /q")
                        SW.WriteLine("rename   ""Temp" + BatchText(BreakArrayString(0)) + """" + "    """ + BatchText(BreakArrayString(0)) + """")
                    Else
                        SW.WriteLine("del" + vbTab + """" + BatchText(BreakArrayString(0)) + """")
                        SW.WriteLine("rename   ""Temp" + BatchText(BreakArrayString(0)) + """" + "    """ + BatchText(BreakArrayString(0)) + """")
                    End If
                Next

                ' Always true here, because this block is reached only with at least one entry.
                If ColNewFileWhichMustRepalce.Count > 0 Then
                    SW.WriteLine("Start   " + My.Application.Info.ProductName + ".exe ")
                End If

                ' The same first-entry test as before decides how the local version record is
                ' brought up to date.
                If ColFromVersionProectManager.Item(1) <> ColFromVersionAutoUpdate.Item(1) Then
                    System.IO.File.Copy(AutoUpdateFiles + "\Version.xml", My.Application.Info.DirectoryPath + "\Version.xml", True)
                Else

                    ' Only the changed entries get their local version set to the published one.
                    ' UpdateXmlFile leaves LowLevelDLL entries unchanged, which matches the files
                    ' that ReturnFile chose with the flag False.
                    For i = 1 To ColNewFileWhichMustRepalceProjectName.Count
                        For j = 1 To ColFromVersionProectManager.Count
                            Dim BreakArrayString As String() = Split(ColFromVersionProectManager.Item(j), "?><?", -1, CompareMethod.Text)
                            If ColNewFileWhichMustRepalceProjectName.Item(i) = BreakArrayString(0) Then
                                UpdateXmlFile(My.Application.Info.DirectoryPath + "\Version.xml", ColNewFileWhichMustRepalceProjectName.Item(i), BreakArrayString(1))
                                Exit For
                            End If
                        Next
                    Next

                End If
                ' The last script lines remove the staging folder that holds the copied XML, and
                ' then the script itself.
                SW.WriteLine("rmdir" + vbTab + """" + "AutoUpdater" + """ /s /q")
                SW.WriteLine("del" + vbTab + "version.bat")
                SW.Close()

                ' The TaskKill line in the script then ends this process.
                Process.Start(My.Application.Info.DirectoryPath + "\Version.bat")

                FlagCheckUpdate = False

            End If
        End If

        ColNewFileWhichMustRepalce.Clear()
        ColFromVersionProectManager.Clear()
        ColFromVersionAutoUpdate.Clear()
    End Function

    ''' <summary>
    ''' Sets the second child, the version, of each Child whose first child equals ProjectName,
    ''' unless its third child reads LowLevelDLL, and then saves over the same file.
    ''' </summary>
    Public Sub UpdateXmlFile(ByVal AddressXmlFile As String, ByVal ProjectName As String, ByVal NumVersion As String)
        Dim xmlDocModel As XmlDocument
        Dim xnlNodeModel As XmlNode
        Dim xnlNodeListModel As XmlNodeList
        xmlDocModel = New XmlDocument

        xmlDocModel.Load(AddressXmlFile)

        xnlNodeListModel = xmlDocModel.SelectNodes("/NorvivexVersion/Child")

        For Each xnlNodeModel In xnlNodeListModel
            If xnlNodeModel.ChildNodes.Item(0).InnerText = ProjectName Then
                ' Parses as (text = "LowLevelDLL") = False, meaning the text is not LowLevelDLL.
                If xnlNodeModel.ChildNodes.Item(2).InnerText = "LowLevelDLL" = False Then
                    xnlNodeModel.ChildNodes.Item(1).InnerText = NumVersion
                End If
            End If
        Next
        xmlDocModel.Save(AddressXmlFile)

    End Sub

    ''' <summary>
    ''' Returns path?&gt;&lt;?ElementName strings for the listed projects. In each matching Child,
    ''' the element name gives File or Folder and the text gives the name.
    ''' </summary>
    Private Function ReturnFile(ByVal AddressFileAutoUpdater As String, ByVal ProjectName As collection, ByVal FlagChangeSetup As Boolean) As Collection
        Dim ColFromVersionProectManager As New Collection
        Dim xmlDocModel As XmlDocument
        Dim xnlNodeModel As XmlNode
        Dim xnlNodeListModel As XmlNodeList
        xmlDocModel = New XmlDocument

        xmlDocModel.Load(AddressFileAutoUpdater)

        xnlNodeListModel = xmlDocModel.SelectNodes("/NorvivexVersion/Child")

        Dim NumLen As Integer
        Dim BeReaded As Boolean
        BeReaded = False
        For Each xnlNodeModel In xnlNodeListModel
            ' BeReaded stops the inner loop at the first matching name, so a Child adds its
            ' entries only once. A name repeated in several Child nodes adds the entries of each
            ' of them.
            For i = 1 To ProjectName.Count

                BeReaded = False

                If xnlNodeModel.ChildNodes.Item(0).InnerText = ProjectName(i) Then
                    NumLen = xnlNodeModel.ChildNodes.Count
                    BeReaded = True
                    ' With FlagChangeSetup True every matching Child is used; otherwise the ones
                    ' whose third child is LowLevelDLL are skipped.
                    If FlagChangeSetup = True Or xnlNodeModel.ChildNodes.Item(2).InnerText = "LowLevelDLL" = False Then
                        Dim TempFilesName As String
                        Dim TempType As String
                        ' Starts at index 4 because index 0 to 2 hold the name, the version and
                        ' the kind, and index 3 is not read here.
                        For j = 4 To NumLen - 1
                            TempFilesName = xnlNodeModel.ChildNodes.Item(j).InnerText
                            TempType = xnlNodeModel.ChildNodes.Item(j).Name
                            If IsPlainFileName(TempFilesName) Then
                                ColFromVersionProectManager.Add(TempFilesName + "?><?" + TempType)
                            End If
                        Next
                    End If

                End If
                If BeReaded = True Then Exit For
            Next

        Next

        Return ColFromVersionProectManager

    End Function

    ''' <summary>
    ''' Accepts only a bare name. It rejects blank names, anything holding a character that is
    ''' invalid in file names (which includes path separators and the double quote), and names made
    ''' only of dots such as . or .., so each entry stays one quoted argument inside the application
    ''' folder.
    ''' </summary>
    Private Function IsPlainFileName(ByVal Name As String) As Boolean
        If Name Is Nothing OrElse Name.Trim().Length = 0 Then Return False
        If Name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then Return False
        If Name.Trim("."c).Length = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Doubles % so that cmd does not expand variables in a batch line; for example, 50%.txt
    ''' becomes 50%%.txt.
    ''' </summary>
    Private Function BatchText(ByVal Value As String) As String
        Return Value.Replace("%", "%%")
    End Function

    Private Function EchoText(ByVal Value As String) As String
        ' Carets are doubled before & gets its caret, so the added carets are not doubled again;
        ' a&b becomes a^&b.
        Return BatchText(Value.Replace("^", "^^").Replace("&", "^&"))
    End Function

    ''' <summary>
    ''' Returns one name?&gt;&lt;?version string per Child, taken from its first two children in
    ''' document order. Update relies on Item(1) being the first Child.
    ''' </summary>
    Private Function FindProgramNameAndVersion(ByVal AddressFileAutoUpdater As String) As Collection
        Dim ColFromVersionProectManager As New Collection
        Dim xmlDocModel As XmlDocument
        Dim xnlNodeModel As XmlNode
        Dim xnlNodeListModel As XmlNodeList
        xmlDocModel = New XmlDocument

        xmlDocModel.Load(AddressFileAutoUpdater)

        xnlNodeListModel = xmlDocModel.SelectNodes("/NorvivexVersion/Child")

        For Each xnlNodeModel In xnlNodeListModel
            Dim ProjectName As String
            Dim VersionName As String

            ProjectName = xnlNodeModel.ChildNodes.Item(0).InnerText
            VersionName = xnlNodeModel.ChildNodes.Item(1).InnerText

            ColFromVersionProectManager.Add(ProjectName + "?><?" + VersionName)

        Next

        Return ColFromVersionProectManager

    End Function

    ''' <summary>
    ''' Returns the names from the first, published collection that are absent from the second or
    ''' paired with a different version, in published order. For example, published A?&gt;&lt;?2 and
    ''' B?&gt;&lt;?1 against local A?&gt;&lt;?1 gives A, then B.
    ''' </summary>
    Private Function ProgramShoudBeChange(ByVal ColVersionInHost As Collection, ByVal ColVersionInProject As Collection) As Collection
        Dim ColProjectNameInHost As New Collection
        Dim ColProjectNumVersionInHost As New Collection
        Dim ColProjectNameInProject As New Collection
        Dim ColProjectNumVersionInProject As New Collection
        Dim colProjectNameChanges As New Collection

        For i = 1 To ColVersionInHost.Count
            Dim BreakArrayString As String() = Split(ColVersionInHost.Item(i), "?><?", -1, CompareMethod.Text)
            ' Keyed by position, so the keys stay unique even when a name repeats.
            ColProjectNameInHost.Add(BreakArrayString(0), i)
            ColProjectNumVersionInHost.Add(BreakArrayString(1), i)
        Next

        For i = 1 To ColVersionInProject.Count
            Dim BreakArrayString As String() = Split(ColVersionInProject.Item(i), "?><?", -1, CompareMethod.Text)
            ColProjectNameInProject.Add(BreakArrayString(0), i)
            ColProjectNumVersionInProject.Add(BreakArrayString(1), i)
        Next

        Dim Flag As Boolean
        Flag = False

        For i = 1 To ColProjectNameInHost.Count
            Flag = False

            ' Only the first local entry with the same name is compared.
            For j = 1 To ColProjectNameInProject.Count

                If ColProjectNameInHost.Item(i) = ColProjectNameInProject.Item(j) Then
                    Flag = True
                    If ColProjectNumVersionInHost.Item(i) <> ColProjectNumVersionInProject.Item(j) Then
                        colProjectNameChanges.Add(ColProjectNameInHost.Item(i), i.ToString)
                    End If
                    Exit For
                End If

            Next
            If Flag = False Then
                colProjectNameChanges.Add(ColProjectNameInHost.Item(i), i.ToString)
            End If
        Next

        Return colProjectNameChanges

    End Function

End Class
