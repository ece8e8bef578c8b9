' Copies a chosen file or folder tree into a Setup directory beside the running assembly and
' records what was copied as linked rows in the TelsaFrameWork table. A second class writes an
' empty Setup.xml and reads child rows back. Main must run first: it opens the database manager
' and fixes the target path that every later step shares. ReadFolder and ReadFile each insert
' rows, then touch the disk. GetAllFiles and GetAllFolders walk a directory depth first and pass
' each new folder row's id down as the parent of its contents.
Imports GarsaLia.clsXMLSetup
Imports TFImportExport2Xml.clsXmlToTable
Imports BRADATEC.clsGeneralTools
Imports DraleDor
Imports DraleDor.clsNorvivexFramWork
Imports TFExcelTools.clsExcel2Table
Imports System.IO
''' <summary>
''' Copies a file, a folder, or a folder's contents into Setup\&lt;data root&gt;\ beside the running
''' assembly, and records each copied folder and file as rows in the framework table TelsaFrameWork.
''' </summary>
Public Class clsReadFiles
    Private m_strElriRixConnection As String
    Private m_NorvivexDBMng As clsNorvivexFramWork
    ''' <summary>
    ''' Holds the executable's directory plus Setup\&lt;data root&gt;\ with a trailing backslash, so
    ''' callers build child paths by plain concatenation.
    ''' </summary>
    Private m_strTartgetDir As String
    ''' <summary>
    ''' eFile copies one file. eFolderContent copies the folder itself with its whole tree.
    ''' eJustContent copies the folder's children straight into the target and hangs their rows
    ''' directly under the given root id.
    ''' </summary>
    Public Enum eCommand
        eFile
        eFolderContent
        eJustContent
    End Enum

    ''' <summary>
    ''' The source path is split into parent and last name by cutting at the last occurrence of the
    ''' name. For example, C:\Data\Conf gives parent C:\Data\ and name Conf, so the callees can
    ''' rebuild parent &amp; name &amp; "\".
    ''' </summary>
    Public Sub Main(ByVal c As eCommand, ByVal strConnection As String, ByVal strPath As String, ByVal strIDRoot As String, ByVal strDataRoot As String, ByVal iOrder As Integer)
        Dim strError As String = ""
        m_strElriRixConnection = strConnection
        m_NorvivexDBMng = New clsNorvivexFramWork(m_strElriRixConnection)
        CreateTargetDirectory(strDataRoot)
        If c = eCommand.eFolderContent Then
            ReadFolder(strPath.Substring(0, strPath.LastIndexOf(My.Computer.FileSystem.GetDirectoryInfo(strPath).Name, StringComparison.Ordinal)), m_strTartgetDir, My.Computer.FileSystem.GetDirectoryInfo(strPath).Name, iOrder, strIDRoot)
        ElseIf c = eCommand.eFile Then
            ReadFile(strPath.Substring(0, strPath.LastIndexOf(My.Computer.FileSystem.GetFileInfo(strPath).Name, StringComparison.Ordinal)), m_strTartgetDir, My.Computer.FileSystem.GetFileInfo(strPath).Name, iOrder, strIDRoot)
        ElseIf c = eCommand.eJustContent Then
            ReadContentOfFolder(strPath.Substring(0, strPath.LastIndexOf(My.Computer.FileSystem.GetFileInfo(strPath).Name, StringComparison.Ordinal)), m_strTartgetDir, My.Computer.FileSystem.GetFileInfo(strPath).Name, iOrder, strIDRoot)
        End If

    End Sub
    ''' <summary>
    ''' No directory or row is made for the source folder itself, so its files and subfolders land
    ''' directly in the target and point at strMasterPointerId.
    ''' </summary>
    Private Sub ReadContentOfFolder(ByVal strFolderPathFrom As String, ByVal strFolderPathTo As String, ByVal strLastFolderName As String, ByVal iOrder As Integer, ByVal strMasterPointerId As String)
        GetAllFiles(strFolderPathFrom & strLastFolderName & "\", strFolderPathTo, strMasterPointerId)
        GetAllFolders(strFolderPathFrom & strLastFolderName & "\", strFolderPathTo, strMasterPointerId)
    End Sub
    Private Sub ReadFolder(ByVal strFolderPathFrom As String, ByVal strFolderPathTo As String, ByVal strLastFolderName As String, ByVal iOrder As Integer, ByVal strMasterPointerId As String)
        ' The folder row goes in first so its new id exists as the parent for every file and
        ' subfolder row inserted below it.
        Dim strFolderId As String = CreateGuid()
        'Get ID
        InsertFolder(strFolderId, strMasterPointerId, iOrder, strLastFolderName)
        'Create folder
        CreateFolder(strFolderPathTo, strLastFolderName)
        'read all file
        GetAllFiles(strFolderPathFrom & strLastFolderName & "\", strFolderPathTo & strLastFolderName & "\", strFolderId)
        'read all folder
        GetAllFolders(strFolderPathFrom & strLastFolderName & "\", strFolderPathTo & strLastFolderName & "\", strFolderId)
    End Sub
    ''' <summary>
    ''' Rows are written before the copy, so a failed copy still leaves the rows in the table.
    ''' </summary>
    Private Sub ReadFile(ByVal strFolderPathfrom As String, ByVal strFolderPathTo As String, ByVal strFileName As String, ByVal iOrder As Integer, ByVal strMasterPointerId As String)
        'Get Id
        InsertFile(strMasterPointerId, iOrder, strFileName)
        'copy file
        CreateFile(strFolderPathfrom & strFileName, strFolderPathTo & strFileName)
    End Sub
    Private Sub GetAllFiles(ByVal strFolderPathFrom As String, ByVal strFolderPathTo As String, ByVal strMasterPointerId As String)
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        files = My.Computer.FileSystem.GetFiles(strFolderPathFrom)
        Dim i As Integer
        ' The loop index becomes the sibling order, 0 to n-1. Files and subfolders are numbered
        ' separately, so a file and a folder under one parent can share an order value.
        For i = 0 To files.Count - 1
            ReadFile(strFolderPathFrom, strFolderPathTo, My.Computer.FileSystem.GetFileInfo(files(i)).Name, i, strMasterPointerId)
        Next
    End Sub
    Private Sub GetAllFolders(ByVal strFolderPathFrom As String, ByVal strFolderPathTo As String, ByVal strMasterPointerId As String)
        Dim directories As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        directories = My.Computer.FileSystem.GetDirectories(strFolderPathFrom)
        Dim i As Integer
        For i = 0 To directories.Count - 1
            ' Recursion through ReadFolder makes the walk depth first; each subfolder gets its own
            ' new id, which becomes the parent of its contents.
            ReadFolder(strFolderPathFrom, strFolderPathTo, My.Computer.FileSystem.GetDirectoryInfo(directories(i)).Name, i, strMasterPointerId)
        Next
    End Sub
    Private Sub InsertFolder(ByVal strId As String, ByVal strMasterPointerId As String, ByVal iOrder As Integer, ByVal strFolderName As String)
        Dim strError As String = ""
        Dim r As clsRow
        r = New clsRow
        r.m_strID = strId
        r.m_strData = strFolderName
        r.m_strMasterPointer = strMasterPointerId
        r.m_strPropertyPointer = ""
        r.m_strMainPointer = ""
        r.m_iOrder = iOrder
        r.m_bNoActive = False
        m_NorvivexDBMng.InsertIntoNorvivexFrameWork("TelsaFrameWork", r, strError)
        ' A second row points back at the name row and carries the Folder property, which marks
        ' the first row as a folder.
        Dim f As clsRow = New clsRow
        f.m_strID = CreateGuid()
        f.m_strData = ""
        f.m_strMasterPointer = r.m_strID
        f.m_strPropertyPointer = "e702690b-ecdd-40f5-9e42-e7a5b115c5a2" 'Folder
        f.m_strMainPointer = ""
        f.m_iOrder = 0
        f.m_bNoActive = False
        m_NorvivexDBMng.InsertIntoNorvivexFrameWork("TelsaFrameWork", f, strError)
    End Sub
    Private Sub InsertFile(ByVal strMasterPointerId As String, ByVal iOrder As Integer, ByVal strFileName As String)
        Dim strError As String = ""
        Dim f As clsRow
        f = New clsRow
        f.m_strID = CreateGuid()
        f.m_strData = strFileName
        f.m_strMasterPointer = strMasterPointerId
        f.m_strPropertyPointer = ""
        f.m_strMainPointer = ""
        f.m_iOrder = iOrder
        f.m_bNoActive = False
        m_NorvivexDBMng.InsertIntoNorvivexFrameWork("TelsaFrameWork", f, strError)
        ' Each file gets a name row plus two property rows under it: the File marker at order 0
        ' and the type at order 1.
        Dim fs As clsRow = New clsRow
        fs.m_strID = CreateGuid()
        fs.m_strData = ""
        fs.m_strMasterPointer = f.m_strID
        fs.m_strPropertyPointer = "42ec3720-2008-4d55-ad2e-f08459b792e9" 'File
        fs.m_strMainPointer = ""
        fs.m_iOrder = 0
        fs.m_bNoActive = False
        m_NorvivexDBMng.InsertIntoNorvivexFrameWork("TelsaFrameWork", fs, strError)
        Dim rtype As clsRow = New clsRow
        rtype.m_strID = CreateGuid()
        rtype.m_strData = ""
        rtype.m_strMasterPointer = f.m_strID
        ' The extension is upper-cased, so readme.Txt matches ".TXT". A name with no extension
        ' yields an empty string and falls to the Other case.
        Select Case My.Computer.FileSystem.GetFileInfo(strFileName).Extension.ToUpper
            Case ".TXT"
                rtype.m_strPropertyPointer = "5d837299-911b-42a1-bc6b-03fd34a521d6" 'TXT
            Case ".XML"
                rtype.m_strPropertyPointer = "a565dd74-b2bb-4777-8ded-7e88c003d0af" 'XML
            Case ".EXE"
                rtype.m_strPropertyPointer = "aeaa4d51-1b77-4ed7-b0c2-f87c19455468" 'EXE
            Case ".DLL"
                rtype.m_strPropertyPointer = "9db00b7a-c12f-480d-9b52-e433e5939ee1" 'DLL
            Case ".LOG"
                rtype.m_strPropertyPointer = "6b0deddb-8643-4496-84e5-197b9b97be87" 'LOG
            Case ".OCX"
                rtype.m_strPropertyPointer = "25715fee-ae55-4d1e-bb33-391aaa64b388" 'OCX
            Case ".BAT"
                rtype.m_strPropertyPointer = "8b4c8ef8-b727-4aff-a655-820e9ce4c82a" 'BAT
            Case ".ICO"
                rtype.m_strPropertyPointer = "245e907b-6ee4-4dba-9207-40000d2a1783" 'ICO
            Case Else
                rtype.m_strPropertyPointer = "ea5402ca-b952-4aa5-bd7a-98bb4083fa03" 'OTher
        End Select
        rtype.m_strMainPointer = ""
        rtype.m_iOrder = 1
        rtype.m_bNoActive = False
        m_NorvivexDBMng.InsertIntoNorvivexFrameWork("TelsaFrameWork", rtype, strError)
    End Sub
    Private Sub CreateFolder(ByVal strRoot As String, ByVal strFolderName As String)
        ' An existing destination folder is deleted with all its contents, so a rerun replaces the
        ' old copy instead of merging into it.
        If My.Computer.FileSystem.DirectoryExists(strRoot & strFolderName) Then
            My.Computer.FileSystem.DeleteDirectory(strRoot & strFolderName, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        My.Computer.FileSystem.CreateDirectory(strRoot & strFolderName)
    End Sub
    Private Sub CreateFile(ByVal strFileFrom As String, ByVal strFileTo As String)
        ' CopyFile without its overwrite flag throws when the destination exists, so the old file
        ' is removed first.
        If My.Computer.FileSystem.FileExists(strFileTo) Then
            My.Computer.FileSystem.DeleteFile(strFileTo)
        End If
        My.Computer.FileSystem.CopyFile(strFileFrom, strFileTo)
    End Sub
    Private Sub CreateTargetDirectory(ByVal strLastFolder As String)
        ' Only computes the path; nothing is created on disk here.
        m_strTartgetDir = GetTarget() & "Setup\" & strLastFolder & "\"
    End Sub
    Private Function GetTarget() As String
        Dim strTarget As String = ""
        strTarget = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' Directory names normally come back without a trailing separator, but a drive root such
        ' as C:\ already ends with one. The check adds it only when it is missing, so C:\App\bin
        ' becomes C:\App\bin\.
        If strTarget(strTarget.Length - 1) <> "\" Then
            strTarget = strTarget & "\"
        End If
        Return strTarget
    End Function

End Class
Public Class clsXMLSetup
    Private m_strConnection As String = ""
    Private m_DB As clsNorvivexFramWork
    Private m_strFileName As String
    Private m_strNodeId As String
    Public Sub New(ByVal strConnection As String, ByVal strTarget As String, ByVal strNodeId As String)
        Dim strError As String
        m_strConnection = strConnection
        m_DB = New clsNorvivexFramWork(strConnection)
        ' strTarget is expected to end with a separator. For example, C:\App\ gives
        ' C:\App\Setup.xml.
        m_strFileName = strTarget & "Setup.xml"
        m_strNodeId = strNodeId
    End Sub
    Public Sub CreateSetupFile()
        ' Any previous Setup.xml is removed, so each call starts from a fresh file.
        If My.Computer.FileSystem.FileExists(m_strFileName) Then
            My.Computer.FileSystem.DeleteFile(m_strFileName)
        End If
        Dim ts As New System.Xml.XmlWriterSettings
        ts.Indent = True
        Using w As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(m_strFileName, ts)
            w.WriteStartDocument()
            ' The result is an indented XML declaration followed by an empty SetupFiles root
            ' element.
            w.WriteStartElement("SetupFiles")
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
    End Sub
    Private Sub GetChildOfNode(ByVal strId As String, ByVal strTableName As String)
        Dim strError As String = ""
        ' Single quotes in the id are doubled so that the id stays inside the SQL string literal.
        Dim str As String = " select * from " & strTableName & " where MasterPointer='" & Replace(strId, "'", "''") & "'"
        Dim ds As DataSet = New DataSet
        FillDataSet(m_strConnection, str, ds, strError, "")
        Dim s As Integer
        For s = 0 To ds.Tables(0).Rows.Count - 1
            Dim r As clsRow = New clsRow
            ' Each matching row is re-read in full through the manager by its TF_Id rather than
            ' taken from the data set.
            r = m_DB.GetRow(strTableName, ds.Tables(0).Rows(s).Item("TF_Id").ToString, strError)
            If r.m_bNoActive = True Then Continue For
            ' The property-marker rows written by InsertFolder and InsertFile have a non-empty
            ' PropertyPointer and are skipped here. Only active plain rows, such as the folder and
            ' file name rows, get past these checks.
            If r.m_strPropertyPointer.Length <> 0 Then Continue For
            If r.m_strMainPointer.Length <> 0 Then Continue For
        Next
    End Sub

End Class
