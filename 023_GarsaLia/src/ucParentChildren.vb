' Lists the rows related to one selected node of one table. The refresh handler reads the radio
' buttons to pick a direction (parents or children) and a relation kind (master/detail,
' main/virtual or property). It runs one framework command for m_strSelectedNodeId against
' m_strTableName, re-reads each returned row and writes one line per row into the text box. What
' each line shows depends on the row's color. The relation-kind handlers enable and check a
' different set of color check boxes for each kind.
Option Strict Off
Option Explicit On

Imports DraleDor
Imports DraleDor.clsTelsaFramWork
Imports ZennoLin


Public Class ucParentChildren
    ''' <summary>
    ''' Id of the node whose relatives are queried; Query sends it as the command's node argument.
    ''' </summary>
    Public m_strSelectedNodeId As String = ""
    ''' <summary>
    ''' Table used for every GetRow and GetColor call in this control.
    ''' </summary>
    Public m_strTableName As String = ""


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Parent"

    ''' <summary>
    ''' Walks up the master pointers starting at strId, putting each ancestor's data in front with a
    ''' slash; a row with empty data shows as "-". Example: row C (data "c") has master B (data
    ''' "b"), whose master A has empty data and no master pointer, giving "-/b/c". An empty id
    ''' returns "-" without a lookup.
    ''' </summary>
    Friend Function GetPathFromMaster2Detail(ByVal strId As String) As String
        If strId.Length = 0 Then
            Return "-"
        End If

        Dim strTemp As String = ""
        Dim strResult As String = ""
        Dim r As New clsRow
        r = g_DBMngTelsaFrameWork.GetRow(m_strTableName, strId, strTemp)
        strResult = IIf(r.m_strData.Length <> 0, r.m_strData, "-")

        ' The walk stops only at a row whose master pointer is empty.
        Do While r.m_strMasterPointer.Length <> 0
            r = g_DBMngTelsaFrameWork.GetRow(m_strTableName, r.m_strMasterPointer, strTemp)
            strResult = IIf(r.m_strData.Length <> 0, r.m_strData, "-") & "/" & strResult
        Loop
        Return strResult
    End Function

    Private Function MakeCompleteString(ByVal row As clsRow) As String
        Dim result As String = ""

        ' Colors that are plain or extra-detail, and also blue and green, show the row's own data.
        ' Virtual colors and both red colors show the master path of the row named by the property
        ' pointer, except the green virtual colors, which use the main pointer. Any color not
        ' matched here leaves an empty line.
        Select Case g_TelsaFrameWork.GetColor(m_strTableName, row.m_strID)
            Case eColor.clrBlack
                result = row.m_strData
            Case eColor.clrBlack_extraDetail
                result = row.m_strData
            Case eColor.clrBlack_virtual
                result = GetPathFromMaster2Detail(row.m_strPropertyPointer)
            Case eColor.clrBlack_extraDetail_virtual
                result = GetPathFromMaster2Detail(row.m_strPropertyPointer)
            Case eColor.clrBlue
                result = row.m_strData
            Case eColor.clrGreen
                result = row.m_strData
            Case eColor.clrGreen_virtual
                result = GetPathFromMaster2Detail(row.m_strMainPointer)
            Case eColor.clrGreen_extraDetail_virtual
                result = GetPathFromMaster2Detail(row.m_strMainPointer)
            Case eColor.clrRed_virtual
                result = GetPathFromMaster2Detail(row.m_strPropertyPointer)
            Case eColor.clrRed
                result = GetPathFromMaster2Detail(row.m_strPropertyPointer)
        End Select
        Return result
    End Function

    Private Sub btnRefreshParentChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        Dim lstParentChildren As New List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Me.txtBoxList.Text = ""
        ' Children takes priority; Parent is tested only when Children is off. If no direction or
        ' relation kind is checked, the list stays empty and the box is left blank.
        If rbtnChildren.Checked Then
            If rbtnMasterDetail.Checked Then
                lstParentChildren = LoadChildrenMaster()
            ElseIf rbtnMainVirtual.Checked Then
                lstParentChildren = LoadChildrenMain()
            ElseIf rbtnProperty.Checked Then
                lstParentChildren = LoadChildrenProperty()
            End If
        Else
            If rbtnParent.Checked Then
                If rbtnMasterDetail.Checked Then
                    lstParentChildren = LoadParentMaster()
                ElseIf rbtnMainVirtual.Checked Then
                    lstParentChildren = LoadParentMain()
                ElseIf rbtnProperty.Checked Then
                    lstParentChildren = LoadParentProperty()
                End If
            End If
        End If

        Dim r As New clsRow
        Dim strtemp As String = ""
        ' Each result is looked up again by its m_strId to get a full clsRow for
        ' MakeCompleteString.
        For i As Integer = 0 To lstParentChildren.Count - 1
            r = g_DBMngTelsaFrameWork.GetRow(m_strTableName, lstParentChildren(i).m_strId, strtemp)
            Me.txtBoxList.Text = Me.txtBoxList.Text & MakeCompleteString(r) & ControlChars.NewLine
        Next
        Me.Cursor = Cursors.Default

    End Sub

    Private Function LoadChildrenMaster() As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return Query(eCommandType.DETAIL_OF)

    End Function

    Private Function LoadChildrenProperty() As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return Query(eCommandType.WITH_PROPERTY)

    End Function

    Private Function LoadChildrenMain() As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return Query(eCommandType.VIRTUALS_OF)

    End Function

    Private Function LoadParentMaster() As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return Query(eCommandType.MASTER_OF)

    End Function

    Private Function LoadParentProperty() As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return Query(eCommandType.PROPERTY_OF)

    End Function

    Private Function LoadParentMain() As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return Query(eCommandType.MAIN_OF)

    End Function

    ''' <summary>
    ''' Wraps the command in a one-item input collection holding the selected node id and an empty
    ''' third argument, and passes Nothing as the second argument of MainFunc.
    ''' </summary>
    Private Function Query(ByVal c As eCommandType) As List(Of clsSharedColumnTelsaFrameWork_CacheRow)
        Return g_TelsaFrameWork.MainFunc(New System.Collections.ObjectModel.Collection(Of sTelsaFrameWorkInputs) From {New sTelsaFrameWorkInputs(c, m_strSelectedNodeId, "")}, Nothing)
    End Function

    ''' <summary>
    ''' None of the three handlers tests Checked, so each one also runs when its button becomes
    ''' unchecked. Master/detail turns on all five colors.
    ''' </summary>
    Private Sub rbtnParentChildren_MasterDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnMasterDetail.CheckedChanged
        chBoxBlack.Enabled = True
        chBoxBlack.Checked = True
        chBoxBlue.Enabled = True
        chBoxBlue.Checked = True
        chBoxGreen.Enabled = True
        chBoxGreen.Checked = True
        chBoxRed.Enabled = True
        chBoxRed.Checked = True
        chBoxGold.Enabled = True
        chBoxGold.Checked = True
    End Sub

    ''' <summary>
    ''' The property relation turns off green and gold and keeps black, blue and red.
    ''' </summary>
    Private Sub rbtnProperty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnProperty.CheckedChanged
        chBoxBlack.Enabled = True
        chBoxBlack.Checked = True
        chBoxBlue.Enabled = True
        chBoxBlue.Checked = True
        chBoxGreen.Enabled = False
        chBoxGreen.Checked = False
        chBoxRed.Enabled = True
        chBoxRed.Checked = True
        chBoxGold.Enabled = False
        chBoxGold.Checked = False
    End Sub

    ''' <summary>
    ''' The main/virtual relation turns off blue and red and keeps black, green and gold.
    ''' </summary>
    Private Sub rbtnMainVirtual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnMainVirtual.CheckedChanged
        chBoxBlack.Enabled = True
        chBoxBlack.Checked = True
        chBoxBlue.Enabled = False
        chBoxBlue.Checked = False
        chBoxGreen.Enabled = True
        chBoxGreen.Checked = True
        chBoxRed.Enabled = False
        chBoxRed.Checked = False
        chBoxGold.Enabled = True
        chBoxGold.Checked = True
    End Sub


#End Region

End Class
