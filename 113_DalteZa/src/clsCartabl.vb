' Stores cartabl records and builds them into WinForms TreeView hierarchies by following each
' row's parent id. Save inserts one row, using clsGenaral.MaxNo for both its id and its tree
' order. Fill_tvCartabl and Fill_tvCartablAccess clear a tree, suspend painting and start at
' parent id 0. Each Add_Node/Add_NodeAccess pair first lists one level into the TreeView, then
' recurses depth first through TreeNode children, with each node's Tag carrying its record id.
' Every builder parses the query reply the same way: rows end in "~" and fields are split by "|".
Imports System.Data.SqlClient
Public Class clsCartabl
    ''' <summary>
    ''' Returns the new id as a string when the insert reports "Z"; otherwise it returns the reply
    ''' from ExecuteQuery or "Error". The Finally block still writes a history entry after either
    ''' Return.
    ''' </summary>
    Function Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal chName As String, ByVal iParentId As Integer, ByVal chNote As String, ByVal chColor As String, ByVal chDTMFCode As String, ByVal chVoice As String, ByVal iDate As Integer, ByVal iFixCartablCd As Integer, ByVal iFId As Integer, ByVal iWebShow As Integer, ByVal chIP As String)
        Dim iMNo As Integer
        Dim sSQLstring As String = ""
        Dim sResult As String = ""
        Try
            Dim clsGenaral As New clsGenaral
            ' MaxNo supplies the next id; a result of 0 is treated as failure and no insert is
            ' attempted.
            iMNo = clsGenaral.MaxNo(iUId, sConnect, "iId", "tblIMS_Cartabl")
            If iMNo = 0 Then
                sSQLstring = "Error"
                sResult = "Error"
            Else
                ' iTreeId gets the same value as iId, so a new item sorts after older ones when
                ' the builders order siblings by iTreeId. Text values are wrapped in single quotes
                ' with inner quotes doubled, e.g. a'b becomes 'a''b'; numbers go in through CStr.
                sSQLstring = "insert into tblIMS_Cartabl (iId" + _
                ",iTreeId" + _
              ",chName" + _
              ",iParentId" + _
              ",chNote,chColor" + _
              ",chDTMFCode" + _
              ",chVoice" + _
              ",iUserId" + _
              ",iDate,iFixCartablCd,iFId,bWebShow,chIP" + _
             ") values (" + CStr(iMNo) + "," + CStr(iMNo) + ",'" + Replace(chName, "'", "''") + "'," + CStr(iParentId) + ",'" + Replace(chNote, "'", "''") + "','" + Replace(chColor, "'", "''") + "','" + Replace(chDTMFCode, "'", "''") + "','" + _
                Replace(chVoice, "'", "''") + "'," + CStr(iUId) + _
                "," + CStr(iDate) + "," + CStr(iFixCartablCd) + "," + CStr(iFId) + _
                "," + CStr(iWebShow) + _
                ",'" + _
                Replace(chIP, "'", "''") + "')"

                sResult = clsGenaral.ExecuteQuery(iUId, sConnect, sSQLstring)
                ' Only "Z" is read as success; any other reply is passed back unchanged to the
                ' caller.
                If sResult = "Z" Then
                    sResult = CStr(iMNo)
                End If
            End If
            Return sResult
        Catch ex As Exception
            ' On any exception the name, the note and the statement built so far are recorded
            ' before returning "Error".
            Call bug.Save(iUId, sConnect, My.User.Name, "clsCartabl\Save", " chName:" + chName + " chNote:" + chNote, sSQLstring, 7, 1)
            Return "Error"
        Finally
            Call bug.SaveHistory(iUId, sConnect, My.User.Name, "clsCartabl\Save", " chName:" + chName + " chNote:" + chNote, sSQLstring, 7, 1)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' BeginUpdate/EndUpdate bracket the whole recursive fill so the tree repaints once. Add_Node
    ''' catches its own exceptions, so EndUpdate is still reached after a failure.
    ''' </summary>
    Public Sub Fill_tvCartabl(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv As TreeView)
        tv.Nodes.Clear()
        tv.BeginUpdate()
        Add_Node(iUId, sConnect, tv, 0)
        tv.EndUpdate()
    End Sub
    ''' <summary>
    ''' Adds the children of iId as top-level nodes, then hands each one to the TreeNode overload.
    ''' With iUId = -1 every child row is read; otherwise only rows joined to an access record for
    ''' that user are read, with the access type as a fourth column. Always returns Nothing.
    ''' </summary>
    Public Function Add_Node(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv As TreeView, ByVal iId As Integer) As TreeView
        Try
            Dim sSQL As String = ""
            Dim sSQLstring As String
            Dim i, iii As Integer
            Dim v1(), v2() As String
            Dim sColor As Color
            Dim rt As String = ""
            Dim clsGenaral As New clsGenaral
            sSQLstring = "select iId M1,chName M2,chColor M3 from tblIMS_Cartabl where iParentId=" + CStr(iId) + " order by iTreeId"
            If iUId <> -1 Then
                sSQLstring = "select c.iId M1,c.chName M2,c.chColor M3,a.iAccessType M4 from tblIMS_Cartabl c inner join tblIMS_PersonnelCartablAccess a on a.iCartablId=c.iId where a.iUserId=" + CStr(iUId) + " and c.iParentId=" + CStr(iId) + " order by c.iTreeId"
            End If
            ' The last argument matches the number of selected columns: 3 without the access join
            ' and 4 with it.
            sSQLstring = clsGenaral.GeneralQuery_asM(iUId, sConnect, sSQLstring, IIf(iUId = -1, 3, 4))
            ' Only "Error" stops here. A "Z1" reply splits into a single piece, so the loop below
            ' runs from 0 to -1 and adds nothing.
            If sSQLstring = "Error" Then
                Return Nothing
            Else
                v1 = Split(sSQLstring, "~")
                ' Each row ends in "~", so the final split piece is empty and is skipped by
                ' stopping at UBound - 1. For example, "5|Inbox|0~7|Sent|255;0;0~" gives three
                ' pieces and two nodes.
                For i = 0 To UBound(v1) - 1
                    v2 = Split(v1(i), "|") ' chName=v2(1)
                    ' A stored "0" means black; any other value is read as "r;g;b". A part outside
                    ' 0–255, or a missing part, makes CByte or the index throw, which ends this
                    ' whole level in the Catch block.
                    If v2(2) = "0" Then 'chColor=v2(2)
                        sColor = Color.Black
                    Else
                        Dim v3() As String = Split(v2(2), ";")
                        sColor = Color.FromArgb(CByte(v3(0)), CByte(v3(1)), CByte(v3(2)))
                    End If
                    If iUId <> -1 Then
                        ' Rows whose access column is "Z1" or "Error" are left out. Types 1 to 3
                        ' append one to three stars to the label, and any other value leaves the
                        ' label plain.
                        Select Case v2(3)
                            Case "Z1", "Error"
                                Continue For
                            Case "1"
                                v2(1) = v2(1) + "  *"
                            Case "2"
                                v2(1) = v2(1) + "  **"
                            Case "3"
                                v2(1) = v2(1) + " ***"
                        End Select
                    End If
                    ' The record id goes into Tag as a string, and the recursion below reads it
                    ' back as the parent id.
                    tv.Nodes.Add(v2(1))
                    iii = tv.Nodes.Count - 1
                    tv.Nodes(iii).Tag = v2(0)
                    tv.Nodes(iii).ForeColor = sColor
                Next i
                ' Children are loaded only after the whole level has been listed, so this loop
                ' visits exactly the nodes just added.
                For Each item1 As TreeNode In tv.Nodes
                    Call Add_Node(iUId, sConnect, item1, item1.Tag)
                Next
                Return Nothing
            End If
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "Cartabl\Add_Node", "TreeNode:" + tv.Name + " iId:" + CStr(iId), "", 7, 0)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds the children of iId beneath node tv and recurses into each one as soon as it is added,
    ''' so the tree fills depth first. A branch ends when the query returns "Z1" or "Error". Always
    ''' returns Nothing.
    ''' </summary>
    Public Function Add_Node(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv As TreeNode, ByVal iId As Integer) As TreeView
        Try
            Dim ch As String = ""
            Dim i, iii As Integer
            Dim v1(), v2() As String
            Dim rt As String = ""
            Dim sColor As Color
            Dim clsGenaral As New clsGenaral
            Dim sSQL As String = "select iId M1,chName M2,chColor M3 from tblIMS_Cartabl where iParentId=" + CStr(iId) + " order by iTreeId"
            If iUId <> -1 Then
                sSQL = "select c.iId M1,c.chName M2,c.chColor M3,a.iAccessType M4 from tblIMS_Cartabl c inner join tblIMS_PersonnelCartablAccess a on a.iCartablId=c.iId where a.iUserId=" + CStr(iUId) + " and c.iParentId=" + CStr(iId) + " order by c.iTreeId"
            End If
            sSQL = clsGenaral.GeneralQuery_asM(iUId, sConnect, sSQL, IIf(iUId = -1, 3, 4))
            If sSQL <> "Z1" AndAlso sSQL <> "Error" Then
                v1 = Split(sSQL, "~")
                For i = 0 To UBound(v1) - 1
                    v2 = Split(v1(i), "|")
                    If v2(2) = "0" Then
                        sColor = Color.Black
                    Else
                        Dim v3() As String = Split(v2(2), ";")
                        sColor = Color.FromArgb(CByte(v3(0)), CByte(v3(1)), CByte(v3(2)))
                    End If
                    If iUId <> -1 Then
                        Select Case v2(3)
                            Case "Z1", "Error"
                                Continue For
                            Case "1"
                                v2(1) = v2(1) + "  *"
                            Case "2"
                                v2(1) = v2(1) + "  **"
                            Case "3"
                                v2(1) = v2(1) + " ***"
                        End Select
                    End If
                    tv.Nodes.Add(v2(1))
                    iii = tv.Nodes.Count - 1
                    tv.Nodes(iii).Tag = v2(0)
                    tv.Nodes(iii).ForeColor = sColor
                    Dim item As TreeNode = tv.Nodes(iii)
                    ' Val turns the Tag text back into the numeric parent id for the next level.
                    Call Add_Node(iUId, sConnect, item, Val(v2(0)))
                Next i
            End If
            Return Nothing
        Catch ex As Exception
            ' A failure here abandons only the rest of this node's children; the caller's loop
            ' goes on with the sibling branches because the exception stops here.
            Call bug.Save(iUId, sConnect, My.User.Name, "Cartabl\Add_Node", "TreeNode:" + tv.Text + " iId:" + CStr(iId), "", 7, 1)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same fill as Fill_tvCartabl, except that every cartabl is shown and the user's access level
    ''' only decorates the labels.
    ''' </summary>
    Public Sub Fill_tvCartablAccess(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv As TreeView)
        tv.Nodes.Clear()
        tv.BeginUpdate()
        Add_NodeAccess(iUId, sConnect, tv, 0)
        tv.EndUpdate()
    End Sub
    ''' <summary>
    ''' Reads all children of iId without the access join. For a user other than -1 it then runs one
    ''' extra query per row to fetch the access type. Unlike Add_Node, a row with no access record
    ''' ("Z1") or a failed lookup is still added, just without stars.
    ''' </summary>
    Public Function Add_NodeAccess(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv As TreeView, ByVal iId As Integer) As TreeView
        Try
            Dim sSQL As String = ""
            Dim sSQLstring As String
            Dim i, iii As Integer
            Dim v1(), v2() As String
            Dim sColor As Color
            Dim rt As String = ""
            Dim clsGenaral As New clsGenaral
            sSQLstring = "select iId M1,chName M2,chColor M3 from tblIMS_Cartabl where iParentId=" + CStr(iId) + " order by iTreeId"

            sSQLstring = clsGenaral.GeneralQuery_asM(iUId, sConnect, sSQLstring, 3)
            If sSQLstring = "Error" Then
                Return Nothing
            Else
                v1 = Split(sSQLstring, "~")
                For i = 0 To UBound(v1) - 1
                    v2 = Split(v1(i), "|") ' chName=v2(1)
                    If v2(2) = "0" Then 'chColor=v2(2)
                        sColor = Color.Black
                    Else
                        Dim v3() As String = Split(v2(2), ";")
                        sColor = Color.FromArgb(CByte(v3(0)), CByte(v3(1)), CByte(v3(2)))
                    End If
                    If iUId <> -1 Then
                        ' This per-row lookup costs one database round trip for every node in the
                        ' tree.
                        rt = clsGenaral.GeneralQuery_asM(iUId, sConnect, "select iAccessType M from tblIMS_PersonnelCartablAccess where iUserId=" + CStr(iUId) + " and iCartablId=" + v2(0))
                        Select Case rt
                            Case "Z1", "Error"
                            Case "1"
                                v2(1) = v2(1) + "  *"
                            Case "2"
                                v2(1) = v2(1) + "  **"
                            Case "3"
                                v2(1) = v2(1) + " ***"
                        End Select
                    End If
                    tv.Nodes.Add(v2(1))
                    iii = tv.Nodes.Count - 1
                    tv.Nodes(iii).Tag = v2(0)
                    tv.Nodes(iii).ForeColor = sColor
                Next i
                For Each item1 As TreeNode In tv.Nodes
                    ' Passes the Tag string as the parent id of the next level.
                    Call Add_NodeAccess(iUId, sConnect, item1, item1.Tag)
                Next
                Return Nothing
            End If
        Catch ex As Exception
            Call bug.Save(iUId, sConnect, My.User.Name, "Cartabl\Add_NodeAccess", "TreeNode:" + tv.Name + " iId:" + CStr(iId), "", 7, 0)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' TreeNode counterpart of the access builder; like the TreeNode overload of Add_Node, it
    ''' recurses into each child right after adding it.
    ''' </summary>
    Public Function Add_NodeAccess(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv As TreeNode, ByVal iId As Integer) As TreeView
        Try
            Dim ch As String = ""
            Dim i, iii As Integer
            Dim v1(), v2() As String
            Dim rt As String = ""
            Dim sColor As Color
            Dim clsGenaral As New clsGenaral
            Dim sSQL As String = "select iId M1,chName M2,chColor M3 from tblIMS_Cartabl where iParentId=" + CStr(iId) + " order by iTreeId"
            sSQL = clsGenaral.GeneralQuery_asM(iUId, sConnect, sSQL, 3)
            If sSQL <> "Z1" AndAlso sSQL <> "Error" Then
                v1 = Split(sSQL, "~")
                For i = 0 To UBound(v1) - 1
                    v2 = Split(v1(i), "|")
                    If v2(2) = "0" Then
                        sColor = Color.Black
                    Else
                        Dim v3() As String = Split(v2(2), ";")
                        sColor = Color.FromArgb(CByte(v3(0)), CByte(v3(1)), CByte(v3(2)))
                    End If
                    If iUId <> -1 Then
                        rt = clsGenaral.GeneralQuery_asM(iUId, sConnect, "select iAccessType M from tblIMS_PersonnelCartablAccess where iUserId=" + CStr(iUId) + " and iCartablId=" + v2(0))
                        Select Case rt
                            Case "Z1", "Error"
                            Case "1"
                                v2(1) = v2(1) + "  *"
                            Case "2"
                                v2(1) = v2(1) + "  **"
                            Case "3"
                                v2(1) = v2(1) + " ***"
                        End Select
                    End If
                    tv.Nodes.Add(v2(1))
                    iii = tv.Nodes.Count - 1
                    tv.Nodes(iii).Tag = v2(0)
                    tv.Nodes(iii).ForeColor = sColor
                    Dim item As TreeNode = tv.Nodes(iii)
                    Call Add_NodeAccess(iUId, sConnect, item, Val(v2(0)))
                Next i
            End If
            Return Nothing
        Catch ex As Exception
            ' Errors are logged with the node text and stop only this branch.
            Call bug.Save(iUId, sConnect, My.User.Name, "Cartabl\Add_NodeAccess", "TreeNode:" + tv.Text + " iId:" + CStr(iId), "", 7, 1)
            Return Nothing
        End Try
    End Function
End Class
