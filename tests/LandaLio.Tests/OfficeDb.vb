Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

' The office parts' test database on the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433):
' the program's own tables (clsCreateTables, BravoVio.sql, DalteZa.sql and a part's .sql files in bin/);
' shared by the office parts' tests. As a class fixture (IClassFixture(Of OfficeDb)) it makes Cs, named
' after the test assembly, with user 1 (admin/pw, full access, Ali Ahmadi).
Public Class OfficeDb
    Public Shared ReadOnly Db As String = Assembly.GetExecutingAssembly().GetName().Name.Replace(".", "")
    Public Shared ReadOnly Cs As String = Connection(Db)
    ' What clsCreateTables reported for the last database made.
    Public Shared Created As String

    Public Sub New()
        Create(Db)
        AddUser(1, "admin", "pw", "Ali", "Ahmadi", 1)
    End Sub

    Private Shared Function Connection(ByVal sDb As String) As String
        Return "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";Initial Catalog=" & sDb & ";User ID=sa;Password=sa;Encrypt=false"
    End Function

    Public Shared Function Create(ByVal sDb As String, ByVal ParamArray sFiles() As String) As String
        Dim cs As String = Connection(sDb)
        Try
            Run(Connection("master"), "DROP DATABASE " & sDb)
        Catch ex As SqlException
        End Try
        Run(Connection("master"), "CREATE DATABASE " & sDb)
        Created = New DalteZa.clsCreateTables().Create_Tables(0, cs)
        For Each sFile As String In New String() {"BravoVio.sql", "DalteZa.sql"}.Concat(sFiles)
            For Each sBatch As String In Batches(sFile)
                Run(cs, sBatch)
            Next
        Next
        Return cs
    End Function

    ' The batches (ending with GO) of a .sql file beside the tests (one that a part ships), without comment lines.
    Private Shared Function Batches(ByVal sFile As String) As IEnumerable(Of String)
        Return Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(OfficeDb).Assembly.Location), sFile)), vbLf & "GO") _
            .Select(Function(b) String.Join(vbLf, b.Split(vbLf).Where(Function(l) Not l.TrimStart().StartsWith("--") AndAlso l.Trim() <> ""))) _
            .Where(Function(b) b <> "")
    End Function

    ' Runs a .sql file's batches in Cs; a table made already is kept.
    Public Shared Sub RunSql(ByVal sFile As String)
        For Each sBatch As String In Batches(sFile)
            Try
                Run(sBatch)
            Catch ex As SqlException
            End Try
        Next
    End Sub

    Public Shared Function Run(ByVal cs As String, ByVal sSQL As String) As Object
        Using c As New SqlConnection(cs)
            c.Open()
            Return New SqlCommand(sSQL, c).ExecuteScalar()
        End Using
    End Function

    Public Shared Function Run(ByVal sSQL As String) As Object
        Return Run(Cs, sSQL)
    End Function

    ' A user with a password and a personnel row; sRights lists "FormName|AccessType" pairs; bFull gives full access.
    Public Shared Sub AddUser(ByVal cs As String, ByVal iId As Integer, ByVal sPass As String, ByVal bFull As Boolean, ParamArray sRights() As String)
        Run(cs, "insert into [User] (Id,NickName,Password) values (" & iId & ",'u" & iId & "','" & sPass & "')")
        Run(cs, "insert into tblIMS_Personnel (iUserId,bActive,bFullAccess) values (" & iId & ",1," & If(bFull, 1, 0) & ")")
        For i As Integer = 0 To sRights.Length - 1
            Run(cs, "insert into tblIMS_PersonnelAccess (iUserId,iRow,iFormId,iAccessType) values (" & iId & "," & i & ",(select iId from tblIMS_Tables where chEFormName='" & Split(sRights(i), "|")(0) & "')," & Split(sRights(i), "|")(1) & ")")
        Next
    End Sub

    ' A user as the personnel form saves one (clsPersonnel.Save: tblIMS_Personnel and [User]) with
    ' a company-person row for the name; bFull gives full access.
    Public Shared Sub AddUser(ByVal cs As String, ByVal iId As Integer, ByVal sPass As String, ByVal sName As String, ByVal bFull As Boolean, Optional ByVal iKartNo As Integer = 0)
        Call New DalteZa.clsPersonnel().Save(iId, cs, "", "", "", 13600101, "u" & iId, sPass, 0, 1, "", iId, 0, 0)
        Run(cs, "update tblIMS_Personnel set bFullAccess=" & If(bFull, 1, 0) & ",iKartNo=" & iKartNo & " where iUserId=" & iId)
        Run(cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0," & iId & ",'" & sName & "','X',0)")
    End Sub

    ' A user in Cs with nickname, password and a company-person row for the name.
    Public Shared Sub AddUser(ByVal iId As Integer, ByVal sNick As String, ByVal sPwd As String, ByVal sName As String, ByVal sFamily As String, ByVal bFull As Integer)
        Run("insert into [User] (Id,NickName,Password) values (" & iId & ",'" & sNick & "','" & sPwd & "')")
        Run("insert into tblIMS_Personnel (iUserId,bActive,iEndWDate,bFullAccess) values (" & iId & ",1,0," & bFull & ")")
        Run("insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bDelete) values (" & iId & ",1,'" & sName & "','" & sFamily & "',0)")
    End Sub

    ' Runs job while a timer closes (and counts) the windows it opens modally, such as message boxes.
    Public Shared Function WithMessages(ByVal job As Action) As Integer
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim n As Integer = 0
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If Not seen.Contains(f) AndAlso f.Modal Then seen.Add(f) : f.Close() : n += 1
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Dispose()
        End Try
        Return n
    End Function

    Public Shared Function WithMessages(ByVal job As Func(Of Object), ByRef iShown As Integer) As Object
        Dim r As Object = Nothing
        iShown = WithMessages(Sub() r = job())
        Return r
    End Function

    ' Runs job while a timer hands each form opened meanwhile (a dialog) to onForm (by default:
    ' closes it); returns those and the forms still open after the job (left open).
    Public Shared Function WithForms(ByVal job As Action, Optional ByVal onForm As Action(Of Form) = Nothing) As List(Of Form)
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim n As New List(Of Form)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If Not seen.Contains(f) Then
                                       seen.Add(f) : n.Add(f)
                                       If onForm Is Nothing Then f.Close() Else onForm(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            job()
            Application.DoEvents()
            n.AddRange(Application.OpenForms.Cast(Of Form).Where(Function(f) Not seen.Contains(f)))
        Finally
            t.Dispose()
        End Try
        Return n
    End Function

    ' WithForms for a job with a result: sShown names (Type;) the forms it closed; bLeftOpen closes and names
    ' also those still open after the job.
    Public Shared Function WithForms(ByVal job As Func(Of Object), ByRef sShown As String, Optional ByVal bLeftOpen As Boolean = False) As Object
        Dim r As Object = Nothing
        Dim s As String = ""
        Dim k As Integer = 0
        Dim forms = WithForms(Sub() r = job(), Sub(f)
                                                   s &= f.GetType().Name & ";" : f.Close() : k += 1
                                               End Sub)
        For Each f As Form In If(bLeftOpen, forms.Skip(k), {})
            s &= f.GetType().Name & ";" : f.Close()
        Next
        sShown = s
        Return r
    End Function

    ' A control of a form by its name, else a designer field (Friend) of any object.
    Public Shared Function Ctl(ByVal f As Object, ByVal sName As String) As Object
        Dim c As Control() = If(TypeOf f Is Control, CType(f, Control).Controls.Find(sName, True), {})
        Return If(c.Length > 0, c(0), f.GetType().GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f, Nothing))
    End Function

    Public Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal sName As String) As T
        Return f.Controls.Find(sName, True).OfType(Of T).First()
    End Function

    ' Calls an object's own (private) method: a handler as its event would, or (args Nothing) a Sub with no parameters.
    Public Shared Function Fire(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, If(args Is Nothing, {}, If(args.Length = 0, {Nothing, EventArgs.Empty}, args)))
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

    ' Shows f and pumps messages until it closes itself (or 20 s); returns how many message boxes it showed.
    Public Shared Function ShowUntilClosed(ByVal f As Form) As Integer
        Return WithMessages(Sub()
                                f.Show()
                                WaitFor(Function() f.IsDisposed)
                            End Sub)
    End Function

    Public Shared Function OpenOf(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T).ToList()
    End Function

    Public Shared Function Opened(Of T As Form)() As T
        Return OpenOf(Of T)().LastOrDefault()
    End Function
End Class
