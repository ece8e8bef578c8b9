' The address-book wizards (118_EvmeRix) opened by Import and Export.
Partial Public Class frmCompanyPerson

    ''' <summary>
    ''' The program's server for the wizards, whose login (without server and database) they take over.
    ''' </summary>
    Private Function WabServer() As String
        Dim b As New SqlClient.SqlConnectionStringBuilder(sConnect)
        Dim sServer As String = b.DataSource
        b.Remove("Data Source")
        b.Remove("Initial Catalog")
        EvmeRix.WabManager.Login = b.ConnectionString
        Return sServer
    End Function
End Class
