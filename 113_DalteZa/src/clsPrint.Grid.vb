Imports System.Drawing.Printing
Imports System.Windows.Forms

''' <summary>
''' Prints a grid as a right-to-left table: set DataGridView, then hand PrintDocument to a
''' print or preview dialog. Each page holds the column headers and as many rows as fit.
''' </summary>
Partial Public Class clsPrint
    Public DataGridView As DataGridView
    Public ReadOnly PrintDocument As New PrintDocument
    Private iRow As Integer

    Public Sub New()
        AddHandler PrintDocument.BeginPrint, Sub() iRow = 0
        AddHandler PrintDocument.PrintPage, AddressOf PrintPage
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim f As New Font("Tahoma", 10)
        Dim fmt As New StringFormat(StringFormatFlags.DirectionRightToLeft)
        Dim m As Rectangle = e.MarginBounds
        Dim n As Integer = DataGridView.Columns.Count
        Dim w As Single = m.Width / n, h As Single = f.GetHeight(e.Graphics) + 8
        Dim y As Single = m.Top
        Dim Cell = Sub(i As Integer, s As String, b As Boolean)
                       Dim r As New RectangleF(m.Right - (i + 1) * w, y, w, h)
                       If b Then e.Graphics.FillRectangle(Brushes.LightGray, r)
                       e.Graphics.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
                       e.Graphics.DrawString(s, f, Brushes.Black, r, fmt)
                   End Sub
        For i As Integer = 0 To n - 1
            Cell(i, DataGridView.Columns(i).HeaderText, True)
        Next
        y += h
        While iRow < DataGridView.Rows.Count AndAlso y + h <= m.Bottom
            If Not DataGridView.Rows(iRow).IsNewRow Then
                For i As Integer = 0 To n - 1
                    Cell(i, Convert.ToString(DataGridView.Rows(iRow).Cells(i).Value), False)
                Next
                y += h
            End If
            iRow += 1
        End While
        e.HasMorePages = iRow < DataGridView.Rows.Count
    End Sub
End Class
