' On load, builds a clNorreRen and runs its Main with a connection string, user id 1 and a
' subquery selecting message ids.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oMsg As clNorreRen = New clNorreRen()
        oMsg.Main("data source=sqlserver;initial catalog=elririx;uid=sa;pwd=<password>", 1, "", "Select MessageId From CallCenterMessage Where  MessageId=2")
    End Sub
End Class
