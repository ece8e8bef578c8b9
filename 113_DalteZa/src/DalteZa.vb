' Appends diagnostic and log entries to date-named text files beside the executable, and keeps a
' two-column SQL Server lookup table of integer codes (iCd) and descriptions (chDes). The table
' methods take the table name as text, bracket it through QuoteName, and pass descriptions as
' parameters. Each table method puts a new connection from the module-level Connect object into
' the shared cn, builds commands in the shared cmd, and returns a value or a short status string.
' Its Finally block records a history entry through bug and then closes cn if it is still open.
' Load packs rows with the same "|" and "~" separators that the module declares.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO


Public Delegate Function CallBack_EnumWinProc(ByVal hWnd As Integer, ByVal lParam As Integer) As Integer
Public Delegate Function CallBack_WinProc(ByVal uMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

''' <summary>
''' Writes entries to per-day text files under StartupPath\Log\BravoVio. Month and day are not
''' zero padded, so month 3 day 5 gives "Error_3_5_" and then the year.
''' </summary>
Public Class clsErrorFiles

    Public Sub DeleteOldFile()

    End Sub

    ''' <summary>
    ''' Appends one block to the day's Error_ file, creating the folder and the file on the first
    ''' entry of the day. The block holds the machine, function, input, SQL, which side failed and
    ''' the error text. iServer 1 is reported as server side and every other value as client side.
    ''' Any failure inside is shown to the user in a message box rather than raised to the caller.
    ''' </summary>
    Public Sub WriteError(ByVal sMachineName As String, ByVal sFunctionName As String, ByVal sInputData As String, ByVal sSQL As String, ByVal sErrorMsg As String, ByVal iServer As Integer)
        Try

            Dim sContent As String
            Dim sFileName As String
            Dim OutputFile As FileStream
            Dim OutputStream As StreamWriter
            sContent = sInputData
            ' The path depends on the current date, so entries from different days never share a
            ' file.
            sFileName = System.Windows.Forms.Application.StartupPath.ToString & "\Log\BravoVio\Error_" & Month(Now) & "_" & Day(Now) & "_" & Year(Now) & ".txt"

            ' The folder is created only when the file is new, because an existing file already
            ' implies an existing folder.
            If Not File.Exists(sFileName) Then
                ' Create a new instance of the FileStream Class
                Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath.ToString & "\Log\BravoVio")
                OutputFile = New FileStream(sFileName, FileMode.Create, FileAccess.Write)
                ' Call the FileStream constructor to create
                'file and obtain read/write access to file
                OutputStream = New StreamWriter(OutputFile)
                OutputStream.BaseStream.Seek(0, SeekOrigin.End)
                OutputStream.WriteLine("------------------------------------------------------------------")
                OutputStream.WriteLine("Machine Name :" + sMachineName)
                OutputStream.WriteLine("Function Name : " + sFunctionName)
                OutputStream.WriteLine("Input Data : " + sInputData)
                OutputStream.WriteLine("sSQL:" + sSQL)
                If iServer = 1 Then
                    OutputStream.WriteLine("Side of Error :  Server side")
                Else
                    OutputStream.WriteLine("Side of Error :  Client side")
                End If
                ' An empty message falls back to Err.Description, the text of the most recent
                ' Visual Basic runtime error. This lets a caller log the error currently held in
                ' Err without passing its text.
                If sErrorMsg = "" Then
                    sErrorMsg = Err.Description
                End If
                OutputStream.WriteLine("Error :" + sErrorMsg)
                OutputStream.WriteLine(vbCrLf)
                OutputStream.Close()
            Else


                ' Append mode opens the file positioned at its end, so the new block lands after
                ' the entries already written that day.
                OutputFile = New FileStream(sFileName, FileMode.Append, FileAccess.Write)
                OutputStream = New StreamWriter(OutputFile)
                OutputStream.BaseStream.Seek(0, SeekOrigin.End)
                OutputStream.WriteLine("------------------------------------------------------------------")
                OutputStream.WriteLine("Machine Name :" + sMachineName)
                OutputStream.WriteLine("Function Name : " + sFunctionName)
                OutputStream.WriteLine("Input Data : " + sInputData)
                OutputStream.WriteLine("sSQL : " + sSQL)
                If iServer = 1 Then
                    OutputStream.WriteLine("Side of Error :  Server side")
                Else
                    OutputStream.WriteLine("Side of Error :  Client side")
                End If
                If sErrorMsg = "" Then
                    sErrorMsg = Err.Description
                End If
                OutputStream.WriteLine("Error :" + sErrorMsg)
                OutputStream.WriteLine(vbCrLf)
                OutputStream.Close()
            End If

        Catch ex As Exception
            MsgBox("clsErrorFiles\WriteError : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one entry per call to the day's separate Log__ file, holding the remote machine, the
    ''' current time from TimeString and the data. There is no Try block here, so an I/O failure
    ''' such as the file being held open elsewhere reaches the caller.
    ''' </summary>
    Public Sub WriteLogFile(ByVal sOutputData As String, ByVal sRemoteMachineName As String, ByVal sErrorMsg As String)
        Dim sContent As String
        Dim sFileName As String
        Dim OutputFile As FileStream
        Dim OutputStream As StreamWriter

        sFileName = System.Windows.Forms.Application.StartupPath.ToString & "\Log\BravoVio\Log__" & Month(Now) & "_" & Day(Now) & "_" & Year(Now) & ".txt"
        If Not File.Exists(sFileName) Then
            Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath.ToString & "\Log\BravoVio")
            OutputFile = New FileStream(sFileName, FileMode.Create, FileAccess.Write)
            OutputStream = New StreamWriter(OutputFile)
            OutputStream.BaseStream.Seek(0, SeekOrigin.End)
            OutputStream.WriteLine("------------------------------------------------------------------")
            OutputStream.WriteLine("Remote Machine Name :" + sRemoteMachineName + "     Output Time :" + TimeString() + "  Output Data : " + sOutputData)
            OutputStream.WriteLine(vbCrLf)
            ' Only a newly created file gets this closing separator; entries appended later end at
            ' the blank line.
            OutputStream.WriteLine("------------------------------------------------------------------")
            OutputStream.Close()

        Else

            OutputFile = New FileStream(sFileName, FileMode.Append, FileAccess.Write)
            ' Call the FileStream constructor to create
            'file and obtain read/write access to file
            ' Obtain a StreamWriter object
            OutputStream = New StreamWriter(OutputFile)
            ' Associate StreamWriter with the file
            OutputStream.BaseStream.Seek(0, SeekOrigin.End)
            OutputStream.WriteLine("------------------------------------------------------------------")
            OutputStream.WriteLine("Remote Machine Name :" + sRemoteMachineName + "     Output Time :" + TimeString() + "  Output Data : " + sOutputData)
            OutputStream.WriteLine(vbCrLf)
            OutputStream.Close()
        End If

    End Sub

    ''' <summary>
    ''' Writes the routine name, form name and error text into the same Error_ file that WriteError
    ''' uses, so both kinds of block interleave in one daily file. Like WriteLogFile, it has no Try
    ''' block, so file errors propagate to the caller.
    ''' </summary>
    Public Sub WriteClientError(ByVal FormName As String, ByVal Routine As String, ByVal sErrorMsg As String)

        Dim sContent As String
        Dim sFileName As String
        Dim OutputFile As FileStream
        Dim OutputStream As StreamWriter

        sFileName = System.Windows.Forms.Application.StartupPath.ToString & "\Log\BravoVio\Error_" & Month(Now) & "_" & Day(Now) & "_" & Year(Now) & ".txt"
        If Not File.Exists(sFileName) Then
            Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath.ToString & "\Log\BravoVio")
            ' Create a new instance of the FileStream Class
            OutputFile = New FileStream(sFileName, FileMode.Create, FileAccess.Write)
            ' Call the FileStream constructor to create
            'file and obtain read/write access to file
            ' Obtain a StreamWriter object
            OutputStream = New StreamWriter(OutputFile)
            ' Associate StreamWriter with the file
            OutputStream.BaseStream.Seek(0, SeekOrigin.End)
            OutputStream.WriteLine("------------------------------------------------------------------")
            OutputStream.WriteLine("Function Name : " + Routine + "Form Name : " + FormName)
            OutputStream.WriteLine(vbCrLf)
            OutputStream.WriteLine("------------------------------------------------------------------")
            ' As in WriteError, an empty message takes Err.Description.
            If sErrorMsg = "" Then
                sErrorMsg = Err.Description
            End If
            OutputStream.WriteLine("Error :" + sErrorMsg)
            OutputStream.WriteLine(vbCrLf)
            OutputStream.Close()

        Else

            OutputFile = New FileStream(sFileName, FileMode.Append, FileAccess.Write)
            ' Call the FileStream constructor to create
            'file and obtain read/write access to file
            ' Obtain a StreamWriter object
            OutputStream = New StreamWriter(OutputFile)
            ' Associate StreamWriter with the file
            OutputStream.BaseStream.Seek(0, SeekOrigin.End)
            OutputStream.WriteLine("------------------------------------------------------------------")
            OutputStream.WriteLine("Function Name : " + Routine + "Form Name : " + FormName)
            OutputStream.WriteLine(vbCrLf)
            If sErrorMsg = "" Then
                sErrorMsg = Err.Description
            End If
            OutputStream.WriteLine("Error :" + sErrorMsg)
            OutputStream.WriteLine(vbCrLf)
            OutputStream.Close()
        End If

    End Sub
End Class

''' <summary>
''' Maintains a lookup table whose rows pair an integer code iCd with a description chDes. The
''' status strings are Z1 for an empty table, Z2 for a description already used, Z3 for a code still
''' referenced in another table, Z for success and Error for an exception.
''' </summary>
Public Class cls_CdDes

    ''' <summary>
    ''' sSQL keeps the text of the latest statement and is what the Catch and Finally logging
    ''' records; sResult accumulates Load's packed output.
    ''' </summary>
    Private sSQL, sResult As String

    ''' <summary>
    ''' Starting both at empty strings gives the Finally logging a string to record even if the
    ''' first call fails before any SQL is built. On later calls, a failure inside ConnectDB records
    ''' the previous call's statement.
    ''' </summary>
    Public Sub New()

        sSQL = ""
        sResult = ""

    End Sub

    ''' <summary>
    ''' Brackets each dot-separated part of a name, first unwrapping parts that are already
    ''' bracketed so nothing gets bracketed twice. For example, dbo.[My]]Tab] splits into dbo and
    ''' [My]]Tab]. The second part unwraps to My]Tab and is rebracketed with its "]" doubled, giving
    ''' [dbo].[My]]Tab]. A Nothing name is treated as an empty string.
    ''' </summary>
    Private Shared Function QuoteName(ByVal sName As String) As String
        Dim aParts() As String = Split(If(sName, ""), ".")
        Dim i As Integer
        Dim sPart As String
        For i = 0 To UBound(aParts)
            sPart = Trim(aParts(i))
            If sPart.Length >= 2 AndAlso sPart.StartsWith("[") AndAlso sPart.EndsWith("]") Then
                sPart = sPart.Substring(1, sPart.Length - 2).Replace("]]", "]")
            End If
            ' Empty parts stay empty, so db..t becomes [db]..[t] and keeps the default-schema gap.
            ' A name made of one empty part still becomes [].
            If sPart <> "" Or UBound(aParts) = 0 Then
                sPart = "[" & sPart.Replace("]", "]]") & "]"
            End If
            aParts(i) = sPart
        Next i
        Return Join(aParts, ".")
    End Function

    ''' <summary>
    ''' Returns every row ordered by description as "code|description~" pairs, each value trimmed.
    ''' For example, rows (2, Apple) and (1, Pear) give "2|Apple~1|Pear~". An empty table returns Z1
    ''' and any exception returns Error. The function has no declared type, so it returns Object.
    ''' </summary>
    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblIMS_Name As String)

        Dim rs As SqlDataReader

        Try

            sResult = ""
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from " & QuoteName(tblIMS_Name) & " order by chDes"
            cmd = New SqlCommand(sSQL, cn)
            ' CloseConnection ties cn to the reader, so closing the reader closes the connection
            ' as well.
            rs = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If rs.HasRows Then
                Do While rs.Read
                    ' A description holding "|" or "~" cannot be split back apart.
                    sResult = sResult & LTrim(RTrim(rs("iCd"))) & "|" & LTrim(RTrim(rs("chDes"))) & "~"
                Loop
            Else
                sResult = "Z1"
            End If
            Load = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\Load", "tblIMS_Name:" & tblIMS_Name, sSQL, 7, 1, "", True, 0)
            Load = "Error"
        Finally
            ' Finally runs after both success and the Catch, so every call adds a history entry
            ' and a failed call also adds an error entry.
            bug.SaveHistory(iUId, sConnect, My.User.Name, "cls_CdDes\Load", "tblIMS_Name:" & tblIMS_Name, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Rejects a description that already exists with Z2. Otherwise it inserts a row with the next
    ''' free code and returns that code as a number. All the other outcomes are strings, so callers
    ''' must tell the two apart.
    ''' </summary>
    Public Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblIMS_Name As String, ByVal chDes As String)

        Dim rs As SqlDataReader
        Dim iCd As Integer

        Try

            cn = Connect.ConnectDB(sConnect)
            sSQL = "select * from " & QuoteName(tblIMS_Name) & " where chDes=@chDes"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            rs = cmd.ExecuteReader()
            ' Exit Function inside Try still runs Finally, so the Z2 path is logged and cn is
            ' closed.
            If rs.HasRows Then
                Save = "Z2"
                Exit Function
            End If
            rs.Close()
            ' MAX over an empty table yields one row holding NULL, which the DBNull test below
            ' turns into code 1. Otherwise a maximum of 7 gives the new code 8.
            sSQL = "select max(iCd)  M from " & QuoteName(tblIMS_Name)
            cmd = New SqlCommand(sSQL, cn)
            rs = cmd.ExecuteReader()
            If rs.HasRows Then
                Do While rs.Read
                    If rs("M").GetType Is GetType(System.DBNull) Then
                        iCd = 1
                    Else
                        iCd = rs("M") + 1
                    End If
                Loop
            Else
                iCd = 1
            End If
            rs.Close()
            ' The insert runs on a fresh connection obtained from ConnectDB after the reader's
            ' connection is closed.
            If cn.State = ConnectionState.Open Then cn.Close()
            cn = Connect.ConnectDB(sConnect)
            sSQL = "insert into " & QuoteName(tblIMS_Name) & " (iCd,chDes) values ( " & iCd & ",@chDes)"
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Save = iCd
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\Save", "tblIMS_Name:" & tblIMS_Name & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            Save = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "cls_CdDes\Save", "tblIMS_Name:" & tblIMS_Name & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Changes the description of code iCd, but only if no dependent table uses the code and no
    ''' other row already has the new description. The checks return Z3 and Z2 respectively; a
    ''' completed update returns Z.
    ''' </summary>
    Public Function Update(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblIMS_Name As String, ByVal tblIMS_sZ3 As String, ByVal sCdNameIntblIMS_Z3 As String, ByVal iCd As Integer, ByVal chDes As String)


        Dim rs As SqlDataReader
        Dim aTables() As String
        Dim iIndex As Integer
        Dim sdr As SqlDataAdapter
        Dim ds As DataSet

        Try

            cn = Connect.ConnectDB(sConnect)
            If tblIMS_sZ3 <> "" Then
                aTables = Split(tblIMS_sZ3, "|")
                ' The table list is expected to end with "|". For example, tA|tB| splits into tA,
                ' tB and an empty element, and only the elements before the last one are checked.
                For iIndex = 0 To UBound(aTables) - 1
                    ' A row in any listed table whose code column equals iCd means the code is in
                    ' use, so the method stops with Z3 before changing anything.
                    sSQL = "select * from " & QuoteName(aTables(iIndex)) & " where " & QuoteName(sCdNameIntblIMS_Z3) & " =" & iCd
                    cmd = New SqlCommand(sSQL, cn)
                    rs = cmd.ExecuteReader()
                    If rs.HasRows Then
                        Update = "Z3"
                        Exit Function
                    End If
                    rs.Close()
                Next iIndex
            End If
            If cn.State = ConnectionState.Open Then cn.Close()
            cn = Connect.ConnectDB(sConnect)
            ' The iCd<> condition lets a row keep its own unchanged description without being
            ' reported as a duplicate.
            sSQL = "select * from " & QuoteName(tblIMS_Name) & " where chDes=@chDes and iCd<>" & iCd
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            sdr = New SqlDataAdapter
            sdr.SelectCommand = cmd
            ds = New DataSet
            ' The DataSet table name is only an in-memory label; ds.Tables(0) below reads the same
            ' table.
            sdr.Fill(ds, "tblIMS_Name")
            If ds.Tables(0).Rows.Count <> 0 Then
                Update = "Z2"
                Exit Function
            End If
            If cn.State = ConnectionState.Open Then cn.Close()
            cn = Connect.ConnectDB(sConnect)
            sSQL = "update " & QuoteName(tblIMS_Name) & " set chDes=@chDes where iCd=" & iCd
            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@chDes", If(chDes, ""))
            cmd.ExecuteNonQuery()
            Update = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\Update", "tblIMS_Name:" & tblIMS_Name & ",tblIMS_sZ3:" & tblIMS_sZ3 & ",sCdNameIntblIMS_Z3:" & sCdNameIntblIMS_Z3 & ",iCd:" & iCd & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            Update = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "cls_CdDes\Update", "tblIMS_Name:" & tblIMS_Name & ",tblIMS_sZ3:" & tblIMS_sZ3 & ",sCdNameIntblIMS_Z3:" & sCdNameIntblIMS_Z3 & ",iCd:" & iCd & ",chDes:" & chDes, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes code iCd unless one of the "|"-listed dependent tables still references it, in which
    ''' case it returns Z3. The list follows the same trailing-separator rule as Update.
    ''' </summary>
    Public Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblIMS_Name As String, ByVal tblIMS_sZ3 As String, ByVal sCdNameIntblIMS_Z3 As String, ByVal iCd As Integer)

        Dim rs As SqlDataReader
        Dim aTables() As String
        Dim iIndex As Integer
        Dim iResult As Integer

        Try
            cn = Connect.ConnectDB(sConnect)
            If tblIMS_sZ3 <> "" Then
                aTables = Split(tblIMS_sZ3, "|")
                For iIndex = 0 To UBound(aTables) - 1
                    sSQL = "select * from " & QuoteName(aTables(iIndex)) & " where " & QuoteName(sCdNameIntblIMS_Z3) & " =" & iCd
                    cmd = New SqlCommand(sSQL, cn)
                    rs = cmd.ExecuteReader()
                    If rs.HasRows Then
                        Delete = "Z3"
                        Exit Function
                    End If
                    rs.Close()
                Next iIndex
            End If
            ' The delete runs on the connection opened at the start, and Z follows whatever number
            ' of rows was removed, including zero.
            sSQL = "delete from " & QuoteName(tblIMS_Name) & " where iCd=" & iCd
            cmd = New SqlCommand(sSQL, cn)
            iResult = cmd.ExecuteNonQuery()
            Delete = "Z"
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "cls_CdDes\Delete", "tblIMS_Name:" & tblIMS_Name & ",tblIMS_sZ3:" & tblIMS_sZ3 & ",sCdNameIntblIMS_Z3:" & sCdNameIntblIMS_Z3 & ",iCd:" & iCd, sSQL, 7, 1, "", True, 0)
            Delete = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "cls_CdDes\Delete", "tblIMS_Name:" & tblIMS_Name & ",tblIMS_sZ3:" & tblIMS_sZ3 & ",sCdNameIntblIMS_Z3:" & sCdNameIntblIMS_Z3 & ",iCd:" & iCd, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Function

End Class
