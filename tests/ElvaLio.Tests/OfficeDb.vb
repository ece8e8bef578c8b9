Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

' Shared by the office report/form tests: a fresh database named after the test assembly, made by
' the program's own clsCreateTables, with [User] as BravoVio.sql has it and user 1 (admin/pw,
' full access, Ali Ahmadi). Needs the SQL Server stand-in (SQLSERVER_PORT, default 1433) and a display.
Public Class OfficeDb
    Public Shared ReadOnly Db As String = Assembly.GetExecutingAssembly().GetName().Name.Replace(".", "")
    Public Shared ReadOnly Cs As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";Initial Catalog=" & Db & ";User ID=sa;Password=sa;Encrypt=false"

    Public Sub New()
        Using c As New SqlConnection(Replace(Cs, Db, "master"))
            c.Open()
            Try
                Call New SqlCommand("DROP DATABASE " & Db, c).ExecuteNonQuery()
            Catch ex As SqlException
            End Try
            Call New SqlCommand("CREATE DATABASE " & Db, c).ExecuteNonQuery()
        End Using
        Call New DalteZa.clsCreateTables().Create_Tables(0, Cs)
        Run("CREATE TABLE [dbo].[User] ([Id] [int] NOT NULL PRIMARY KEY, [NickName] [nvarchar] (50) NOT NULL, [Password] [nvarchar] (50) NOT NULL)")
        AddUser(1, "admin", "pw", "Ali", "Ahmadi", 1)
    End Sub

    Public Shared Sub AddUser(ByVal iId As Integer, ByVal sNick As String, ByVal sPwd As String, ByVal sName As String, ByVal sFamily As String, ByVal bFull As Integer)
        Run("insert into [User] (Id,NickName,Password) values (" & iId & ",'" & sNick & "','" & sPwd & "')")
        Run("insert into tblIMS_Personnel (iUserId,bActive,iEndWDate,bFullAccess) values (" & iId & ",1,0," & bFull & ")")
        Run("insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bDelete) values (" & iId & ",1,'" & sName & "','" & sFamily & "',0)")
    End Sub

    Public Shared Function Run(ByVal sSQL As String) As Object
        Using c As New SqlConnection(Cs)
            c.Open()
            Return New SqlCommand(sSQL, c).ExecuteScalar()
        End Using
    End Function

    ' Runs the CREATE batches of a .sql file beside the tests (one that another part ships); a table made already is kept.
    Public Shared Sub RunSql(ByVal sFile As String)
        For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(OfficeDb).Assembly.Location), sFile)), vbLf & "GO")
            Try
                If InStr(sBatch, "CREATE") > 0 Then Run(Mid(sBatch, InStr(sBatch, "CREATE")))
            Catch ex As SqlException
            End Try
        Next
    End Sub

    ' A designer field (Friend) or a Private handler of a form, reached as the form's own events would.
    Public Shared Function Ctl(ByVal f As Object, ByVal sName As String) As Object
        Return f.GetType().GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f, Nothing)
    End Function

    Public Shared Function Handler(ByVal f As Object, ByVal sName As String) As Object
        Return f.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Function

    ' Pumps messages (background workers report on the UI thread) until bDone or 20 s.
    Public Shared Function WaitFor(ByVal bDone As Func(Of Boolean)) As Boolean
        Dim t As DateTime = Now.AddSeconds(20)
        Do Until bDone() OrElse Now > t
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return bDone()
    End Function

    ' Runs job while a timer closes (and counts) the message boxes (modal forms) it opens.
    Public Shared Function WithMessages(ByVal job As Func(Of Object), ByRef iShown As Integer) As Object
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim n As Integer = 0
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.Modal AndAlso Not seen.Contains(f) Then seen.Add(f) : f.Close() : n += 1
                               Next
                           End Sub
        t.Start()
        Try
            Return job()
        Finally
            t.Dispose()
            iShown = n
        End Try
    End Function

    Public Shared Function OpenOf(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T).ToList()
    End Function
End Class
