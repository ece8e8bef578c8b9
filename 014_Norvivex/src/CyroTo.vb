' Copies one SQL Server table into a Jet .mdb file. Convert is the only public entry point. It
' makes sure the folder and file exist, deleting and recreating the file when asked. It can then
' build an Access table from the SQL table's INFORMATION_SCHEMA column list and copy the rows with
' one INSERT per source row. Every step reaches the databases through SqlDB, given either the SQL
' Server connection string or a Jet OLE DB one, and the Access table takes the SQL table's name.
' Errors end in a message box instead of being returned, so callers get no sign of failure.
Imports Adodb
Imports Adox
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Public Class CyroTo
    Public Shared Sub Convert(ByVal strSQLConnectionString As String, ByVal strSQLDatabaseName As String, ByVal strSQLTableName As String, ByVal strAccessFilePath As String, ByVal strAccessFileName As String, ByVal blnHasToDelete As Boolean, ByVal blnHasToCreateTable As Boolean, ByVal blnHasToSynchronize As Boolean, ByVal strWhereClause As String)
        Dim blnHasToCreateFile As Boolean
        Dim blnFolderExists As Boolean
        Dim blnAccessDatabaseExists As Boolean
        Try
            'check if the (eventually) existing database has to be deleted
            '      and create the new one

            'test if the path in exist or not
            blnFolderExists = Directory.Exists(strAccessFilePath)
            blnAccessDatabaseExists = File.Exists(strAccessFilePath & "\" & strAccessFileName)
            ' A missing folder is created before the file, since the file needs its directory. In
            ' that branch and in the missing-file branch blnHasToDelete plays no part, because
            ' there is nothing to delete.
            If blnFolderExists = True Then
                If blnAccessDatabaseExists = True Then
                    'destination ABSOLUTELY have to be deleted (changes are not useful
                    If blnHasToDelete = True Then
                        ' Deleting before creating leaves a fresh empty database, so tables and
                        ' rows from an earlier run are gone before the optional table creation and
                        ' synchronize.
                        DeleteAccessDatabaseFile(strAccessFilePath, strAccessFileName)
                        CreateAccessDatabaseFile(strAccessFilePath, strAccessFileName, blnHasToDelete)
                        If blnHasToCreateTable = True Then
                            CreateAccessTable(strSQLConnectionString, strSQLDatabaseName, strSQLTableName, strAccessFilePath, strAccessFileName)
                        End If
                    Else
                        ' Keeping the file means rows from earlier runs stay and Synchronize adds
                        ' new inserts after them; CREATE TABLE fails here if the table is already
                        ' in the file.
                        If blnHasToCreateTable = True Then
                            CreateAccessTable(strSQLConnectionString, strSQLDatabaseName, strSQLTableName, strAccessFilePath, strAccessFileName)
                        End If
                    End If
                Else
                    ' file access doesn't exist, so create a new one
                    CreateAccessDatabaseFile(strAccessFilePath, strAccessFileName, False)
                    If blnHasToCreateTable = True Then
                        CreateAccessTable(strSQLConnectionString, strSQLDatabaseName, strSQLTableName, strAccessFilePath, strAccessFileName)
                    End If
                End If
            Else
                Directory.CreateDirectory(strAccessFilePath)
                CreateAccessDatabaseFile(strAccessFilePath, strAccessFileName, False)
                If blnHasToCreateTable = True Then
                    CreateAccessTable(strSQLConnectionString, strSQLDatabaseName, strSQLTableName, strAccessFilePath, strAccessFileName)
                End If
            End If
            ' Synchronize runs after table creation so the INSERTs have a target; with
            ' blnHasToCreateTable False it relies on the table already being in the file.
            If blnHasToSynchronize = True Then
                Synchronize(strSQLConnectionString, strSQLDatabaseName, strSQLTableName, strAccessFilePath, strAccessFileName, strWhereClause)
            End If    'HasToSynchronize
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' ADOX Catalog.Create builds an empty Jet database at the path in the connection string. Only
    ''' ApplicationException is caught, so other failures go up to Convert's handler, which then
    ''' skips table creation and synchronize.
    ''' </summary>
    Private Shared Sub CreateAccessDatabaseFile(ByVal strAccessFilePath As String, ByVal strAccessFileName As String, ByVal blnHasToDelete As Boolean)
        Dim blnFolderExists As Boolean
        Dim blnAccessDatabaseExists As Boolean
        Dim ado As Adodb.Connection
        Dim adox As Adox.Catalog
        Dim stringConn As String
        Try
            blnFolderExists = Directory.Exists(strAccessFilePath)
            blnAccessDatabaseExists = File.Exists(strAccessFilePath & "\" & strAccessFileName)


            ado = New Adodb.Connection
            stringConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAccessFilePath & "\" & strAccessFileName


            adox = New Adox.Catalog
            adox.Create(stringConn)
            ' Create leaves the catalog holding an open connection; taking and closing it lets go
            ' of the file before SqlDB opens its own connections to it.
            ado = adox.ActiveConnection
            ado.Close()
            adox = Nothing
        Catch ex As ApplicationException
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Shared Sub DeleteAccessDatabaseFile(ByVal strAccessFilePath As String, ByVal strAccessFileName As String)
        Try
            File.Delete(strAccessFilePath & "\" & strAccessFileName)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a Jet CREATE TABLE from the SQL table's column list, in ordinal order so the Access
    ''' columns line up with the SELECT * that Synchronize copies by position. Every column is
    ''' nullable; only int, datetime and bit get their own types, and nvarchar, text and everything
    ''' else become MEMO.
    ''' </summary>
    Private Shared Sub CreateAccessTable(ByVal strSQLConnectionString As String, ByVal strSQLDatabaseName As String, ByVal strSQLTableName As String, ByVal strAccessFilePath As String, ByVal strAccessFileName As String)
        Dim sqldb As SqlDB
        Dim sqldbAccess As SqlDB
        Dim strSQLCommand As String
        Dim strAccessCommand As String
        Dim intMax As Integer
        Dim intRow As Integer
        Try
            'inizialization
            sqldb = New SqlDB(strSQLConnectionString)
            sqldbAccess = New SqlDB("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAccessFilePath & "\" & strAccessFileName)
            ' The table name goes in as a string literal with single quotes doubled, and the
            ' database name as a bracketed prefix, so that database's schema view is read whatever
            ' the connection's default database is.
            strSQLCommand = "SELECT COLUMN_NAME, COLUMN_DEFAULT, IS_NULLABLE, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE FROM " & QuoteIdentifier(strSQLDatabaseName) & ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '" & Replace(strSQLTableName, "'", "''") & "' ORDER BY Ordinal_Position"
            strAccessCommand = " CREATE TABLE " & QuoteIdentifier(strSQLTableName) & "( "
            ' intMax is the last row index. With no matching columns it is -1, so the loop is
            ' skipped and the statement never gets its closing parenthesis; Jet rejects it and the
            ' error ends in the message box.
            intMax = sqldb.filldataset(strSQLCommand, "CountTable").Tables("CountTable").Rows.Count - 1
            For intRow = 0 To intMax
                ' Each filldataset call reruns the schema query and refills the same CountTable in
                ' SqlDB's shared DataSet, so row indexes stay valid across the calls.
                strAccessCommand += QuoteIdentifier(CStr(sqldb.filldataset(strSQLCommand, "CountTable").Tables("CountTable").Rows(intRow).Item("COLUMN_NAME")))
                ' Names are compared upper-cased, so INT or Int match too. For table T with
                ' columns Id int and Name nvarchar, the loop builds " CREATE TABLE [T]( [Id]
                ' NUMBER NULL , [Name] MEMO NULL ) ".
                Select Case UCase(sqldb.filldataset(strSQLCommand, "CountTable").Tables("CountTable").Rows(intRow).Item("DATA_TYPE"))
                    Case UCase("int")
                        strAccessCommand += " NUMBER NULL "
                    Case UCase("datetime")
                        strAccessCommand += " DATETIME NULL"
                    Case UCase("nvarchar")
                        strAccessCommand += " MEMO NULL "
                    Case UCase("bit")
                        strAccessCommand += " BIT NULL "
                    Case UCase("Text")
                        strAccessCommand += " MEMO NULL "
                    Case Else
                        strAccessCommand += " MEMO NULL "
                End Select
                ' A comma separates columns, and the last column closes the list instead.
                If intRow <> intMax Then
                    strAccessCommand += ", "
                Else
                    strAccessCommand += ") "
                End If
            Next
            sqldbAccess.commandAccess(strAccessCommand)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies rows one at a time into the Access table of the same name, each as its own INSERT
    ''' through commandAccess, which opens and closes a connection per row. The catch sits outside
    ''' the loop, so a failing row stops the copy and rows inserted before it stay.
    ''' </summary>
    Private Shared Sub Synchronize(ByVal strSQLConnectionString As String, ByVal strSQLDatabaseName As String, ByVal strSQLTableName As String, ByVal strAccessFilePath As String, ByVal strAccessFileName As String, ByVal strWhereClause As String)
        Dim sqldbAccess As SqlDB
        Dim sqldb As SqlDB
        Dim sqlcmd As String
        Dim sqlcmdAccess As String
        Dim sqlds As DataSet
        Dim intRow As Integer
        Dim intColumn As Integer
        Dim strInsertVal As String
        Dim intMaxRows As Integer
        Dim intMaxColumns As Integer
        Try
            sqldb = New SqlDB(strSQLConnectionString)
            sqldbAccess = New SqlDB("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAccessFilePath & "\" & strAccessFileName)
            ' strWhereClause is appended verbatim, so it must be empty or a whole clause such as
            ' "WHERE Id > 10". The table name has no database prefix here, so it is resolved in
            ' the connection's own database.
            sqlcmd = "select * from " & QuoteIdentifier(strSQLTableName) & " " & strWhereClause
            sqlcmdAccess = "select * from " & QuoteIdentifier(strSQLTableName)
            sqlds = sqldb.filldataset(sqlcmd, "read1")


            For intRow = 0 To sqlds.Tables("read1").Rows.Count - 1
                ' VALUES has no column list, so columns are filled by position. A row (5, O'Brien,
                ' NULL datetime) becomes "INSERT INTO [T] VALUES ('5', 'O''Brien', NULL) ".
                sqlcmdAccess = "INSERT INTO " & QuoteIdentifier(strSQLTableName) & " VALUES ("

                For intColumn = 0 To sqlds.Tables("read1").Columns.Count - 1

                    ' Booleans become Jet's -1 and 0, and so does any text value that reads
                    ' exactly "True" or "False". DBNull gives NULL in a column that isn't text,
                    ' and an empty string in a text one.
                    Select Case sqlds.Tables("read1").Rows(intRow)(intColumn).ToString
                        Case "True"
                            strInsertVal = "-1"
                        Case "False"
                            strInsertVal = "0"
                        Case Else
                            strInsertVal = sqlds.Tables("read1").Rows(intRow)(intColumn).ToString
                    End Select
                    ' Every other value is sent as a quoted text literal for Jet to convert, with quotes
                    ' doubled, so it's becomes 'it''s'.
                    If IsDBNull(sqlds.Tables("read1").Rows(intRow)(intColumn)) AndAlso sqlds.Tables("read1").Columns(intColumn).DataType IsNot GetType(String) Then
                        sqlcmdAccess += "NULL"
                    Else
                        sqlcmdAccess += "'" & Replace(strInsertVal, "'", "''") & "'"
                    End If

                    If intColumn <> sqlds.Tables("read1").Columns.Count - 1 Then
                        sqlcmdAccess += ", "
                    Else
                        sqlcmdAccess += ") "
                    End If

                Next

                sqldbAccess.commandAccess(sqlcmdAccess)
                sqlcmdAccess = ""

            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a name in square brackets and doubles any closing bracket, so "a]b" becomes "[a]]b]"
    ''' and names with spaces or reserved words stay one identifier.
    ''' </summary>
    Private Shared Function QuoteIdentifier(ByVal strName As String) As String
        Return "[" & Replace(strName, "]", "]]") & "]"
    End Function
End Class
