''' <summary>
''' Creates or edits one row of a tree-structured table through clsTelsaFramWork. The first
''' constructor prepares a new row under a given master with a fresh GUID, and MasterIsValidData may
''' fill paired combo boxes with choices for its main pointer. The second constructor loads an
''' existing row by id. On Load the row's fields, its color pair and slash-joined paths from GetPath
''' are shown, and edit events set change flags. btnOK_Click copies the controls back into m_row,
''' then inserts it or runs only the flagged updates, leaving the outcome in m_bValid for callers of
''' ShowForm.
''' </summary>
Public Class frmNodeProperties
    Private g_DBMngTelsaFrameWork As DraleDor.clsTelsaFramWork
    ''' <summary>
    ''' Change flags, set by the control event handlers below, choose which update calls btnOK_Click
    ''' makes for an existing row.
    ''' </summary>
    Dim m_bDataChange As Boolean = False
    Dim m_bOrderChange As Boolean = False
    Dim m_bNoActiveChange As Boolean = False
    ''' <summary>
    ''' Unlike the other flags this starts True, so for an existing row the is-real-object update
    ''' runs on every OK even if the checkbox was never touched.
    ''' </summary>
    Dim m_bIsRealObjectChange As Boolean = True
    Dim m_row As New DraleDor.clsTelsaFramWork.clsRow
    Dim m_strConnection As String = ""
    ''' <summary>
    ''' Read by the caller after ShowForm: False until OK is pressed, and False again when the order
    ''' text does not parse or any insert or update call returns False.
    ''' </summary>
    Public m_bValid As Boolean = False
    ''' <summary>
    ''' Set only by the new-row constructor; Load uses it to choose between the main pointer combo
    ''' boxes and the plain text box.
    ''' </summary>
    Dim m_bIsValidData As Boolean = False
    Dim m_mode As eMode = Nothing
    Dim m_strTableName As String
    Public Enum eMode
        eNew
        eExisted
    End Enum
    ''' <summary>
    ''' New-row mode: the row gets a generated id, the current time as its date text, the given
    ''' master and order, and starts as a real object.
    ''' </summary>
    Public Sub New(ByVal strConnection As String, ByVal strTableName As String, ByVal strMasterPointer As String, ByVal iOrder As Integer)
        InitializeComponent()
        m_mode = GarsaLia.frmNodeProperties.eMode.eNew
        Dim strError As String = ""
        m_strConnection = strConnection
        m_strTableName = strTableName
        g_DBMngTelsaFrameWork = New DraleDor.clsTelsaFramWork(strConnection)
        ' m_strTableName and g_DBMngTelsaFrameWork must already be set here, because
        ' MasterIsValidData reads both.
        m_bIsValidData = MasterIsValidData(strMasterPointer)
        m_row.m_strID = BRADATEC.clsGeneralTools.CreateGuid()
        m_row.m_strMasterPointer = strMasterPointer
        m_row.m_strDate = Now.ToString
        m_row.m_iOrder = iOrder
        m_row.m_bIsRealObject = True
    End Sub
    ''' <summary>
    ''' Edit mode: m_row is replaced by the stored row, and m_bIsValidData stays False, so Load
    ''' shows the main pointer as plain text.
    ''' </summary>
    Public Sub New(ByVal strConnection As String, ByVal strTableName As String, ByVal strId As String)
        InitializeComponent()
        m_mode = GarsaLia.frmNodeProperties.eMode.eExisted
        Dim strError As String = ""
        m_strConnection = strConnection
        m_strTableName = strTableName
        g_DBMngTelsaFrameWork = New DraleDor.clsTelsaFramWork(strConnection)
        m_row = g_DBMngTelsaFrameWork.GetRow(m_strTableName, strId, strError)
    End Sub
    ''' <summary>
    ''' Executes the master's property pointer and returns True for the first result row that passes
    ''' the fixed-id test below. It then executes that row and fills both combo boxes from the
    ''' results. A master with an empty property pointer gives False and leaves the combos empty.
    ''' </summary>
    Private Function MasterIsValidData(ByVal strMasterId As String) As Boolean
        Dim strError As String = ""
        Dim row As DraleDor.clsTelsaFramWork.clsRow
        row = g_DBMngTelsaFrameWork.GetRow(m_strTableName, strMasterId, strError)
        If row.m_strPropertyPointer.Length = 0 Then
            Return False
        End If
        Dim inputs As New System.Collections.ObjectModel.Collection(Of ZennoLin.sTelsaFrameWorkInputs) From {
            New ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eExecuteID, row.m_strPropertyPointer, "")
        }
        Dim result As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow) = Globals.g_TelsaFrameWork.MainFunc(inputs, Nothing)
        Dim bIsValidData As Boolean = False
        For i = 0 To result.Count - 1
            Dim r As DraleDor.clsTelsaFramWork.clsRow
            r = g_DBMngTelsaFrameWork.GetRow(m_strTableName, result(i).m_strId, strError)
            If ((r.m_strID.ToLower = "4156d18a-7b77-4126-bf09-b79cfc543453".ToLower) Or (r.m_strMainPointer.ToLower = "4156d18a-7b77-4126-bf09-b79cfc543453".ToLower) And r.m_bIsRealObject) Then
                bIsValidData = True
                inputs.Clear()
                inputs.Add(New ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.eExecuteID, result(i).m_strId, ""))
                Dim result2 As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow) = Globals.g_TelsaFrameWork.MainFunc(inputs, Nothing)
                For j = 0 To result2.Count - 1
                    ' Both lists get one entry per result row in the same order, so an index in
                    ' one names the same row in the other;
                    ' cmbBoxMainPointerData_SelectedIndexChanged depends on this.
                    Me.cmbBoxMainPointerId.Items.Add(result2(j).m_strId)
                    Me.cmbBoxMainPointerData.Items.Add(result2(j).m_strData)
                Next
                ' Selecting index 0 raises SelectedIndexChanged on the data combo, which copies
                ' the first id into m_row.m_strMainPointer.
                If result2.Count > 0 Then
                    Me.cmbBoxMainPointerId.SelectedIndex = 0
                    Me.cmbBoxMainPointerData.SelectedIndex = 0
                End If
                Exit For
            End If
        Next
        Return bIsValidData
    End Function
    ''' <summary>
    ''' Blocks in ShowDialog until the form closes and returns the id even when the dialog was
    ''' closed without OK, so callers should check m_bValid.
    ''' </summary>
    Public Function ShowForm() As String
        Me.ShowDialog()
        Return m_row.m_strID
    End Function
    Private Sub frmNodeProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.txtBoxID.Text = m_row.m_strID
        Me.txtBoxData.Text = m_row.m_strData
        Me.txtBoxDate.Text = m_row.m_strDate

        Me.txtBoxMasterPointer.Text = m_row.m_strMasterPointer
        Me.txtBoxPropertyPointer.Text = m_row.m_strPropertyPointer

        ' With combo choices the row is marked not real and its data mirrors the selected combo
        ' entry; otherwise the stored main pointer is shown as editable text. The id combo stays
        ' hidden in both cases.
        If (m_bIsValidData) Then
            Me.cmbBoxMainPointerId.Visible = False
            Me.cmbBoxMainPointerData.Visible = True
            Me.txtBoxMainPointer.Visible = False
            m_row.m_bIsRealObject = False
            Me.txtBoxData.Text = Me.cmbBoxMainPointerData.Text
        Else
            Me.cmbBoxMainPointerId.Visible = False
            Me.cmbBoxMainPointerData.Visible = False
            Me.txtBoxMainPointer.Visible = True
            Me.txtBoxMainPointer.Text = m_row.m_strMainPointer
        End If
        Me.txtBoxOrder.Text = m_row.m_iOrder
        Me.chBoxNoActive.Checked = m_row.m_bNoActive
        Me.chBoxIsRealObject.Checked = m_row.m_bIsRealObject
        ' The stored color enum for this row is mapped by GetColor to the two panel colors.
        Dim objMainClass = New ZennoLin.MainClass(m_strConnection)
        Dim tmpStruct As New Globals.structColor
        tmpStruct = GetColor(objMainClass.GetColor(m_strTableName, m_row.m_strID))
        Me.pnlColor1.BackColor = tmpStruct.m_Color1
        Me.pnlColor2.BackColor = tmpStruct.m_Color2
        ' Data is editable only while the row has no main pointer; when the combo handler has set
        ' one, the data box is locked.
        Me.txtBoxData.Enabled = (m_row.m_strMainPointer.Length = 0)
        Me.txtBoxMasterPointerPath.Text = GetPath(m_row.m_strID)
        Me.txtBoxPropertyPointerPath.Text = GetPath(m_row.m_strPropertyPointer)
        Me.txtBoxMainPointerPath.Text = GetPath(m_row.m_strMainPointer)
    End Sub
    ''' <summary>
    ''' Walks master pointers upward from strId, putting each ancestor's data in front. For example,
    ''' row C under B under root A gives A/B/C. Empty data shows as "-", an empty id returns "-"
    ''' alone, and the loop ends only at a row whose master pointer is empty.
    ''' </summary>
    Private Function GetPath(ByVal strId As String) As String
        If strId.Length = 0 Then Return "-"
        Dim strError As String = ""
        Dim strReturn As String = ""
        Dim rowTmp As New DraleDor.clsTelsaFramWork.clsRow
        rowTmp = g_DBMngTelsaFrameWork.GetRow(m_strTableName, strId, strError)
        strReturn = IIf(rowTmp.m_strData.Length <> 0, rowTmp.m_strData, "-")
        Do While rowTmp.m_strMasterPointer.Length <> 0
            rowTmp = g_DBMngTelsaFrameWork.GetRow(m_strTableName, rowTmp.m_strMasterPointer, strError)
            strReturn = IIf(rowTmp.m_strData.Length <> 0, rowTmp.m_strData, "-") + "/" + strReturn
        Loop
        Return strReturn
    End Function
    ''' <summary>
    ''' Plain colors fill m_Color1 and leave m_Color2 transparent. Yellow puts Gold in m_Color2, and
    ''' the Disable values put the color in m_Color2 over a LightGray m_Color1. Any other value
    ''' returns the structure's default colors.
    ''' </summary>
    Friend Shared Function GetColor(ByVal c As ZennoLin.eColor) As Globals.structColor
        Dim tmpColor As New Globals.structColor
        Select Case c
            Case ZennoLin.eColor.Black
                tmpColor.m_Color1 = Color.Black
                tmpColor.m_Color2 = Color.Transparent

            Case ZennoLin.eColor.Blue
                tmpColor.m_Color1 = Color.Blue
                tmpColor.m_Color2 = Color.Transparent

            Case ZennoLin.eColor.Green
                tmpColor.m_Color1 = Color.Green
                tmpColor.m_Color2 = Color.Transparent

            Case ZennoLin.eColor.Red
                tmpColor.m_Color1 = Color.Red
                tmpColor.m_Color2 = Color.Transparent

            Case ZennoLin.eColor.Yellow
                tmpColor.m_Color2 = Color.Gold
                tmpColor.m_Color1 = Color.Transparent

            Case ZennoLin.eColor.DisableBlack
                tmpColor.m_Color2 = Color.Black
                tmpColor.m_Color1 = Color.LightGray

            Case ZennoLin.eColor.DisableBlue
                tmpColor.m_Color2 = Color.Blue
                tmpColor.m_Color1 = Color.LightGray

            Case ZennoLin.eColor.DisableGreen
                tmpColor.m_Color2 = Color.Green
                tmpColor.m_Color1 = Color.LightGray

            Case ZennoLin.eColor.DisableRed
                tmpColor.m_Color2 = Color.Red
                tmpColor.m_Color1 = Color.LightGray

            Case ZennoLin.eColor.DisableYellow
                tmpColor.m_Color2 = Color.Gold
                tmpColor.m_Color1 = Color.LightGray

        End Select
        Return tmpColor
    End Function
    ''' <summary>
    ''' Copies every control back into m_row before saving, so the stored row reflects the form
    ''' rather than the values loaded at open.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        m_bValid = True
        Dim strError As String = ""
        m_row.m_strID = Me.txtBoxID.Text
        m_row.m_strData = Me.txtBoxData.Text
        m_row.m_strDate = Me.txtBoxDate.Text

        m_row.m_strMasterPointer = Me.txtBoxMasterPointer.Text
        m_row.m_strPropertyPointer = Me.txtBoxPropertyPointer.Text
        m_row.m_strMainPointer = Me.txtBoxMainPointer.Text
        Try
            ' On a parse failure nothing is saved and the dialog stays open.
            m_row.m_iOrder = Integer.Parse(Me.txtBoxOrder.Text)
        Catch ex As Exception
            MsgBox("Please enter integer for show order.")
            m_bValid = False
            Exit Sub
        End Try
        m_row.m_bNoActive = Me.chBoxNoActive.Checked
        m_row.m_bIsRealObject = Me.chBoxIsRealObject.Checked

        ' A new row is inserted whole. An existing row gets one update call per set flag, and the
        ' And keeps m_bValid False once any call fails, while later calls still run.
        If (m_mode = eMode.eNew) Then
            m_bValid = g_DBMngTelsaFrameWork.InsertIntoTelsaFrameWork(m_strTableName, m_row, strError)
        Else
            If (m_bDataChange) Then
                m_bValid = m_bValid And g_DBMngTelsaFrameWork.UpdateDataTelsaFrameWork(m_strTableName, m_row, strError)
                If strError.Length <> 0 Then
                    MsgBox(strError)
                End If
            End If
            If (m_bOrderChange) Then
                m_bValid = m_bValid And g_DBMngTelsaFrameWork.UpdateOrderTelsaFrameWork(m_strTableName, m_row, strError)
                If strError.Length <> 0 Then
                    MsgBox(strError)
                End If
            End If
            If (m_bNoActiveChange) Then
                m_bValid = m_bValid And g_DBMngTelsaFrameWork.UpdatenoActiveTelsaFrameWork(m_strTableName, m_row, strError)
                If strError.Length <> 0 Then
                    MsgBox(strError)
                End If
            End If
            If (m_bIsRealObjectChange) Then
                m_bValid = m_bValid And g_DBMngTelsaFrameWork.UpdateIsRealObjectlsaFrameWork(m_strTableName, m_row, strError)
                If strError.Length <> 0 Then
                    MsgBox(strError)
                End If
            End If
        End If
        ' Closing a dialog only hides it, so ShowForm returns while m_row still holds the saved values.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Load's own assignments to txtBoxData, txtBoxOrder and the checkboxes can raise these events,
    ''' so a flag can be True before the user edits anything.
    ''' </summary>
    Private Sub txtBoxData_TextChanged(sender As Object, e As EventArgs) Handles txtBoxData.TextChanged
        m_bDataChange = True
    End Sub
    Private Sub txtBoxOrder_TextChanged(sender As Object, e As EventArgs) Handles txtBoxOrder.TextChanged
        m_bOrderChange = True
    End Sub
    Private Sub chBoxNoActive_CheckedChanged(sender As Object, e As EventArgs) Handles chBoxNoActive.CheckedChanged
        m_bNoActiveChange = True
    End Sub

    Private Sub chBoxIsRealObject_CheckedChanged(sender As Object, e As EventArgs) Handles chBoxIsRealObject.CheckedChanged
        m_bIsRealObjectChange = True
    End Sub

    ''' <summary>
    ''' Keeps the hidden id combo on the same index as the visible data combo, then stores that id
    ''' as the main pointer and copies the chosen data into txtBoxData.
    ''' </summary>
    Private Sub cmbBoxMainPointerData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxMainPointerData.SelectedIndexChanged
        Me.cmbBoxMainPointerId.SelectedIndex = Me.cmbBoxMainPointerData.SelectedIndex
        Me.txtBoxMainPointer.Text = Me.cmbBoxMainPointerId.Text
        m_row.m_strMainPointer = Me.txtBoxMainPointer.Text
        Me.txtBoxData.Text = Me.cmbBoxMainPointerData.Text
    End Sub
End Class
