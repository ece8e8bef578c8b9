Imports System.Data.SqlClient
Imports System.Windows.Forms

' Shared by the office plug-in tests (QuateZo, QuaraLor, TeltaRo, DorleLor, EvlaNix): a fresh
' database on the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) with the program's
' own tables (clsCreateTables, BravoVio.sql, DalteZa.sql and the part's .sql files in bin/).
Public Class OfficeDb
    Public Shared Function Create(ByVal sDb As String, ByVal ParamArray sFiles() As String) As String
        Dim cs As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";Initial Catalog=" & sDb & ";User ID=sa;Password=sa;Encrypt=false"
        Try
            Run(Replace(cs, sDb, "master"), "DROP DATABASE " & sDb)
        Catch ex As SqlException
        End Try
        Run(Replace(cs, sDb, "master"), "CREATE DATABASE " & sDb)
        Call New DalteZa.clsCreateTables().Create_Tables(0, cs)
        Dim sBin As String = IO.Path.GetDirectoryName(GetType(OfficeDb).Assembly.Location)
        For Each sFile As String In New String() {"BravoVio.sql", "DalteZa.sql"}.Concat(sFiles)
            For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(sBin, sFile)), vbLf & "GO")
                Dim sLines = sBatch.Split(vbLf).Where(Function(l) Not l.TrimStart().StartsWith("--") AndAlso l.Trim() <> "")
                If sLines.Any() Then Run(cs, String.Join(vbLf, sLines))
            Next
        Next
        Return cs
    End Function

    Public Shared Sub Run(ByVal cs As String, ByVal sSQL As String)
        Using c As New SqlConnection(cs)
            c.Open()
            Call New SqlCommand(sSQL, c).ExecuteNonQuery()
        End Using
    End Sub

    ' A user as the personnel form saves one (clsPersonnel.Save: tblIMS_Personnel and [User]) with
    ' a company-person row for the name; bFull gives full access.
    Public Shared Sub AddUser(ByVal cs As String, ByVal iId As Integer, ByVal sPass As String, ByVal sName As String, ByVal bFull As Boolean, Optional ByVal iKartNo As Integer = 0)
        Call New DalteZa.clsPersonnel().Save(iId, cs, "", "", "", 13600101, "u" & iId, sPass, 0, 1, "", iId, 0, 0)
        Run(cs, "update tblIMS_Personnel set bFullAccess=" & If(bFull, 1, 0) & ",iKartNo=" & iKartNo & " where iUserId=" & iId)
        Run(cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0," & iId & ",'" & sName & "','X',0)")
    End Sub

    Public Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal sName As String) As T
        Return f.Controls.Find(sName, True).OfType(Of T).First()
    End Function

    ' Calls a form's own (private) method: a handler as its event would, or (args Nothing) a Sub with no parameters.
    Public Shared Function Fire(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(sMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(o, If(args Is Nothing, {}, If(args.Length = 0, {Nothing, EventArgs.Empty}, args)))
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
End Class
