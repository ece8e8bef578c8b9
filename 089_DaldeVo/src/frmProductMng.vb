''' <summary>
''' The store's products (mdiMain toolStoreProduct): the products and components of
''' tblIMS_GroupComponentProduct, listed while frmWait shows; btnSerials (or a double click) opens
''' frmSerialNumbers for the selected one. Con is the connection string that the part's forms use.
''' </summary>
Public Class frmProductMng
    Inherits Form
    Public Shared Con As String
    Public Shared User As Integer
    Friend dgProducts As New DataGridView With {.Name = "dgProducts", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend WithEvents btnSerials As New Button With {.Name = "btnSerials", .Dock = DockStyle.Bottom, .Text = "شماره سریال ها"}

    Public Sub New(ByVal Connection As String, ByVal UserID As Integer)
        Con = Connection
        User = UserID
        Text = "وضعیت محصولات"
        Size = New Size(450, 450)
        RightToLeft = RightToLeft.Yes
        dgProducts.Columns.Add("ColStuffID", "کد")
        dgProducts.Columns.Add("ColStuffName", "نام")
        dgProducts.Columns.Add("ColType", "نوع")
        Controls.Add(dgProducts)
        Controls.Add(btnSerials)
        AddHandler dgProducts.CellDoubleClick, AddressOf btnSerials_Click
        Dim w As New frmWait
        w.Show()
        Application.DoEvents()
        For Each sRow As String In Split(New DalteZa.clsGroupComponentProduct().GCP_Load(User, Con), "~")
            Dim sT() As String = Split(sRow, "|")
            If UBound(sT) = 3 AndAlso (sT(3) = TProductType.componet OrElse sT(3) = TProductType.product) Then
                dgProducts.Rows.Add(sT(0), sT(1), If(sT(3) = TProductType.product, "محصول", "قطعه"))
            End If
        Next
        w.Close()
    End Sub

    Private Sub btnSerials_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSerials.Click
        If dgProducts.CurrentRow Is Nothing Then Exit Sub
        Dim f As New frmSerialNumbers With {.m_lStuffID = dgProducts.CurrentRow.Cells(0).Value, .m_strStuffname = dgProducts.CurrentRow.Cells(1).Value, .MdiParent = MdiParent}
        f.Show()
    End Sub
End Class
