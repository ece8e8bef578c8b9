Imports System.Data.SqlClient
Imports System.Windows.Forms

' The office parts' test database on the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433):
' the program's own tables (clsCreateTables), DalteZa.sql and [User]; shared by the office parts' tests.
Public Class OfficeDb
    Public Shared Function Create(ByVal sDb As String) As String
        Dim cs As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";Initial Catalog=" & sDb & ";User ID=sa;Password=sa;Encrypt=false"
        Using c As New SqlConnection(Replace(cs, sDb, "master"))
            c.Open()
            Try
                Call New SqlCommand("DROP DATABASE " & sDb, c).ExecuteNonQuery()
            Catch ex As SqlException
            End Try
            Call New SqlCommand("CREATE DATABASE " & sDb, c).ExecuteNonQuery()
        End Using
        Call New DalteZa.clsCreateTables().Create_Tables(0, cs)
        Run(cs, "CREATE TABLE [dbo].[User] ([Id] [int] NOT NULL PRIMARY KEY, [NickName] [nvarchar] (50) NOT NULL, [Password] [nvarchar] (50) NOT NULL)")
        For Each sBatch As String In Split(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(OfficeDb).Assembly.Location), "DalteZa.sql")), vbLf & "GO")
            If InStr(sBatch, "CREATE") > 0 Then Run(cs, Mid(sBatch, InStr(sBatch, "CREATE")))
        Next
        Return cs
    End Function

    Public Shared Function Run(ByVal cs As String, ByVal sSQL As String) As Object
        Using c As New SqlConnection(cs)
            c.Open()
            Return New SqlCommand(sSQL, c).ExecuteScalar()
        End Using
    End Function

    ' A user with a password and a personnel row; sRights lists "FormName|AccessType" pairs; bFull gives full access.
    Public Shared Sub AddUser(ByVal cs As String, ByVal iId As Integer, ByVal sPass As String, ByVal bFull As Boolean, ParamArray sRights() As String)
        Run(cs, "insert into [User] (Id,NickName,Password) values (" & iId & ",'u" & iId & "','" & sPass & "')")
        Run(cs, "insert into tblIMS_Personnel (iUserId,bActive,bFullAccess) values (" & iId & ",1," & If(bFull, 1, 0) & ")")
        For i As Integer = 0 To sRights.Length - 1
            Run(cs, "insert into tblIMS_PersonnelAccess (iUserId,iRow,iFormId,iAccessType) values (" & iId & "," & i & ",(select iId from tblIMS_Tables where chEFormName='" & Split(sRights(i), "|")(0) & "')," & Split(sRights(i), "|")(1) & ")")
        Next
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

    Public Shared Function Ctl(ByVal f As Control, ByVal sName As String) As Object
        Return f.Controls.Find(sName, True)(0)
    End Function

    Public Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault()
    End Function
End Class
