' Resolves where archived recordings live and whether they can be reached. Local paths become
' hidden drive shares on the configured server, folders are probed for listing rights, and missing
' files are sought under other extensions and then on CDs the user is asked to insert.
' CheckFileExtension drives the lookup through GetdirectoryPath, CheckAccessibility, GetCdPath and
' the frmCD dialog, and a folder typed into that dialog is kept in tmpPath for later lookups.
' GetAccess picks the archive or SQL server and makes sure a service there is running.
Imports System.ServiceProcess
Public Class clsFileInfo

    ''' <summary>
    ''' Folder typed into the CD dialog. GetCdPath checks it before the drives, and because it is
    ''' Shared it carries over between calls.
    ''' </summary>
    Private Shared tmpPath As String = ""
    Private Shared m_wantCD As frmCD = Nothing
    ''' <summary>
    ''' Recreates the dialog whenever none exists or the last one was disposed.
    ''' </summary>
    Private Shared Property WantCD() As frmCD
        Get
            If m_wantCD Is Nothing OrElse m_wantCD.IsDisposed Then
                m_wantCD = New frmCD
            End If
            Return m_wantCD
        End Get
        Set(ByVal value As frmCD)
            m_wantCD = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the server name from the general settings by a fixed key, without decryption, over the
    ''' archive connection string.
    ''' </summary>
    Public Shared Function GetServerName() As String
        Dim sG As New DraleDor.clsGeneralSetting(clsRecordsArchive.m_sconnectionString)
        Return sG.GetStrValue_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", 1)
    End Function

    ''' <summary>
    ''' Maps a local path to the matching drive share on the server when the settings name another,
    ''' reachable machine. With server SRV1, "D:\Arch\a.wav" splits into "D:", "Arch" and "a.wav"
    ''' and becomes "\\SRV1\D$\Arch\a.wav". UNC and FTP paths, the local machine and "(LOCAL)" keep
    ''' the path unchanged, and on an error the message is shown and the input is returned.
    ''' </summary>
    Public Shared Function GetFilePath(ByVal strPath As String) As String
        Try
            Dim ComputerName As String = UCase(Trim(My.Computer.Name))
            Dim ServerName As String = UCase(Trim(GetServerName()))
            If ServerName <> ComputerName And ServerName <> "(LOCAL)" AndAlso My.Computer.Network.IsAvailable Then
                If strPath.StartsWith("\\") OrElse strPath.ToUpper.StartsWith("FTP:") Then
                    Return strPath
                End If
                Dim parts() As String = Split(strPath, "\")
                strPath = ""
                Dim i As Integer = 1
                For i = 1 To UBound(parts) - 1
                    strPath = strPath & parts(i) & "\"
                Next
                ' The loop leaves i at UBound(parts), so the file name is appended without a
                ' trailing backslash.
                If UBound(parts) >= 1 Then strPath = strPath & parts(i)
                ' Str(0) is " 0" with a leading space, so its length minus one is 1 and only the
                ' drive letter is kept before "$".
                strPath = "\\" & ServerName & "\" & parts(0).Substring(0, Str(0).Length - 1) & "$\" & strPath
            End If
        Catch ex As Exception
            MsgBox(ex.Message + " in GetFilePath")
        End Try
        Return strPath
    End Function

    ''' <summary>
    ''' Picks the CD label from the backslash segments: the fifth when there are more than seven,
    ''' else the fourth. Fewer than four segments throw, which CheckFileExtension turns into
    ''' AccessDenied.
    ''' </summary>
    Private Shared Function GetLabel(ByVal sf As String) As String
        Dim parts() As String = sf.Split("\".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length > 7 Then
            Return parts(4)
        Else
            Return parts(3)
        End If
    End Function

    ''' <summary>
    ''' Keeps the path tail from segment 3 onward, or from segment 5 when the second segment is a
    ''' "$" share. It looks for that tail under tmpPath, then on each ready drive from last to
    ''' first. Returns the tail joined to the folder or drive it was found under, or "" if nothing
    ''' is found.
    ''' </summary>
    Private Shared Function GetCdPath(ByVal sf As String) As String
        Try

            Dim parts() As String = sf.Split("\".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            Dim strPath As String = ""
            strPath = ""
            Dim Idx As Integer = 3
            If parts(1).Contains("$") Then
                Idx = 5
            End If
            ' Builds the tail backwards from the file name, so "D:\Arch\Box\Disc\x.wav" gives
            ' "Disc\x.wav" and "\\SRV\D$\Arch\Box\Disc\Sub\x.wav" gives "Sub\x.wav".
            For i As Integer = parts.Length - 1 To Idx Step -1
                If parts.Length > 8 AndAlso i = 1 Then
                    Exit For
                End If
                If strPath.Length > 0 Then strPath = "\" & strPath
                strPath = parts(i) & strPath
            Next

            If tmpPath.Length > 0 Then
                If My.Computer.FileSystem.FileExists(tmpPath & "\" & strPath) Then
                    Return tmpPath & "\" & strPath
                End If
            End If
            Dim dd As System.Collections.ObjectModel.ReadOnlyCollection(Of System.IO.DriveInfo) = My.Computer.FileSystem.Drives
            For i As Integer = dd.Count - 1 To 0 Step -1
                If dd(i).IsReady Then
                    ' Drive names such as "E:\" already end in a backslash, so the tail is
                    ' appended directly.
                    If My.Computer.FileSystem.FileExists(dd(i).Name & strPath) Then
                        Return dd(i).Name & strPath
                    End If
                End If
            Next
            Return ""
        Catch ex As Exception
            MsgBox(ex.Message + " in Retrive file(s) from cd")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Keeps everything up to and including the last backslash, so "C:\a\b.wav" gives "C:\a\". A
    ''' string without a backslash gives "".
    ''' </summary>
    Public Shared Function GetdirectoryPath(ByVal sf As String) As String
        Dim s() As String = sf.Split("\")
        Dim str As String = ""

        For i As Integer = 0 To s.Length - 2
            str &= s(i) & "\"
        Next
        Return str
    End Function

    ''' <summary>
    ''' Walks the folder one level at a time and lists "*.tls" files only as a probe. Errors whose
    ''' message mentions "ACCESS" give AccessDenied and other errors give DoeseNotExist. The
    ''' exception is a failing UNC share root, which shows a warning and gives AccessDenied.
    ''' </summary>
    Public Shared Function CheckAccessibility(ByRef sDir As String) As enmFileInfo
        Try
            Dim s() As String = sDir.Split("\")
            Dim sCu As String = ""

            Dim collect As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = Nothing
            Dim IX As Integer = 0


            If sDir.StartsWith("\\") Then
                ' A leading "\\" leaves s(0) and s(1) empty, so this rebuilds "\\server\share\"
                ' and the walk resumes at index 4.
                sCu = s(0) & "\" & s(1) & "\" & s(2) & "\" & s(3) & "\"
                IX = 4
            Else
                sCu = s(0) & "\"
                IX = 1
            End If

            Try
                collect = My.Computer.FileSystem.GetFiles(sCu, FileIO.SearchOption.SearchTopLevelOnly, "*.tls")
            Catch ex As Exception
                If ex.Message.ToUpper.Contains("ACCESS") Then
                    Return enmFileInfo.AccessDenied
                Else
                    If IX > 2 Then
                        MsgBox("نیست Share برای کاربر [" & sCu & "] مسیر", MsgBoxStyle.Exclamation)
                        Return enmFileInfo.AccessDenied
                    End If
                    Return enmFileInfo.DoeseNotExist
                End If
            End Try
            For i As Integer = IX To s.Length - 1
                sCu &= s(i) & "\"
                collect = My.Computer.FileSystem.GetFiles(sCu, FileIO.SearchOption.SearchTopLevelOnly, "*.tls")
            Next

            Return enmFileInfo.NoProblem

        Catch ex As Exception
            If ex.Message.ToUpper.Contains("ACCESS") Then
                Return enmFileInfo.AccessDenied
            End If
        End Try
        Return enmFileInfo.DoeseNotExist
    End Function

    ''' <summary>
    ''' Looks for the file as given, then with its last three characters replaced by "Wav" or "mp3".
    ''' After that it searches CDs, prompting the user until the file is found or the dialog is
    ''' cancelled. On a CD hit, sF is replaced by the full path GetCdPath returned. Any
    ''' exception yields AccessDenied.
    ''' </summary>
    Public Shared Function CheckFileExtension(ByRef sF As String) As enmFileInfo
        Try
            ' A missing folder ends the check only when access is denied. Otherwise control falls
            ' through to the CD search, as it also does for an existing folder without the file.
            Dim sDir As String = GetdirectoryPath(sF)
            If Not My.Computer.FileSystem.DirectoryExists(sDir) Then
                If CheckAccessibility(sDir) = enmFileInfo.AccessDenied Then
                    Return enmFileInfo.AccessDenied
                End If
            Else
                ' Dropping the last three characters swaps the extension, so "x.mp3" is also tried
                ' as "x.Wav". sF itself is not changed here.
                If My.Computer.FileSystem.FileExists(sF) OrElse My.Computer.FileSystem.FileExists(sF.Remove(sF.Length - 3, 3) & "Wav") OrElse My.Computer.FileSystem.FileExists(sF.Remove(sF.Length - 3, 3) & "mp3") Then
                    Return enmFileInfo.NoProblem
                End If
            End If


            Dim sCdPath As String = String.Copy(sF)
            sCdPath = GetCdPath(sCdPath)
            If sCdPath.Length > 0 Then
                sF = sCdPath
                Return enmFileInfo.NoProblem
            End If

            While True
                Dim sLabel As String = GetLabel(sF)
                WantCD.lblMsg.Text = " برای ادامه کار لطفا " & vbCrLf & "CD با برچسب زیر را در CD Drive قرار دهید..."
                WantCD.lblCDLabel.Text = sLabel
                WantCD.lblMsg.RightToLeft = RightToLeft.Yes
                If WantCD.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Text other than the expected label is taken as a folder and stored in
                    ' tmpPath, which the next GetCdPath call checks first.
                    If sLabel <> WantCD.txtPath.Text Then
                        tmpPath = WantCD.txtPath.Text
                    End If
                    sCdPath = String.Copy(sF)
                    sCdPath = GetCdPath(sCdPath)
                    If sCdPath.Length > 0 Then
                        sF = sCdPath
                        Return enmFileInfo.NoProblem
                    End If
                Else
                    Exit While
                End If
            End While
            Return enmFileInfo.DoeseNotExist
        Catch ex As Exception
            Return enmFileInfo.AccessDenied
        End Try


    End Function

    ''' <summary>
    ''' The local machine counts as reachable. For any other server, the service named "Service"
    ''' there is started if it is not running, without waiting for it to start. Any failure is shown
    ''' and gives False.
    ''' </summary>
    Public Shared Function CheckIsAccessed(ByVal sServer As String) As Boolean
        Try
            If (sServer.ToUpper = My.Computer.Name.ToUpper) Then
                Return True
            End If


            Using sc As New ServiceController("Service", sServer)
                If Not (sc.Status = ServiceControllerStatus.Running) Then
                    sc.Start()
                End If
            End Using

            Return True
        Catch ex As Exception
            MsgBox(ex.Message + " in checkisaccessed")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Tries sF first, then once with ".WAV" replaced by ".mp3". The replacement is case-sensitive,
    ''' so ".wav" stays. A second miss gives DoeseNotExist, and sF keeps the replaced name.
    ''' </summary>
    Public Shared Function CheckMp3(ByRef sF As String) As enmFileInfo
        Try
            Dim sMp3 As Boolean = False
            While (True)
                If Not My.Computer.FileSystem.FileExists(sF) Then
                    If sMp3 = True Then
                        Return enmFileInfo.DoeseNotExist
                    End If
                Else
                    Return enmFileInfo.NoProblem
                End If

                sF = sF.Replace(".WAV", ".mp3")
                sMp3 = True
            End While
        Catch ex As Exception
            Return enmFileInfo.AccessDenied
        End Try
    End Function

    ''' <summary>
    ''' Uses the archive server when one longer than one character is set, else the SQL server. If
    ''' that server is unreachable, it calls ConnectToServer with its UNC name and checks again,
    ''' ignoring the result, and always returns True.
    ''' </summary>
    Public Shared Function GetAccess() As Boolean
        Dim t As New FenvaRos.clsFenvaRos
        Dim serverName As String = clsRecordsArchive.m_sSqlServerName
        If (Not clsRecordsArchive.m_sArchiveServer Is Nothing) AndAlso (clsRecordsArchive.m_sArchiveServer.Length > 1) Then
            serverName = clsRecordsArchive.m_sArchiveServer
        End If

        If Not CheckIsAccessed(serverName) Then ' و اتصال به سرور
            t.ConnectToServer(0, "\\" & serverName)
        End If
        CheckIsAccessed(serverName)

        Return True
    End Function

End Class
