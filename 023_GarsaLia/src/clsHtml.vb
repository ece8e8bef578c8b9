' Keeps a folder of HTML files next to the running assembly, one file named "<id>.html" per
' record, and moves content between those files and the "TelsaFrameWork" table through
' g_DBMngNorvivexFrameWork. Export2Html writes a record's m_strData into its file, and Import2TF
' reads the file back into the row and saves it. Open and OpenWith create an empty file if none
' exists, then pass it to the Windows shell. UpdateHtml copies the whole folder to a web folder
' whose name comes from the connection string. The constructor creates the folder, so the other
' methods can build paths directly from m_strDirectory.
Imports System.IO
Public Class clsHtml



    ''' <summary>
    ''' This initializer runs before the constructor body. GetTarget always ends its result with a
    ''' backslash, so plain concatenation gives a valid folder path.
    ''' </summary>
    Private m_strDirectory As String = GetTarget() & "content\html\"

    Public Sub New()
        If System.IO.Directory.Exists(m_strDirectory) = False Then
            System.IO.Directory.CreateDirectory(m_strDirectory)
        End If
    End Sub
    ''' <summary>
    ''' Takes the first ";" part that contains "server", or "datasource" once spaces are removed,
    ''' and returns the text after its first backslash. For example, "Data
    ''' Source=.\SQLEXPRESS;Initial Catalog=X" gives "SQLEXPRESS". If no part matches, or the part
    ''' has no backslash, the result is "".
    ''' </summary>
    Private Function GetInstanceName(strConnectionString As String)
        Dim strName As String = ""
        Dim strTempList() As String = strConnectionString.Split(";")
        For intLoop As Integer = 0 To strTempList.Count - 1
            If strTempList(intLoop).ToLower.Contains("server") Or strTempList(intLoop).ToLower.Replace(" ", "").Contains("datasource") Then
                strName = strTempList(intLoop)
                Exit For
            End If
        Next
        If strName.Contains("\") Then
            Dim strTempFlit As String() = strName.Split("\")
            If strTempFlit.Count > 1 Then
                Return strTempFlit(1)
            End If
        End If
        Return ""
    End Function
    Public Sub UpdateHtml(strConnectionString As String)
        Dim strSourcePath As String = m_strDirectory
        ' An empty instance name gives "...\ElriRix\Content\html\"; "SQLEXPRESS" gives
        ' "...\ElriRixSQLEXPRESS\Content\html\".
        Dim strDestPath As String = "C:\inetpub\wwwroot\ElriRix" + GetInstanceName(strConnectionString) + "\Content\html\"

        Try

            If Not Directory.Exists(strSourcePath) Then
                MsgBox("Source path : " & strSourcePath & " is not existed.")
                Exit Sub
            End If

            If Not Directory.Exists(strSourcePath) Then
                MsgBox("Destination path : " & strDestPath & " is not existed.")
                Exit Sub
            End If
            ' The overwrite flag is True, so files already in the web folder are replaced by the
            ' local copies.
            My.Computer.FileSystem.CopyDirectory(strSourcePath, strDestPath, True)

        Catch ex As Exception
            MsgBox("ex in UpdateHtml " & strDestPath & " : " & ex.Message)
        End Try

    End Sub
    Public Sub Open(strId As String)
        Dim strPath As String = m_strDirectory & strId & ".html"

        Try


            ' Creates an empty file first so the shell always has a file to open, even for a
            ' record that was never exported.
            If File.Exists(strPath) = False Then
                Dim f As StreamWriter = New StreamWriter(strPath)
                f.Close()
            End If

            Process.Start(strPath)
        Catch ex As Exception
            MsgBox("ex in Open " & strPath & " : " & ex.Message)
        End Try
    End Sub
    Public Sub OpenWith(strId As String)
        Dim strPath As String = m_strDirectory & strId & ".html"
        Try
            Dim objArgs As Object
            If File.Exists(strPath) = False Then
                Dim f As StreamWriter = New StreamWriter(strPath)
                f.Close()
            End If
            ' The shell32 OpenAs_RunDLL entry point, run through rundll32, shows the Windows "Open
            ' with" dialog for the file instead of using the default program.
            objArgs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "shell32.dll")
            objArgs += ",OpenAs_RunDLL " & strPath
            Process.Start("rundll32.exe", objArgs)
        Catch ex As Exception
            MsgBox("ex in Open " & strPath & " : " & ex.Message)
        End Try
    End Sub
    Public Function Import2TF(strId As String) As Boolean

        Try
            Dim row As DraleDor.clsNorvivexFramWork.clsRow = New DraleDor.clsNorvivexFramWork.clsRow
            Dim strMsg As String = ""
            row = g_DBMngNorvivexFrameWork.GetRow("TelsaFrameWork", strId, strMsg)
            Dim strPath As String = m_strDirectory & strId & ".html"
            ' FileMode.Open throws if the file does not exist. The Catch below then reports the
            ' error, and the function returns False.
            Dim fs as New FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim sr as New StreamReader(fs, System.Text.Encoding.UTF8)

            ' Only m_strData is replaced. The other fields keep the values fetched by GetRow, so
            ' the update writes back the same row with new content.
            row.m_strData = sr.ReadToEnd()
            sr.Close()
            If g_DBMngNorvivexFrameWork.UpdateDataNorvivexFrameWork("TelsaFrameWork", row, strMsg) Then

                MsgBox("TF is updated successfully.")
                Return True
            Else
                MsgBox("Error in updating TF.")
            End If
        Catch ex As Exception
            MsgBox("ex in updating TF : " & ex.Message)
        End Try
        Return False
    End Function
    Public Function Export2Html(strId As String) As Boolean

        Try
            Dim strPath As String = m_strDirectory & strId & ".html"

            Dim row As DraleDor.clsNorvivexFramWork.clsRow = New DraleDor.clsNorvivexFramWork.clsRow
            Dim strMsg As String = ""
            row = g_DBMngNorvivexFrameWork.GetRow("TelsaFrameWork", strId, strMsg)

            ' The file is deleted before it is opened in append mode. This way the file ends up
            ' holding exactly m_strData and not old content followed by new.
            If File.Exists(strPath) = True Then
                File.Delete(strPath)
            End If


            Dim f As StreamWriter = New StreamWriter(strPath, True, System.Text.Encoding.UTF8)

            f.Write(row.m_strData)
            f.Close()

            Return True
        Catch ex As Exception

            Return False

        End Try

    End Function
    ''' <summary>
    ''' Reads the record with the fixed id, then asks for the children of each result. Only the
    ''' first child of each result is exported, and results with no children are skipped.
    ''' </summary>
    Public Sub Export2Html()

        Try
            Dim bCheck As Boolean = True
            Dim arrInputs As New System.Collections.ObjectModel.Collection(Of ZennoLin.sTelsaFrameWorkInputs)
            arrInputs.Add(New ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eSelectRecord, "3c729959-0790-4f26-a887-88b26b79ed88", ""))


            Dim collectionResults As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow) = g_NorvivexFrameWork.MainFunc(arrInputs, Nothing)

            Dim arrCollectionResults As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow) = collectionResults.ToList

            For intLoop As Integer = 0 To arrCollectionResults.Count - 1
                arrInputs.Clear()
                arrInputs.Add(New ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eSelectChildren, arrCollectionResults(intLoop).m_strId, "3c729959-0790-4f26-a887-88b26b79ed88"))
                Dim collectionResultsTemp As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow) = g_NorvivexFrameWork.MainFunc(arrInputs, Nothing)
                Dim arrData As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow) = collectionResultsTemp.ToList
                If arrData.Count <> 0 Then
                    ' The call sits on the left of the non-short-circuit And, so every export
                    ' still runs after a failure. For example, results of True, False, True leave
                    ' bCheck False.
                    bCheck = Export2Html(arrData(0).m_strId) And bCheck
                End If
            Next
            If bCheck Then
                MsgBox("The files is Updated  successfully.")

            Else
                MsgBox("Error in updating the Files.")
            End If

        Catch ex As Exception
            MsgBox("ex in updating the Files : " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the folder of the executing assembly, adding a trailing backslash if it is missing.
    ''' </summary>
    Private Function GetTarget() As String
        Dim strTarget As String = ""
        strTarget = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If strTarget(strTarget.Length - 1) <> "\" Then
            strTarget += "\"
        End If
        Return strTarget
    End Function
End Class
