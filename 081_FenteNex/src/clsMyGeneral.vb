Imports System.Data.SqlClient
''' <summary>
''' Helpers of the cartable form: a name combo with its parallel code combo filled from a query
''' (columns iCd, chDes), and a grid's check box column set for every row.
''' </summary>
Public Class clsMyGeneral
    Public Shared Sub Fill_cmb(ByVal iUId As Integer, ByVal sConnect As String, ByVal cmbName As ComboBox, ByVal cmbCd As ComboBox, ByVal sSQL As String)
        Try
            Dim dt As New DataTable
            Using da As New SqlDataAdapter(sSQL, sConnect)
                da.Fill(dt)
            End Using
            For Each r As DataRow In dt.Rows
                cmbName.Items.Add(r("chDes").ToString)
                cmbCd.Items.Add(r("iCd").ToString)
            Next
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsMyGeneral\Fill_cmb", "", sSQL, 7, 1, ex.Message, True, 0)
        End Try
    End Sub

    Public Shared Sub select_All(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView, ByVal bCheck As Boolean)
        For Each r As DataGridViewRow In dg.Rows
            r.Cells(0).Value = bCheck
        Next
    End Sub
End Class
