' Stand-in for the Microsoft Access database engine (Jet 4.0) as CyroTo reaches it: ADOX's Catalog.Create, ADODB's
' Connection, and System.Data.OleDb, which Mono doesn't implement (it is compiled into the calling project, whose
' own types take precedence). An .mdb file here is a DataSet written as XML with its schema: the tables that
' CREATE TABLE makes (NUMBER, DATETIME, BIT, MEMO columns) and the rows that INSERT INTO ... VALUES adds (quoted
' values and NULL; as in Jet, an empty text value is refused in a column that isn't text).
' "SELECT * FROM [table]" reads a table back. No other SQL is understood.
Imports System.Text.RegularExpressions

Namespace Global.ADODB
    Public Class Connection
        Public Sub Close()
        End Sub
    End Class
End Namespace

Namespace Global.ADOX
    Public Class Catalog
        Public ActiveConnection As New ADODB.Connection

        Public Sub Create(ByVal ConnectString As String)
            Dim sFile As String = System.Data.OleDb.OleDbConnection.DataSource(ConnectString)
            If IO.File.Exists(sFile) Then Throw New IO.IOException("Database already exists.")
            Call New DataSet("Access").WriteXml(sFile, XmlWriteMode.WriteSchema)
        End Sub
    End Class
End Namespace

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly File As String

        Public Sub New(ByVal ConnectionString As String)
            File = DataSource(ConnectionString)
        End Sub

        Friend Shared Function DataSource(ByVal ConnectionString As String) As String
            Return Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
        End Function

        Public Sub Open()
            If Not IO.File.Exists(File) Then Throw New IO.FileNotFoundException("Could not find file '" & File & "'.")
        End Sub

        Public Sub Close()
        End Sub

        Friend Function Load() As DataSet
            Dim ds As New DataSet
            ds.ReadXml(File, XmlReadMode.ReadSchema)
            Return ds
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly m_sql As String
        Private ReadOnly m_cn As OleDbConnection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            m_sql = cmdText
            m_cn = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Dim ds As DataSet = m_cn.Load()
            Dim m As Match = Regex.Match(m_sql, "^\s*CREATE\s+TABLE\s+\[((?:[^\]]|\]\])+)\]\s*\((.*)\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                Dim t As DataTable = ds.Tables.Add(m.Groups(1).Value.Replace("]]", "]"))
                For Each c As Match In Regex.Matches(m.Groups(2).Value, "\[((?:[^\]]|\]\])+)\]\s*(\w+)")
                    Dim types As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase) From {{"NUMBER", GetType(Double)}, {"DATETIME", GetType(DateTime)}, {"BIT", GetType(Boolean)}, {"MEMO", GetType(String)}}
                    If Not types.ContainsKey(c.Groups(2).Value) Then Throw New OleDbException("Syntax error in field definition.")
                    t.Columns.Add(c.Groups(1).Value.Replace("]]", "]"), types(c.Groups(2).Value))
                Next
            Else
                m = Regex.Match(m_sql, "^\s*INSERT\s+INTO\s+\[((?:[^\]]|\]\])+)\]\s+VALUES\s*\((.*)\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If Not m.Success Then Throw New OleDbException("Invalid SQL statement.")
                Dim t As DataTable = ds.Tables(m.Groups(1).Value.Replace("]]", "]"))
                If t Is Nothing Then Throw New OleDbException("The Microsoft Jet database engine cannot find the input table '" & m.Groups(1).Value & "'.")
                Dim values As MatchCollection = Regex.Matches(m.Groups(2).Value, "'((?:[^']|'')*)'|NULL", RegexOptions.IgnoreCase)
                If values.Count <> t.Columns.Count Then Throw New OleDbException("Number of query values and destination fields are not the same.")
                Dim r As DataRow = t.NewRow()
                For i As Integer = 0 To values.Count - 1
                    Dim s As String = values(i).Groups(1).Value.Replace("''", "'")
                    If Not values(i).Groups(1).Success Then
                        r(i) = DBNull.Value
                    ElseIf s = "" And t.Columns(i).DataType IsNot GetType(String) Then
                        Throw New OleDbException("Data type mismatch in criteria expression.")
                    ElseIf t.Columns(i).DataType Is GetType(Boolean) Then
                        r(i) = CDbl(s) <> 0
                    Else
                        r(i) = Convert.ChangeType(s, t.Columns(i).DataType)
                    End If
                Next
                t.Rows.Add(r)
            End If
            ds.WriteXml(m_cn.File, XmlWriteMode.WriteSchema)
            Return 1
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly m_sql As String
        Private ReadOnly m_cn As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            m_sql = selectCommandText
            m_cn = selectConnection
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim m As Match = Regex.Match(m_sql, "^\s*SELECT\s+\*\s+FROM\s+\[?([^\]]+)\]?\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New OleDbException("Invalid SQL statement.")
            Dim t As DataTable = m_cn.Load().Tables(m.Groups(1).Value).Copy()
            t.TableName = srcTable
            dataSet.Merge(t)
            Return t.Rows.Count
        End Function
    End Class

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
