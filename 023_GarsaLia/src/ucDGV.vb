''' <summary>
''' A grid of framework rows (id and data), one per answer of a framework query.
''' </summary>
Public Class ucDGV
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents dgv As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}

    Public Sub New()
        dgv.Columns.Add("ColId", "Id")
        dgv.Columns.Add("ColData", "Data")
        dgv.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Controls.Add(dgv)
    End Sub

    Public Sub Fill(ByVal list As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow))
        dgv.Rows.Clear()
        For Each r In list
            dgv.Rows.Add(r.m_strId, r.m_strData)
        Next
    End Sub
End Class
