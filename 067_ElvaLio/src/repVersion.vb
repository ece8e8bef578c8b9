' Shows a read-only grid of installed versions and their change notes, newest first. Load puts the
' version into the title, shows the wait panel and starts bwLoad. DoWork runs the query off the UI
' thread and passes the table on as its result, and RunWorkerCompleted hides the panel and binds
' the grid. A failed query is logged and leaves the result empty, so the grid stays blank.
Imports System.Data.SqlClient
Imports NorvivexShowVerion
Imports DalteZa
Imports DalteZa.clsConnectDB
Imports DalteZa.clsBug

Public Class repVersion
    Private iUserId As Integer 'ID کاربر لاگین شده به برنامه
    Private sConnect As String 'مشخصات بانک اطلاعات برنامه 
    Private sUserAccess As String
    Private cn As New SqlConnection
    Private cmd As SqlCommand
    Private Connect As New clsConnectDB
    Private bug As New clsBug
    Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub repVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim getVersion As New NorvivexShowVerion.Version
        Me.Text = Me.Text & " نسخه :" & getVersion.VersionCaption("ElvaLio")

        Me.Cursor = Cursors.WaitCursor
        grpWait2.Visible = True
        grpWait2.Width = Me.Width
        ' The wait cursor and panel are undone only in the completed handler, after the query has
        ' finished.
        bwLoad.RunWorkerAsync()
    End Sub

    Private Sub bwLoad_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLoad.DoWork
        Dim sQuery As String
        Dim Adapter As SqlDataAdapter
        Dim dt As DataTable
        Try
            cn = Connect.ConnectDB(sConnect)
            ' Ordering by iId descending puts the newest row first, and the two aliases become the
            ' grid's column headers.
            sQuery = "select chVersion نسخه,chMsg تغییرات from tblIMS_Version order by iId desc"
            cmd = New SqlCommand(sQuery, cn)
            Adapter = New SqlDataAdapter
            dt = New DataTable()
            Adapter.SelectCommand = cmd
            Adapter.Fill(dt)

            e.Result = dt
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "bwLoad_DoWork", "", "", 7, 0, "", True, 0)
        Finally
            ' Closing in Finally releases the connection whether the fill worked or threw.
            cn.Close()
        End Try
    End Sub

    Private Sub bwLoad_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwLoad.RunWorkerCompleted
        Try
            grpWait2.Visible = False
            Me.Cursor = Cursors.Default
            ' A Nothing result means DoWork failed and has already logged it, so there is nothing
            ' to bind.
            If e.Result Is Nothing Then Exit Sub
            dg.DataSource = e.Result
            dg.Refresh()
            dg.Columns(0).ReadOnly = True
            dg.Columns(1).ReadOnly = True
            dg.Columns(0).Width = 120
            ' The second column takes the rest of the grid: a grid 600 wide gives 470, which
            ' leaves 10 beyond the first column's 120.
            dg.Columns(1).Width = dg.Width - 130


            lblRecNo.Text = "تعداد مکالمات : " & dg.Rows.Count
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\" & "bwLoad_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
