''' <summary>
''' The tree of a coded table (chCd, chDes, chColor as DalteZa.clsTree.Load gives it): each level
''' adds three digits to its parent's code, so "001002" is the second child of "001".
''' </summary>
Public Class clsGeneralTree
    Public Const iStep As Integer = 3

    ''' <summary>Fills tv from "chCd|chDes|chColor~" rows; each node's Name is its code.</summary>
    Public Shared Sub Fill(ByVal tv As TreeView, ByVal sRows As String)
        tv.Nodes.Clear()
        If sRows = "Z1" Or sRows = "Error" Then Exit Sub
        For Each sRow As String In Split(sRows, "~")
            If sRow = "" Then Continue For
            Dim s() As String = Split(sRow, "|")
            Dim n As New TreeNode(s(1)) With {.Name = s(0)}
            Dim c() As String = Split(s(2), ";")
            If UBound(c) = 2 Then n.ForeColor = Color.FromArgb(Val(c(0)), Val(c(1)), Val(c(2)))
            Dim p() As TreeNode = tv.Nodes.Find(Left(s(0), Len(s(0)) - iStep), True)
            If Len(s(0)) > iStep And p.Length > 0 Then p(0).Nodes.Add(n) Else tv.Nodes.Add(n)
        Next
    End Sub

    ''' <summary>The code of a new child under parent (Nothing: at the root).</summary>
    Public Shared Function NextCd(ByVal tv As TreeView, ByVal parent As TreeNode) As String
        Dim nodes As TreeNodeCollection = If(parent Is Nothing, tv.Nodes, parent.Nodes)
        Dim iMax As Integer = 0
        For Each n As TreeNode In nodes
            iMax = Math.Max(iMax, Val(Right(n.Name, iStep)))
        Next
        Return If(parent Is Nothing, "", parent.Name) & (iMax + 1).ToString(New String("0"c, iStep))
    End Function
End Class
