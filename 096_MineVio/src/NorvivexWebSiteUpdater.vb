' Reads the newest base folder from tblIMS_Version, copies product images and work-item files into
' a NorvivexWebFiles folder under it, exports several SQL tables into an MDB in its App_Data
' folder through Convert, and then mirrors the folder tree to an FTP host. UpdateWebSite runs as a
' BackgroundWorker DoWork handler. It calls these steps in a fixed order, checks
' CancellationPending between them, and reports a timestamped status message before and after each
' one. IMSReadPath must run first, because it sets norvivexFolder and rootfld, which every later
' step reads. ftpPath is shared state between UpdateWebSite and the recursive UploadFTPFiles. The
' FTP host and credentials come from three public fields that the caller sets.
Imports System.Data.SqlClient
Imports Norvivex.CyroTo
Imports DalteZa
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports Norvivex.Utilities.FTP

''' <summary>
''' Fills the local NorvivexWebFiles folder from the SQL database and then mirrors that folder to
''' the web host over FTP.
''' </summary>
Public Class NorvivexWebSiteUpdater

    ''' <summary>
    ''' ftpPath is the host folder that the current UploadFTPFiles call writes into. An empty string
    ''' means the site root, so the MDB path becomes "/App_Data/NorvivexWebDatabase.mdb" and a file
    ''' name becomes "/name".
    ''' </summary>
    Dim strSQLConnectionString, ftpPath As String
    Private myConnection As SqlConnection
    Private myCommand As SqlCommand
    ''' <summary>
    ''' norvivexFolder is empty until IMSReadPath assigns it. Any copy, Convert or upload step run
    ''' before that would build paths from an empty prefix.
    ''' </summary>
    Dim norvivexFolder As String
    Dim shamsiDate As New clsConvertDate
    ''' <summary>
    ''' These three public fields are read only when UploadFTPFiles builds its client, so they must
    ''' be set before UpdateWebSite reaches the upload step.
    ''' </summary>
    Public strExtHostName As String
    Public strExtUserName As String
    Public strExtPassWord As String
    ''' <summary>
    ''' ftp is replaced at the start of every UploadFTPFiles call, so each recursion level opens its
    ''' own client.
    ''' </summary>
    Dim ftp As FTPclient
    ''' <summary>
    ''' rootfld is the local root of the mirror. UploadFTPFiles strips this prefix from each
    ''' subfolder to get its host path.
    ''' </summary>
    Private rootfld As String

    ''' <summary>
    ''' Keeps only the connection string for the later queries and starts ftpPath at the site root.
    ''' Nothing connects until UpdateWebSite runs.
    ''' </summary>
    Sub New(ByVal strConnectionString As String, ByVal intUserID As Integer, ByVal strPassword As String)
        strSQLConnectionString = strConnectionString
        ftpPath = ""
    End Sub

#Region "Upload files to Web Site"

    ''' <summary>
    ''' Mirrors one local folder, then recurses depth-first into its subfolders. The MDB check uses
    ''' the current ftpPath. At the top level "" gives "/App_Data/NorvivexWebDatabase.mdb", and
    ''' inside the "App_Data" call it gives "App_Data/App_Data/NorvivexWebDatabase.mdb".
    ''' </summary>
    Private Sub UploadFTPFiles(ByVal root As String)
        ftp = New FTPclient(strExtHostName, strExtUserName, strExtPassWord)
        If ftp.FtpFileExists(ftpPath & "/App_Data/NorvivexWebDatabase.mdb") Then
            ftp.FtpDelete(ftpPath & "/App_Data/NorvivexWebDatabase.mdb")
        End If

        Dim fileArray As String()
        ' Files go to ftpPath & "/" & name: "/Default.aspx" at the top level, or
        ' "App_Data/NorvivexWebDatabase.mdb" while ftpPath is "App_Data".
        fileArray = Directory.GetFiles(root)
        For Each strfile As String In fileArray
            Dim strFileName As String = Path.GetFileName(strfile)
            ftp.Upload(root & "\" & strFileName, ftpPath & "/" & strFileName)
        Next

        Dim dirArray As String()
        dirArray = Directory.GetDirectories(root)
        For Each dirfile As String In dirArray
            ' Turns a local subfolder into a host path relative to the site root, e.g. rootfld
            ' "D:\Data\NorvivexWebFiles" and dirfile "D:\Data\NorvivexWebFiles\App_Data\Img" give
            ' "App_Data/Img". ftpPath is shared with the file loop above, so a folder's own files
            ' must be uploaded before its subfolders reassign it.
            ftpPath = dirfile.Replace(rootfld & Path.DirectorySeparatorChar, "")
            ftpPath = ftpPath.Replace("\", "/")
            ' The host folder is created before recursing, and because parents are visited before
            ' children, a nested path such as "App_Data/Img" is created after "App_Data".
            ftp.FtpCreateDirectory(ftpPath)
            ' A failure inside one subfolder is passed on to the caller, so the run ends with
            ' that error.
            UploadFTPFiles(dirfile)
        Next
    End Sub

#End Region

#Region "Convert and Copy tables to MDB"

#Region "Main"

    ''' <summary>
    ''' The sender must be the BackgroundWorker that raised DoWork, with progress reporting enabled,
    ''' because ReportProgress throws otherwise. The percentage is always 0 and the text travels as
    ''' UserState. Cancellation is only seen between steps, so a step that has started always
    ''' finishes. Exceptions from a step end the handler and reach the worker's completion event.
    ''' </summary>
    Public Sub UpdateWebSite(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        If worker.CancellationPending Then
            e.Cancel = True
        Else
            ' Each message is the date from shamsiDate, two spaces, the time as H:M:S without zero
            ' padding (for example 9:5:3), two spaces, then the status text.
            worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                  DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                  "در حال خواندن مسیر فایلهای IMS...")
            Thread.Sleep(100)
            ' IMSReadPath must stay first: it sets norvivexFolder and rootfld for every step
            ' below.
            IMSReadPath()
            Thread.Sleep(100)
            worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                  DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                  "خواندن مسیر فایلهای IMS به پایان رسید...")

            If worker.CancellationPending Then
                e.Cancel = True
            Else
                worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "در حال کپی فایلهای IMS...")
                Thread.Sleep(100)
                CopyIMSImages()
                Thread.Sleep(100)
                worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "کپی فایلهای IMS به پایان رسید...")

                If worker.CancellationPending Then
                    e.Cancel = True
                Else
                    worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "در حال کپی فایلهای کارتابل...")
                    Thread.Sleep(100)
                    CopyCartablFiles()
                    Thread.Sleep(100)
                    worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "کپی فایلهای کارتابل به پایان رسید...")

                    If worker.CancellationPending Then
                        e.Cancel = True
                    Else
                        worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "در حال کپی جدول tblIMS_GroupComponentProduct...")
                        Thread.Sleep(100)
                        ' This is the only Convert call that passes True as the sixth argument.
                        ' The later tables all go into the same NorvivexWebDatabase.mdb.
                        Convert(strSQLConnectionString, "ElriRix", "tblIMS_GroupComponentProduct", norvivexFolder & "\NorvivexWebFiles\App_Data", "NorvivexWebDatabase.mdb", True, True, True, "where bWebShow = 1")
                        Thread.Sleep(100)
                        worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "کپی جدول tblIMS_GroupComponentProduct به پایان رسید...")

                        If worker.CancellationPending Then
                            e.Cancel = True
                        Else
                            worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "در حال کپی جدول tblIMS_WebInf1...")
                            Thread.Sleep(100)
                            ' An empty filter string is passed, unlike the three filtered tables,
                            ' so all of tblIMS_WebInf1 is exported.
                            Convert(strSQLConnectionString, "ElriRix", "tblIMS_WebInf1", norvivexFolder & "\NorvivexWebFiles\App_Data", "NorvivexWebDatabase.mdb", False, True, True, "")
                            Thread.Sleep(100)
                            worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "کپی جدول tblIMS_WebInf1 به پایان رسید...")

                            If worker.CancellationPending Then
                                e.Cancel = True
                            Else
                                worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "در حال کپی جدول tblIMS_WebInf2...")
                                Thread.Sleep(100)
                                Convert(strSQLConnectionString, "ElriRix", "tblIMS_WebInf2", norvivexFolder & "\NorvivexWebFiles\App_Data", "NorvivexWebDatabase.mdb", False, True, True, "")
                                Thread.Sleep(100)
                                worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "کپی جدول tblIMS_WebInf2 به پایان رسید...")

                                If worker.CancellationPending Then
                                    e.Cancel = True
                                Else
                                    worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "در حال کپی جدول tblIMS_Work...")
                                    Thread.Sleep(100)
                                    ' This filter matches CopyCartablFiles except for the
                                    ' chFilePath <> '' test. Rows with an empty path are therefore
                                    ' exported even though no file was copied for them.
                                    Convert(strSQLConnectionString, "ElriRix", "tblIMS_Work", norvivexFolder & "\NorvivexWebFiles\App_Data", "NorvivexWebDatabase.mdb", False, True, True, "where iCartablId <> 0 and bDelete <> 1")
                                    Thread.Sleep(100)
                                    worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "کپی جدول tblIMS_Work به پایان رسید...")

                                    If worker.CancellationPending Then
                                        e.Cancel = True
                                    Else
                                        worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                          DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                          "در حال کپی جدول tblIMS_Cartabl...")
                                        Thread.Sleep(100)
                                        Convert(strSQLConnectionString, "ElriRix", "tblIMS_Cartabl", norvivexFolder & "\NorvivexWebFiles\App_Data", "NorvivexWebDatabase.mdb", False, True, True, "where bWebShow = 1")
                                        Thread.Sleep(100)
                                        worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                              DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                              "کپی جدول tblIMS_Cartabl به پایان رسید...")

                                        If worker.CancellationPending Then
                                            e.Cancel = True
                                        Else
                                            worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                      DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                      "در حال کپی فایلها بر روی FTP...")
                                            Thread.Sleep(100)
                                            ' Reset so the top-level files land at the site root.
                                            ' A previous upload leaves ftpPath at the last
                                            ' subfolder it visited.
                                            ftpPath = ""
                                            UploadFTPFiles(rootfld)

                                            Thread.Sleep(100)
                                            worker.ReportProgress(0, shamsiDate.civil_persian(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day) & "  " & _
                                                  DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second & "  " & _
                                                  "کپی فایلها بر روی FTP به پایان رسید...")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "Functions and procedures"

    ''' <summary>
    ''' Selects the single row with the largest iId. If tblIMS_Version is empty, Read returns False
    ''' and reading the column throws, which ends the run with that error.
    ''' </summary>
    Private Sub IMSReadPath()
        Dim myConnection As New SqlConnection(strSQLConnectionString)
        Dim myCommand As New SqlCommand("SELECT " & _
                                        "iId, chFilePath " & _
                                        "FROM tblIMS_Version " & _
                                        "WHERE (iId IN (SELECT " & _
                                                        "MAX(iId) AS Expr1 " & _
                                                        "FROM tblIMS_Version AS tblIMS_Version_1))", myConnection)
        myConnection.Open()
        Dim myDataReader As SqlDataReader = Nothing
        Try
            myDataReader = myCommand.ExecuteReader()
            myDataReader.Read()
            ' FieldCount - 1 is index 1 of the two selected columns, which is chFilePath.
            ' Reordering the SELECT list would change which value is read.
            norvivexFolder = myDataReader(myDataReader.FieldCount - 1).ToString()
            ' No separator is added here, while other paths append "\NorvivexWebFiles", so chFilePath
            ' is expected to end with a backslash. "product\" in CopyIMSImages relies on the same
            ' ending.
            rootfld = norvivexFolder & "NorvivexWebFiles"
        Finally
            If myDataReader IsNot Nothing Then myDataReader.Close()
            myConnection.Close()
        End Try
    End Sub

    Private Sub CopyIMSImages()
        ' A missing source image is skipped. Any other failure ends the whole copy without any
        ' report. Later images in the result are then not copied.
        Dim myConnection As SqlConnection = Nothing
        Try
            myConnection = New SqlConnection(strSQLConnectionString)
            Dim myCommand As New SqlCommand("SELECT " & _
                                            "    chPic1, chPic2 " & _
                                            "FROM tblIMS_GroupComponentProduct " & _
                                            "WHERE " & _
                                            "    (chPic1 <> '')", myConnection)
            myConnection.Open()
            Dim myDataReader As SqlDataReader = myCommand.ExecuteReader()
            Dim sourceFile, destinationFile As String

            If Not System.IO.Directory.Exists(norvivexFolder & "\NorvivexWebFiles") Then
                System.IO.Directory.CreateDirectory(norvivexFolder & "\NorvivexWebFiles")
            End If

            Do While (myDataReader.Read())
                ' Both chPic1 and chPic2 are tried for every row. The query only rules out an
                ' empty chPic1, so an empty or blank chPic2 is dropped here. For example, the row
                ' ("a.jpg", "") copies only a.jpg.
                For counter As Integer = 0 To myDataReader.FieldCount - 1
                    If Trim(myDataReader.Item(counter).ToString) <> "" Then
                        ' The source is the product folder under the base path. For example,
                        ' norvivexFolder "D:\Data\" and "a.jpg" give "D:\Data\product\a.jpg".
                        sourceFile = norvivexFolder & "product\" & myDataReader.Item(counter).ToString
                        destinationFile = norvivexFolder & "\NorvivexWebFiles\IMSImages\" & myDataReader.Item(counter).ToString
                        If File.Exists(sourceFile) Then
                            ' Overwrite is True, so a repeated run replaces the earlier copy
                            ' instead of failing on an existing file.
                            My.Computer.FileSystem.CopyFile(sourceFile, destinationFile, True)
                        End If
                    End If
                Next
            Loop

            ' The Finally block closes the connection again. SqlConnection.Close may be called
            ' more than once, so the second call has no effect.
            myDataReader.Close()
            myConnection.Close()

        Catch ex As Exception
        Finally
            If myConnection IsNot Nothing Then myConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the file behind each visible, undeleted work item into CartablFiles. chFilePath is
    ''' taken as relative to norvivexFolder.
    ''' </summary>
    Private Sub CopyCartablFiles()
        ' Follows the same pattern as CopyIMSImages: a missing source file is skipped, and any
        ' other exception silently ends the copy, leaving later rows uncopied.
        Dim myConnection As SqlConnection = Nothing
        Try
            myConnection = New SqlConnection(strSQLConnectionString)
            ' The WHERE clause repeats the tblIMS_Work export filter and adds chFilePath <> '', so
            ' only rows that name a file are read.
            Dim myCommand As New SqlCommand("SELECT chFilePath FROM tblIMS_Work where iCartablId <> 0 and bDelete <> 1 and chFilePath <> ''", myConnection)
            myConnection.Open()
            Dim myDataReader As SqlDataReader = myCommand.ExecuteReader()
            Dim sourceFile, destinationFile As String

            If Not System.IO.Directory.Exists(norvivexFolder & "\NorvivexWebFiles") Then
                System.IO.Directory.CreateDirectory(norvivexFolder & "\NorvivexWebFiles")
            End If

            Do While (myDataReader.Read())
                ' Only one column is selected, so this loop runs once per row. It still applies
                ' the blank check for values that hold only spaces.
                For counter As Integer = 0 To myDataReader.FieldCount - 1
                    If Trim(myDataReader.Item(counter).ToString) <> "" Then
                        ' chFilePath is appended directly to the base path. For example,
                        ' "D:\Data\" and "work\x.pdf" give "D:\Data\work\x.pdf". The same relative
                        ' text is reused under CartablFiles for the destination.
                        sourceFile = norvivexFolder & myDataReader.Item(counter).ToString
                        destinationFile = norvivexFolder & "\NorvivexWebFiles\CartablFiles\" & myDataReader.Item(counter).ToString
                        If File.Exists(sourceFile) Then
                            My.Computer.FileSystem.CopyFile(sourceFile, destinationFile, True)
                        End If
                    End If
                Next
            Loop

            myDataReader.Close()
            myConnection.Close()

        Catch ex As Exception
        Finally
            ' Runs on both success and failure, so the connection is closed even after the
            ' exception has been swallowed.
            If myConnection IsNot Nothing Then myConnection.Close()
        End Try
    End Sub

#End Region

#End Region

End Class
