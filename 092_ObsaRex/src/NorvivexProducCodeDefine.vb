Imports System.Data.SqlClient
Namespace Global.NorvivexProducCodeDefine

    ''' <summary>
    ''' The product-code editor that the product form opens for one product: the codes of the
    ''' product (tblIMS_ProductCode, ProductPointer = the product's iId) are listed, added and
    ''' deleted.
    ''' </summary>
    Public Class frmMain
        Inherits Form

        Public lstCode As New ListBox With {.Dock = DockStyle.Fill}
        Public txtCode As New TextBox With {.Width = 200}
        Public WithEvents btnAdd As New Button With {.Text = "اضافه"}
        Public WithEvents btnDelete As New Button With {.Text = "حذف"}

        Dim sConnect As String
        Dim iProductId As Integer

        Public Sub New(ByVal ConnectionString As String, ByVal iProductPointer As Integer, ByVal sProductName As String)
            sConnect = ConnectionString : iProductId = iProductPointer
            Text = "کدهای کالا : " & sProductName
            RightToLeft = RightToLeft.Yes
            Size = New Size(400, 400)
            Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
            p.Controls.AddRange({txtCode, btnAdd, btnDelete})
            Controls.AddRange({lstCode, p})
            Fill()
        End Sub

        Function Run(ByVal sSQL As String, ByVal sCode As String) As DataTable
            Dim dt As New DataTable
            Using c As New SqlConnection(sConnect)
                Dim k As New SqlCommand(sSQL, c)
                k.Parameters.AddWithValue("@ProductPointer", iProductId)
                k.Parameters.AddWithValue("@ProductCode", sCode)
                Using da As New SqlDataAdapter(k)
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        Sub Fill()
            lstCode.Items.Clear()
            For Each r As DataRow In Run("select ProductCode from tblIMS_ProductCode where ProductPointer=@ProductPointer order by ProductCode", "").Rows
                lstCode.Items.Add(r(0).ToString)
            Next
        End Sub

        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
            If Trim(txtCode.Text) = "" Or lstCode.Items.Contains(Trim(txtCode.Text)) Then Exit Sub
            Run("insert into tblIMS_ProductCode (ProductPointer,ProductCode) values (@ProductPointer,@ProductCode)", Trim(txtCode.Text))
            txtCode.Text = ""
            Fill()
        End Sub

        Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
            If lstCode.SelectedItem Is Nothing Then Exit Sub
            Run("delete from tblIMS_ProductCode where ProductPointer=@ProductPointer and ProductCode=@ProductCode", lstCode.SelectedItem)
            Fill()
        End Sub
    End Class

End Namespace
