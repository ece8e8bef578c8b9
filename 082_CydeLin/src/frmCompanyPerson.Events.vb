Imports System.Data.SqlClient
Imports DalteZa

' The card's handlers that the designer's controls raise: the tree bases, loading the chosen row,
' the name/code combo pairs, company or person, the phone boxes, delete and ownership.
Partial Public Class frmCompanyPerson

    ''' <summary>
    ''' Builds tv on the chosen base: companies with their persons, companies under their job
    ''' group, type or city, creators and owners, the search result (dgNo), or persons without a
    ''' company. Header nodes are red with Tag 0, companies keep the default colour, persons are blue.
    ''' </summary>
    Private Sub cmbTBase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTBase.SelectedIndexChanged
        tv.BeginUpdate()
        tv.Nodes.Clear()
        Dim sWhere As String = " where P.bDelete=0 and P.iId>0 " & IIf(chkAllGroup.Checked, "", sGroupQuery)
        Select Case cmbTBase.SelectedIndex
            Case 0 : Fill_tv("''", sWhere & " and P.bC=1", True)
            Case 1 : Fill_tv("J.chDes", sWhere & " and P.bC=1", True)
            Case 2 : Fill_tv("P.iCType", sWhere & " and P.bC=1", True)
            Case 3 : Fill_tv("C.chDes", sWhere & " and P.bC=1", True)
            Case 4 : Fill_tv4()
            Case 5
                For Each r As DataGridViewRow In dgNo.Rows
                    Dim n As TreeNode = tv.Nodes.Add(Trim(r.Cells("نام").Value))
                    n.Tag = r.Cells("شماره").Value : n.ImageIndex = 0
                    If Not r.Cells("شرکت").Value Then n.ForeColor = Color.Blue
                Next
            Case 6 : Fill_tv("''", sWhere & " and P.bC=0 and P.iCId=0", False)
        End Select
        tv.EndUpdate()
    End Sub

    Private Sub Fill_tv(ByVal sHead As String, ByVal sWhere As String, ByVal bCompany As Boolean)
        Dim dt As New DataTable, sErr As String = ""
        Dim sFrom As String = " from tblIMS_CompanyPerson P left join tblIMS_City C on C.iCd=P.iCityCd left join tblIMS_CJobGroup J on J.iCd=P.iCJobGroupCd "
        If Not BRADATEC.clsGeneralTools.FillDataTable(sConnect, "select " & sHead & " H, P.iId, P.chName + ' ' + isnull(P.chPFName,'') N" & sFrom & sWhere & " order by H, N", dt, sErr, "") Then Exit Sub
        Dim aCompany As New Dictionary(Of Integer, TreeNode)
        Dim nHead As TreeNode = Nothing
        For Each r As DataRow In dt.Rows
            Dim nodes As TreeNodeCollection = tv.Nodes
            If sHead <> "''" Then
                Dim sH As String = r("H").ToString
                If sHead = "P.iCType" AndAlso Val(sH) >= 0 AndAlso Val(sH) < cmbCType.Items.Count Then sH = cmbCType.Items(Val(sH))
                If nHead Is Nothing OrElse nHead.Text <> sH Then
                    nHead = tv.Nodes.Add(sH) : nHead.Tag = 0 : nHead.ForeColor = Color.Red : nHead.ImageIndex = 5
                End If
                nodes = nHead.Nodes
            End If
            Dim n As TreeNode = nodes.Add(Trim(r("N"))) : n.Tag = r("iId") : n.ImageIndex = 0
            If bCompany Then aCompany(r("iId")) = n Else n.ForeColor = Color.Blue
        Next
        If Not bCompany OrElse aCompany.Count = 0 Then Exit Sub
        dt = New DataTable
        If Not BRADATEC.clsGeneralTools.FillDataTable(sConnect, "select P.iCId, P.iId, P.chName + ' ' + isnull(P.chPFName,'') N from tblIMS_CompanyPerson P where P.bDelete=0 and P.bC=0 and P.iCId in (" & Join(aCompany.Keys.Select(Function(k) CStr(k)).ToArray(), ",") & ") order by N", dt, sErr, "") Then Exit Sub
        For Each r As DataRow In dt.Rows
            Dim n As TreeNode = aCompany(r("iCId")).Nodes.Add(Trim(r("N"))) : n.Tag = r("iId") : n.ForeColor = Color.Blue : n.ImageIndex = 0
        Next
    End Sub

    ''' <summary>
    ''' Loads the card of the row chosen or clicked in dgNo (not while a search fills it, under the
    ''' wait cursor); the search result tree is built again from dgNo first.
    ''' </summary>
    Private Sub dgNo_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgNo.SelectionChanged, dgNo.CellClick
        If Me.Cursor Is Cursors.WaitCursor OrElse dgNo.CurrentRow Is Nothing OrElse dgNo.Columns("شماره") Is Nothing Then Exit Sub
        If cmbTBase.SelectedIndex = 5 Then cmbTBase_SelectedIndexChanged(sender, e)
        If CStr(dgNo.CurrentRow.Cells("شماره").Value) = lblId.Text Then Exit Sub
        Dim sRes As String = New clsCompanyPerson().LoadId(iUserId, sConnect, " where P.iId=" & Val(dgNo.CurrentRow.Cells("شماره").Value))
        If sRes = "Z1" Or sRes = "Error" Then Exit Sub
        Clear_gCP(False)
        If dgNo.CurrentRow.Cells("شرکت").Value Then rbC.Checked = True Else rbP.Checked = True
        Fill_gCP(sRes)
        bChange = False
    End Sub

    ''' <summary>Each name list and its code list (cmbX and cmbXCd) keep the same index.</summary>
    Private Sub cmbPair_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbC.SelectedIndexChanged, cmbCCd.SelectedIndexChanged, _
            cmbCJobGroup.SelectedIndexChanged, cmbCJobGroupCd.SelectedIndexChanged, cmbCity.SelectedIndexChanged, cmbCityCd.SelectedIndexChanged, _
            cmbCustLevel.SelectedIndexChanged, cmbCustLevelCd.SelectedIndexChanged, cmbPJobTitle.SelectedIndexChanged, cmbPJobTitleCd.SelectedIndexChanged, _
            cmbUser.SelectedIndexChanged, cmbUserCd.SelectedIndexChanged
        Dim sName As String = sender.Name
        Dim o As ComboBox = Controls.Find(IIf(sName.EndsWith("Cd"), sName.Substring(0, sName.Length - 2), sName & "Cd"), True)(0)
        If o.SelectedIndex <> sender.SelectedIndex And sender.SelectedIndex < o.Items.Count Then o.SelectedIndex = sender.SelectedIndex
        If sender.Focused And sender IsNot cmbUser And sender IsNot cmbUserCd Then bChange = True
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCType.SelectedIndexChanged, rbC.CheckedChanged, _
            tTel1.TextChanged, tTel2.TextChanged, tTel3.TextChanged, tTel4.TextChanged, tTel5.TextChanged, tTel6.TextChanged, tTel7.TextChanged, tTel8.TextChanged, tTel9.TextChanged, tTel10.TextChanged, _
            txtAddress.TextChanged, txtE_Mail.TextChanged, txtFax.TextChanged, txtMobile.TextChanged, txtName.TextChanged, txtNote.TextChanged, txtPFName.TextChanged, txtPostalCode.TextChanged, txtWeb_Page.TextChanged
        If sender.Focused Then bChange = True
    End Sub

    ''' <summary>Phone, fax, mobile and postal code take digits only.</summary>
    Private Sub tel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tTel1.KeyPress, tTel2.KeyPress, tTel3.KeyPress, tTel4.KeyPress, tTel5.KeyPress, _
            tTel6.KeyPress, tTel7.KeyPress, tTel8.KeyPress, tTel9.KeyPress, tTel10.KeyPress, txtFax.KeyPress, txtMobile.KeyPress, txtPostalCode.KeyPress
        a.IsNo(AscW(e.KeyChar), e)
    End Sub

    ''' <summary>Down and Up move between the phone boxes.</summary>
    Private Sub tTel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tTel1.KeyDown, tTel2.KeyDown, tTel3.KeyDown, tTel4.KeyDown, tTel5.KeyDown, _
            tTel6.KeyDown, tTel7.KeyDown, tTel8.KeyDown, tTel9.KeyDown, tTel10.KeyDown
        Dim i As Integer = Val(Mid(sender.Name, 5))
        If e.KeyCode = Keys.Down And i < 10 Then Controls.Find("tTel" & i + 1, True)(0).Focus()
        If e.KeyCode = Keys.Up And i > 1 Then Controls.Find("tTel" & i - 1, True)(0).Focus()
    End Sub

    ''' <summary>A person may belong to a company (cmbC); a company may not.</summary>
    Private Sub rbC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbC.CheckedChanged, rbP.CheckedChanged
        cmbC.Visible = rbP.Checked
        btnR.Visible = rbP.Checked
    End Sub

    ''' <summary>
    ''' Deletes the loaded card after frmDelete: a real delete removes the row, otherwise it is
    ''' marked deleted (bDelete). Needs delete access.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lblId.Text = "" Then Exit Sub
        If Not New clsPersonnelAccess().AccessType(sUserAccess, "frmCompanyPerson", enumAccess.Delete) Then Exit Sub
        Dim f As New frmDelete
        f.ShowDialog() : f.Dispose()
        Using c As New SqlConnection(sConnect)
            c.Open()
            Dim k As New SqlCommand(IIf(f.m_bRealDelete, "delete from tblIMS_CompanyPerson where iId=@iId", "update tblIMS_CompanyPerson set bDelete=1 where iId=@iId"), c)
            k.Parameters.AddWithValue("@iId", CInt(Val(lblId.Text)))
            k.ExecuteNonQuery()
        End Using
        If tv.SelectedNode IsNot Nothing AndAlso CStr(tv.SelectedNode.Tag) = lblId.Text Then tv.SelectedNode.Remove()
        Clear_gCP(False)
    End Sub

    Private Sub btnQurantine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQurantine.Click
        If lblId.Text = "" Then Exit Sub
        Call New BravoDor.clsBravoDor().Main(sConnect, iUserId, sUserPasswordDll, Val(lblId.Text))
    End Sub
End Class
