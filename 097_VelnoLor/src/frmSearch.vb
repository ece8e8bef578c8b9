''' <summary>
''' Collects search criteria on a form and turns them into a filter text of conditions joined by "
''' and ", left in m_strSearch when the form closes. The constructor copies the parallel user-name
''' and user-id lists, and Load checks the default boxes and fills the tree through
''' DalteZa.clsCartabl. The checkbox handlers keep chBoxAll in step with the six status boxes and
''' make chBoxRequest control the user filter. Each name combo is paired by index with a hidden id
''' combo, so the id text read by btnSearch_Click matches the chosen name. The two lookup buttons
''' query the database by name substring and refill those pairs.
''' </summary>
Public Class frmSearch

    ''' <summary>
    ''' Stays as it is unless btnSearch_Click builds at least one condition; Cancel never changes
    ''' it.
    ''' </summary>
    Public m_strSearch As String = ""
    Private m_strConnectionString As String
    Private m_iUserId As Integer
    Private m_strUserAccess As String

    ''' <summary>
    ''' cmbUName and cmbUId are read as parallel lists: both are indexed up to cmbUName's count, so
    ''' cmbUId needs at least as many items.
    ''' </summary>
    Public Sub New(ByVal strConnectionString As String, _
                   ByVal iUserId As Integer, _
                   ByVal strUserAccess As String, _
                   ByVal cmbUName As ComboBox, _
                   ByVal cmbUId As ComboBox _
                   )

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        For i As Integer = 0 To cmbUName.Items.Count - 1
            cmbBoxUsersName.Items.Add(cmbUName.Items.Item(i))
            cmbBoxUserId.Items.Add(cmbUId.Items.Item(i))
        Next

        m_strConnectionString = strConnectionString
        m_iUserId = iUserId
        m_strUserAccess = strUserAccess

    End Sub

    Private Sub LoadCartable()
        Dim objCS As New DalteZa.clsCartabl
        ' InStr returns 0 when the access text lacks "~bFullAccess|3", so the current user id is
        ' passed; if the text contains it, -1 is passed instead. IIf returns Object, hence CInt.
        objCS.Fill_tvCartabl(CInt(IIf(InStr(m_strUserAccess, "~bFullAccess|3") = 0, m_iUserId, -1)), m_strConnectionString, tvCartabl)
    End Sub

    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If these differ from their designer values, the change runs their handlers: chBoxAll
        ' checks all six status boxes, and chBoxRequest checks chBoxAllUser, which leaves the
        ' user-name combo disabled.
        chBoxAll.Checked = True
        chBoxRequest.Checked = True

        Call LoadCartable()

    End Sub

    ''' <summary>
    ''' Only checking cascades; unchecking All leaves the six boxes alone. The boxes' handlers act
    ''' only when cleared, so setting them True here does not loop back.
    ''' </summary>
    Private Sub chBoxAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxAll.CheckedChanged
        If chBoxAll.Checked Then
            chBoxAlarm.Checked = chBoxAll.Checked
            chBoxNotAlarm.Checked = chBoxAll.Checked

            chBoxFinished.Checked = chBoxAll.Checked
            chBoxNotFinished.Checked = chBoxAll.Checked

            chBoxDelete.Checked = chBoxAll.Checked
            chBoxNotDelete.Checked = chBoxAll.Checked

        End If
    End Sub

    ''' <summary>
    ''' Clearing any single status box clears All, so btnSearch_Click applies the individual status
    ''' filters; re-checking the box does not re-check All.
    ''' </summary>
    Private Sub chBoxAlarm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxAlarm.CheckedChanged
        If chBoxAlarm.Checked = False Then
            chBoxAll.Checked = chBoxAlarm.Checked
        End If
    End Sub

    Private Sub chBoxFinished_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxFinished.CheckedChanged
        If chBoxFinished.Checked = False Then
            chBoxAll.Checked = chBoxFinished.Checked
        End If
    End Sub

    Private Sub chBoxDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxDelete.CheckedChanged
        If chBoxDelete.Checked = False Then
            chBoxAll.Checked = chBoxDelete.Checked
        End If
    End Sub

    Private Sub chBoxNotAlarm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxNotAlarm.CheckedChanged
        If chBoxNotAlarm.Checked = False Then
            chBoxAll.Checked = chBoxNotAlarm.Checked
        End If
    End Sub

    Private Sub chBoxNotFinished_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxNotFinished.CheckedChanged
        If chBoxNotFinished.Checked = False Then
            chBoxAll.Checked = chBoxNotFinished.Checked
        End If
    End Sub

    Private Sub chBoxNotDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxNotDelete.CheckedChanged
        If chBoxNotDelete.Checked = False Then
            chBoxAll.Checked = chBoxNotDelete.Checked
        End If
    End Sub

    Private Sub chBoxRequest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxRequest.CheckedChanged

        If chBoxRequest.Checked = False Then
            chBoxAll.Checked = chBoxRequest.Checked
        End If

        chBoxAllUser.Enabled = chBoxRequest.Checked
        cmbBoxUsersName.Enabled = chBoxRequest.Checked
        chBoxAllUser.Checked = chBoxRequest.Checked

    End Sub

    Private Sub chBoxAllUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBoxAllUser.CheckedChanged
        ' The name combo is usable only when requests are included and the all-users box is clear.
        cmbBoxUsersName.Enabled = (chBoxAllUser.Checked = False) And (chBoxRequest.Checked = True)
    End Sub

    Private Sub cmbBoxUsersName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBoxUsersName.SelectedIndexChanged
        ' Keeps the id combo on the same row, so cmbBoxUserId.Text is the id of the shown name.
        cmbBoxUserId.SelectedIndex = cmbBoxUsersName.SelectedIndex
    End Sub


    Private Sub tvCartabl_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCartabl.AfterSelect
        ' The Tag of the selected node becomes the value compared with W.iCartablId in
        ' btnSearch_Click.
        txtBoxCartabl.Text = tvCartabl.SelectedNode.FullPath
        txtBoxCartabl.Tag = tvCartabl.SelectedNode.Tag.ToString
    End Sub

    ''' <summary>
    ''' Each block appends " and " only if something is already there, so conditions can be added or
    ''' removed independently. Example: requests and all users checked, user 5, no dates, All
    ''' checked gives " (w.iUserId = 5 or w.iPId = 5) ".
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim strSearch As String = ""

        If chBoxRequest.Checked = True Then
            If chBoxAllUser.Checked = True Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " (w.iUserId = " & m_iUserId.ToString & " or w.iPId = " & m_iUserId.ToString & ") "
            Else
                If strSearch.Length > 0 Then strSearch += " and "
                ' The current user's condition is kept, and the chosen user's condition is ANDed
                ' onto it rather than replacing it.
                strSearch += " (w.iUserId = " & m_iUserId.ToString & " or w.iPId = " & m_iUserId.ToString & ") "
                If cmbBoxUserId.Text.Length > 0 Then strSearch += " and (w.iUserId = " & cmbBoxUserId.Text & " or w.iPId = " & cmbBoxUserId.Text & ") "
            End If

        End If

        ' Both bounds are optional and grouped in one parenthesis; they are compared with
        ' W.chWorkDate as quoted text taken from the pickers' Text.
        Dim strDateSearch As String = ""
        If dateFrom.IsNull = False Then
            strDateSearch += " W.chWorkDate >= '" & dateFrom.Text.Replace("'", "''") & "' "
        End If

        If dateTo.IsNull = False Then
            If strDateSearch.Length > 0 Then strDateSearch += " and "
            strDateSearch += " W.chWorkDate <= '" & dateTo.Text.Replace("'", "''") & "' "
        End If

        If strDateSearch.Length > 0 Then
            If strSearch.Length > 0 Then strSearch += " and "
            strSearch += " ( " & strDateSearch & " ) "
        End If

        ' With All checked no status condition is added. Otherwise each pair adds a condition only
        ' when exactly one of its boxes is checked; both or neither add nothing. Example: Alarm
        ' checked, NotAlarm clear adds " W.chAlarmDate <> '' ".
        If chBoxAll.Checked = True Then

        Else
            If chBoxAlarm.Checked = True And chBoxNotAlarm.Checked = False Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " W.chAlarmDate <> '' "
            End If

            If chBoxNotAlarm.Checked = True And chBoxAlarm.Checked = False Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " W.chAlarmDate = '' "
            End If

            If chBoxFinished.Checked = True And chBoxNotFinished.Checked = False Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " W.bFinish = 1 "
            End If

            If chBoxNotFinished.Checked = True And chBoxFinished.Checked = False Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " W.bFinish = 0 "
            End If

            If chBoxDelete.Checked = True And chBoxNotDelete.Checked = False Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " W.bDelete = 1 "
            End If

            If chBoxNotDelete.Checked = True And chBoxDelete.Checked = False Then
                If strSearch.Length > 0 Then strSearch += " and "
                strSearch += " W.bDelete = 0 "
            End If
        End If

        ' Requires both the path text and a Tag, which only a tree selection sets.
        If Me.txtBoxCartabl.Text.Length > 0 And Me.txtBoxCartabl.Tag IsNot Nothing Then
            If strSearch.Length > 0 Then strSearch += " and "
            strSearch += " W.iCartablId = " & Me.txtBoxCartabl.Tag.ToString
        End If

        If Me.txtBoxSerialNumber.Text.Length > 0 Then
            If strSearch.Length > 0 Then strSearch += " and "
            ' Percent signs on both sides make this a substring match; single quotes are doubled
            ' so they stay inside the literal.
            strSearch += " W.SerialNumber like '%" & Me.txtBoxSerialNumber.Text.Replace("'", "''") & "%'"
        End If

        ' The id comes from the index-paired id combo, so a product must be picked from the
        ' looked-up list to have an id.
        If Me.cmbBoxProductName.Text.Length > 0 And Me.cmbBoxProductId.Text.Length > 0 Then
            If strSearch.Length > 0 Then strSearch += " and "
            strSearch += " W.ProductId = " & Me.cmbBoxProductId.Text
        End If

        If Me.txtBoxDescription.Text.Length > 0 Then
            If strSearch.Length > 0 Then strSearch += " and "
            strSearch += " W.chDes like '%" & Me.txtBoxDescription.Text.Replace("'", "''") & "%' "
        End If

        If cmbBoxCompanyPersonName.Text.Length > 0 And cmbBoxCompanyPersonId.Text.Length > 0 Then
            If strSearch.Length > 0 Then strSearch += " and "
            strSearch += " w.iCPId=" & cmbBoxCompanyPersonId.Text
        End If

        ' An empty result leaves m_strSearch at its previous value.
        If strSearch.Length <> 0 Then
            m_strSearch = strSearch
        End If

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cmbBoxCompanyPersonName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxCompanyPersonName.SelectedIndexChanged
        cmbBoxCompanyPersonId.SelectedIndex = cmbBoxCompanyPersonName.SelectedIndex
    End Sub

    Private Sub btnSearchCompanyPerson_Click(sender As Object, e As EventArgs) Handles btnSearchCompanyPerson.Click
        If cmbBoxCompanyPersonName.Text.Length > 0 Then
            ' The name text is matched as a substring; both lists are cleared and refilled from
            ' the same rows in the same order, keeping their indexes aligned.
            Dim strSQL As String = "select chName, iId from [dbo].[tblIMS_CompanyPerson] where chName like '%" & cmbBoxCompanyPersonName.Text.Replace("'", "''") & "%'"
            Dim strErr As String = ""
            Dim dt As New DataTable
            Dim bRes As Boolean = BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, dt, strErr, "")
            ' On failure the lists are left as they were and strErr is not shown.
            If bRes = True And dt IsNot Nothing Then
                cmbBoxCompanyPersonId.Items.Clear()
                cmbBoxCompanyPersonName.Items.Clear()

                For i As Integer = 0 To dt.Rows.Count - 1
                    cmbBoxCompanyPersonId.Items.Add(dt.Rows(i)("iId").ToString)
                    cmbBoxCompanyPersonName.Items.Add(dt.Rows(i)("chName").ToString)
                Next

            End If

            ' Selects the first match in both combos so the id text is filled even without a user
            ' pick.
            If cmbBoxCompanyPersonName.Items.Count > 0 Then
                cmbBoxCompanyPersonName.SelectedIndex = 0
                cmbBoxCompanyPersonId.SelectedIndex = 0
            End If

        End If
    End Sub

    Private Sub cmbBoxProductName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxProductName.SelectedIndexChanged
        cmbBoxProductId.SelectedIndex = cmbBoxProductName.SelectedIndex
    End Sub

    Private Sub btnSearchProduct_Click(sender As Object, e As EventArgs) Handles btnSearchProduct.Click
        If cmbBoxProductName.Text.Length > 0 Then
            ' Same lookup as the company-person search, against the product table, refilling the
            ' product name and id pair.
            Dim strSQL As String = "select chName, iId from [dbo].[tblIMS_GroupComponentProduct] where chName like '%" & cmbBoxProductName.Text.Replace("'", "''") & "%'"
            Dim strErr As String = ""
            Dim dt As New DataTable
            Dim bRes As Boolean = BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strSQL, dt, strErr, "")
            If bRes = True And dt IsNot Nothing Then
                cmbBoxProductId.Items.Clear()
                cmbBoxProductName.Items.Clear()

                For i As Integer = 0 To dt.Rows.Count - 1
                    cmbBoxProductId.Items.Add(dt.Rows(i)("iId").ToString)
                    cmbBoxProductName.Items.Add(dt.Rows(i)("chName").ToString)
                Next

            End If

            If cmbBoxProductName.Items.Count > 0 Then
                cmbBoxProductName.SelectedIndex = 0
                cmbBoxProductId.SelectedIndex = 0
            End If

        End If
    End Sub
End Class
