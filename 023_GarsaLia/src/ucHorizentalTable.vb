''' <summary>
''' Collects column definitions for a horizontal table as rows in the dgvColumns grid. Picking a
''' command in cmbBoxCommand refills the column-type list and both id/data pickers. The id and data
''' stored through SetSelectedItem feed the first picker, and feed the second picker for some
''' commands. The Add button turns the current picks into a grid row, then clears the inputs and
''' rebuilds the lists. Until the grid holds a row, only TF_Id can be chosen as a type, and the
''' first picker offers no "Relative" entry.
''' </summary>
Public Class ucHorizentalTable
    ''' <summary>
    ''' Column positions in dgvColumns, matching the order of the first seven values AddRowInDGV
    ''' passes to Rows.Add.
    ''' </summary>
    Public Class eDgvColumn
        Public Const ColumnName As Integer = 0
        Public Const Id1IsRelative As Integer = 1
        Public Const Id1Id As Integer = 2
        Public Const Id1Data As Integer = 3
        Public Const Id2IsRelative As Integer = 4
        Public Const Id2Id As Integer = 5
        Public Const Id2Data As Integer = 6
    End Class
    ''' <summary>
    ''' Positions in cmbBoxColumnType, matching the order in which InitType adds its items.
    ''' </summary>
    Public Class eColumnType
        Public Const TF_Id As Integer = 0
        Public Const Data As Integer = 1
        Public Const Order As Integer = 2
        Public Const Bool As Integer = 3
    End Class
    ''' <summary>
    ''' Positions in cmbBoxCommand, compared directly against its SelectedIndex, so they must follow
    ''' the order of that box's items.
    ''' </summary>
    Public Class eCommand
        Public Const MainOf As Integer = 0
        Public Const MainsOf As Integer = 1
        Public Const VirtualOf As Integer = 2
        Public Const VirtualsOf As Integer = 3
        Public Const VirtualOfGreen As Integer = 4
        Public Const VirtualsOfGreen As Integer = 5
        Public Const VirtualOfGold As Integer = 6
        Public Const VirtualsOfGold As Integer = 7
        Public Const MasterOf As Integer = 8
        Public Const DetailsOf As Integer = 9
        Public Const PropertyOf As Integer = 10
        Public Const WithProperty As Integer = 11
        Public Const RelationOf As Integer = 12
        Public Const withRelation As Integer = 13
        Public Const MasterOfRelation As Integer = 14
        Public Const DetailOfRelation As Integer = 15
    End Class

    ''' <summary>
    ''' An empty id means InitId1 and InitId2 add no id entry, leaving only the fixed "Relative" or
    ''' blank entries.
    ''' </summary>
    Private m_strSelectedId As String = ""
    Private m_strSelectedData As String = ""

    Private Sub btnAddColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddColumn.Click
        If txtBoxColumnName.Text.Length = 0 Then
            MsgBox("Please enter the column name!")
        Else
            ' Which index means "Relative" in the second data box depends on the command. The two
            ' relation commands build that list without a leading blank, so "Relative" is at 0.
            ' Every other command puts a blank at 0, so "Relative" is at 1. For example, with
            ' MasterOfRelation and index 0 chosen, the flag is True; with MainOf and index 0 (the
            ' blank) chosen, it is False.
            AddRowInDGV(txtBoxColumnName.Text, IIf(cmbBoxId1Data.SelectedIndex = 0, True, False), cmbBoxId1Id.Text, cmbBoxId1Data.Text, IIf(cmbBoxId2Data.SelectedIndex = If(cmbBoxCommand.SelectedIndex = eCommand.MasterOfRelation Or cmbBoxCommand.SelectedIndex = eCommand.DetailOfRelation, 0, 1), True, False), cmbBoxId2Id.Text, cmbBoxId2Data.Text, cmbBoxCommand.SelectedIndex, cmbBoxCommand.Text, cmbBoxColumnType.SelectedIndex, cmbBoxColumnType.Text)
            ' Runs after the row is added, so InitType and InitId1 see the larger RowCount and
            ' start offering more than TF_Id and the plain id.
            NewColumn()
        End If

    End Sub

    Private Sub SetSelectedItem(ByVal strSelectedId As String, ByVal strSelectedData As String)
        m_strSelectedId = strSelectedId
        m_strSelectedData = strSelectedData
    End Sub
    ''' <summary>
    ''' Clears the name and every picker, then goes back to the first command so the lists are
    ''' filled again for the next column.
    ''' </summary>
    Private Sub NewColumn()
        txtBoxColumnName.Text = ""
        cmbBoxColumnType.Items.Clear()

        cmbBoxId1Id.Items.Clear()
        cmbBoxId1Data.Items.Clear()
        cmbBoxId2Id.Items.Clear()
        cmbBoxId2Data.Items.Clear()
        ' Setting the index it already has raises no change, so the lists are refilled here.
        If cmbBoxCommand.SelectedIndex = 0 Then cmbBoxCommand_SelectedIndexChanged(cmbBoxCommand, EventArgs.Empty) Else cmbBoxCommand.SelectedIndex = 0
    End Sub
    Private Sub AddRowInDGV(ByVal strColumnName As String, ByVal bId1IsRelative As Boolean, ByVal strId1Id As String, ByVal strId1Data As String, ByVal bId2IsRelative As Boolean, ByVal strId2Id As String, ByVal strId2Data As String, ByVal iCommandIndex As Integer, ByVal strCommand As String, ByVal iTypeIndex As Integer, ByVal strType As String)
        dgvColumns.Rows.Add(strColumnName, bId1IsRelative, strId1Id, strId1Data, bId2IsRelative, strId2Id, strId2Data, strCommand, strType)
    End Sub
    ''' <summary>
    ''' TF_Id is always the first choice. Data and Order appear only after the grid holds a row.
    ''' Bool also needs the command to be WithProperty or withRelation.
    ''' </summary>
    Private Sub InitType()
        cmbBoxColumnType.Items.Clear()
        cmbBoxColumnType.Items.Add("TF_Id")
        If dgvColumns.RowCount > 0 Then
            cmbBoxColumnType.Items.Add("Data")
            cmbBoxColumnType.Items.Add("Order")
            If cmbBoxCommand.SelectedIndex = eCommand.WithProperty Or cmbBoxCommand.SelectedIndex = eCommand.withRelation Then
                cmbBoxColumnType.Items.Add("Bool")
            End If

        End If
        cmbBoxColumnType.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' "Relative" comes first only when bRelative is set and the grid already holds a row, so for
    ''' the first column the only entry is the stored id, if there is one. With no rows and an empty
    ''' id, both lists stay empty and nothing is selected.
    ''' </summary>
    Private Sub InitId1(ByVal bRelative As Boolean, ByVal strId As String, ByVal strData As String)
        cmbBoxId1Id.Items.Clear()
        cmbBoxId1Data.Items.Clear()
        If dgvColumns.RowCount > 0 Then
            If bRelative Then
                cmbBoxId1Id.Items.Add("Relative")
                cmbBoxId1Data.Items.Add("Relative")
            End If

        End If
        If strId.Length > 0 Then
            cmbBoxId1Id.Items.Add(strId)
            cmbBoxId1Data.Items.Add(strData)
        End If
        If cmbBoxId1Id.Items.Count > 0 Then cmbBoxId1Id.SelectedIndex = 0
        If cmbBoxId1Data.Items.Count > 0 Then cmbBoxId1Data.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' The optional blank comes first, then "Relative", then the id, so index 0 is the blank when
    ''' bNull is set and "Relative" otherwise.
    ''' </summary>
    Private Sub InitId2(ByVal bNull As Boolean, ByVal bRelative As Boolean, ByVal strId As String, ByVal strData As String)
        cmbBoxId2Id.Items.Clear()
        cmbBoxId2Data.Items.Clear()
        If bNull Then
            cmbBoxId2Id.Items.Add("")
            cmbBoxId2Data.Items.Add("")
        End If
        If bRelative Then
            cmbBoxId2Id.Items.Add("Relative")
            cmbBoxId2Data.Items.Add("Relative")
        End If
        If strId.Length > 0 Then
            cmbBoxId2Id.Items.Add(strId)
            cmbBoxId2Data.Items.Add(strData)
        End If

        ' Every call in the command handler passes bRelative as True, so the list holds at least
        ' one item when this selection is made.
        cmbBoxId2Id.SelectedIndex = 0
        cmbBoxId2Data.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' InitType reads cmbBoxCommand.SelectedIndex, so it has to run here, after the new command is
    ''' set. Only WithProperty, withRelation and the two relation commands put the stored id into
    ''' the second picker. The relation commands also leave out the blank entry, so the second slot
    ''' can't be left empty.
    ''' </summary>
    Private Sub cmbBoxCommand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBoxCommand.SelectedIndexChanged
        InitId1(True, m_strSelectedId, m_strSelectedData)
        InitType()
        Select Case cmbBoxCommand.SelectedIndex
            Case eCommand.MainOf
                InitId2(True, True, "", "")

            Case eCommand.MainsOf
                InitId2(True, True, "", "")

            Case eCommand.VirtualOf
                InitId2(True, True, "", "")

            Case eCommand.VirtualsOf
                InitId2(True, True, "", "")

            Case eCommand.VirtualOfGreen
                InitId2(True, True, "", "")

            Case eCommand.VirtualsOfGreen
                InitId2(True, True, "", "")

            Case eCommand.VirtualOfGold
                InitId2(True, True, "", "")

            Case eCommand.VirtualsOfGold
                InitId2(True, True, "", "")

            Case eCommand.MasterOf
                InitId2(True, True, "", "")

            Case eCommand.DetailsOf
                InitId2(True, True, "", "")

            Case eCommand.PropertyOf
                InitId2(True, True, "", "")

            Case eCommand.WithProperty
                InitId2(True, True, m_strSelectedId, m_strSelectedData)

            Case eCommand.RelationOf
                InitId2(True, True, "", "")

            Case eCommand.withRelation
                InitId2(True, True, m_strSelectedId, m_strSelectedData)

            Case eCommand.MasterOfRelation
                InitId2(False, True, m_strSelectedId, m_strSelectedData)

            Case eCommand.DetailOfRelation
                InitId2(False, True, m_strSelectedId, m_strSelectedData)

        End Select
    End Sub

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

    End Sub
End Class
