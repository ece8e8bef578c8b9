''' <summary>
''' The tree editor of a coded table (clsJalvoBex.Main opens it for "frmXYZ", the table being
''' tblIMS_XYZ; other forms pass the table itself): add, rename, delete (with the branch below)
''' and search nodes through DalteZa.clsTree.
''' </summary>
Public Class frmTree
    Inherits Form

    Public WithEvents tvTree As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
    Public txtDes As New TextBox With {.Width = 300}
    Public txtSearch As New TextBox With {.Width = 150}
    Public WithEvents btnRoot As New Button With {.Text = "شاخه اصلی جدید", .AutoSize = True}
    Public WithEvents btnChild As New Button With {.Text = "زیرشاخه جدید", .AutoSize = True}
    Public WithEvents btnUpdate As New Button With {.Text = "ویرایش"}
    Public WithEvents btnDelete As New Button With {.Text = "حذف"}
    Public WithEvents btnSearch As New Button With {.Text = "جستجو"}

    Dim sConnect, sAccess, sForm, sTable As String
    Dim iUId As Integer
    Dim msg As New DalteZa.clsConvertButton

    Public Sub New(ByVal ConnectionString As String, ByVal iUserId As Integer, ByVal sENameType As String, ByVal sFormName As String)
        sConnect = ConnectionString : iUId = iUserId : sAccess = sENameType
        If sFormName.StartsWith("tblIMS_") Then
            sTable = sFormName : sForm = "frm" & Mid(sFormName, 8)
        Else
            sForm = sFormName : sTable = "tblIMS_" & Mid(sFormName, 4)
        End If
        Text = sTable
        RightToLeft = RightToLeft.Yes : RightToLeftLayout = True
        Size = New Size(700, 550)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        p.Controls.AddRange({txtDes, btnRoot, btnChild, btnUpdate, btnDelete, txtSearch, btnSearch})
        Controls.AddRange({tvTree, p})
        Fill()
    End Sub

    Sub Fill()
        clsGeneralTree.Fill(tvTree, New DalteZa.clsTree().Load(iUId, sConnect, sTable))
        tvTree.ExpandAll()
    End Sub

    Sub Select_Cd(ByVal sCd As String)
        Dim n() As TreeNode = tvTree.Nodes.Find(sCd, True)
        If n.Length > 0 Then tvTree.SelectedNode = n(0)
    End Sub

    Private Sub tvTree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvTree.AfterSelect
        txtDes.Text = e.Node.Text
    End Sub

    Function Refused() As Boolean
        If Trim(txtDes.Text) = "" Then
            msg.ShowMessage(0, ".شرح را وارد کنید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return True
        End If
        Return Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 2)
    End Function

    Private Sub btnRoot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRoot.Click, btnChild.Click
        If sender Is btnChild And tvTree.SelectedNode Is Nothing Then Exit Sub
        If Refused() Then Exit Sub
        Dim sCd As String = clsGeneralTree.NextCd(tvTree, IIf(sender Is btnChild, tvTree.SelectedNode, Nothing))
        Dim iDate As Integer = Val(Replace(New DalteZa.clsSQL().SQLDateP(iUId, sConnect), "/", ""))
        Call New DalteZa.clsTree().Save(iUId, sConnect, iDate, sTable, Trim(txtDes.Text), sCd)
        Fill()
        Select_Cd(sCd)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        If tvTree.SelectedNode Is Nothing OrElse Refused() Then Exit Sub
        Dim sCd As String = tvTree.SelectedNode.Name
        Dim iDate As Integer = Val(Replace(New DalteZa.clsSQL().SQLDateP(iUId, sConnect), "/", ""))
        Call New DalteZa.clsTree().Update(iUId, sConnect, iDate, sTable, Trim(txtDes.Text), sCd)
        Fill()
        Select_Cd(sCd)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If tvTree.SelectedNode Is Nothing Then Exit Sub
        If Not New DalteZa.clsPersonnelAccess().AccessType(sAccess, sForm, 3) Then Exit Sub
        If msg.ShowMessage(0, "آیا این شاخه و زیرشاخه های آن حذف شوند؟", "حذف", "بله", "خیر", " ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) <> DialogResult.Yes Then Exit Sub
        Call New DalteZa.clsTree().Delete(iUId, sConnect, sTable, tvTree.SelectedNode.Name)
        Fill()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        If Trim(txtSearch.Text) = "" Then Exit Sub
        Dim s As String = New DalteZa.clsTree().HalfSearch(iUId, sConnect, sTable, Trim(txtSearch.Text))
        If s = "Z1" Or s = "Error" Then Exit Sub
        Select_Cd(Split(s, "|")(0))
    End Sub
End Class
