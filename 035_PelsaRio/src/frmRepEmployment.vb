Imports DalteZa

''' <summary>
''' The employment applications report opened by mdiMain's «گزارش فرم های استخدام»: every tblIMS_Employ row
''' (as frmEmploy saves it); a double-click opens that application in frmEmploy.
''' </summary>
Public Class frmRepEmployment
    Inherits Form
    Private ReadOnly sConnect As String
    Private ReadOnly iUserId As Integer
    Private ReadOnly sUserAccess As String
    Dim bug As New clsBug
    Friend WithEvents dgEmploy As New DataGridView With {.Name = "dgEmploy", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        sConnect = ConnectionString
        iUserId = UserId
        sUserAccess = UserAccess
        Text = "گزارش فرم های استخدام"
        RightToLeft = RightToLeft.Yes
        Size = New Size(700, 400)
        Controls.Add(dgEmploy)
    End Sub

    Private Sub frmRepEmployment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            Dim ds As New DataSet
            Call New SqlClient.SqlDataAdapter("select iId,iDate,chFName,chLName,iBirthDate,chMobileTel from tblIMS_Employ order by iId", sConnect).Fill(ds)
            dgEmploy.DataSource = ds.Tables(0)
            Dim aTitle() As String = {"شماره", "تاریخ", "نام", "نام خانوادگی", "تاریخ تولد", "تلفن همراه"}
            For i As Integer = 0 To aTitle.Length - 1
                dgEmploy.Columns(i).HeaderText = aTitle(i)
            Next
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\frmRepEmployment_Load", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub dgEmploy_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgEmploy.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New frmEmploy(sConnect, iUserId, sUserAccess, dgEmploy.Rows(e.RowIndex).Cells(0).Value) With {.MdiParent = MdiParent}
        f.Show()
    End Sub
End Class
