' Builds the SQL filters for searching company and person records, fills the lookup combo boxes
' and a summary tree, and loads one chosen record into the form's controls. SearchHalf turns the
' filled search controls into a where clause that always starts by excluding deleted rows.
' SearchAdvance ORs a single term across many columns, and sTHalf does the same across the ten
' phone columns; all three use the rbFirst and rbLast radio buttons or a fixed pattern to set how
' LIKE matches. Results from the data classes come as records separated by "~" with fields
' separated by "|". Fill_gCP and Fill_User parse that format, and each name combo is filled beside
' a code combo in the same order. Fill_gCP then reads the tree selection to scope the work grid,
' so lblId and the tree must be set before Fill_Quarantine and Fill_dgWork run.
Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single quotes are doubled first, then the text is matched against chTel1 to chTel10. rbFirst
    ''' gives a prefix match, rbLast a suffix match, and otherwise the text may appear anywhere. The
    ''' leading " or " lets the result follow an existing condition, e.g. "021" with rbFirst gives "
    ''' or  P.chTel1 like '021%' or ... P.chTel10 like '021%'".
    ''' </summary>
    Private Function sTHalf(ByVal sT As String) As String 'برای شرکت یا شخص جدا می شود
        sT = Replace(sT, "'", "''")
        If rbFirst.Checked = True Then
            sT = " or  P.chTel1 like '" & sT & "%' or P.chTel2 like '" & sT & "%' or P.chTel3 like '" & sT & "%' or P.chTel4 like '" & sT & "%' or P.chTel5 like '" & sT & "%' or P.chTel6 like '" & sT & "%' or P.chTel7 like '" & sT & "%' or P.chTel8 like '" & sT & "%' or P.chTel9 like '" & sT & "%' or P.chTel10 like '" & sT & "%'"
        ElseIf rbLast.Checked = True Then
            sT = " or  P.chTel1 like '%" & sT & "' or P.chTel2 like '%" & sT & "' or P.chTel3 like '%" & sT & "' or P.chTel4 like '%" & sT & "' or P.chTel5 like '%" & sT & "' or P.chTel6 like '%" & sT & "' or P.chTel7 like '%" & sT & "' or P.chTel8 like '%" & sT & "' or P.chTel9 like '%" & sT & "' or P.chTel10 like '%" & sT & "'"
        Else
            sT = " or  P.chTel1 like '%" & sT & "%' or P.chTel2 like '%" & sT & "%' or P.chTel3 like '%" & sT & "%' or P.chTel4 like '%" & sT & "%' or P.chTel5 like '%" & sT & "%' or P.chTel6 like '%" & sT & "%' or P.chTel7 like '%" & sT & "%' or P.chTel8 like '%" & sT & "%' or P.chTel9 like '%" & sT & "%' or P.chTel10 like '%" & sT & "%'"
        End If
        Return sT
    End Function
    ''' <summary>
    ''' The return type is implicit, and a where clause and the text "Error" come back through the
    ''' same value, so callers must test for "Error" before using the result as SQL.
    ''' </summary>
    Private Function SearchHalf()
        Try : Dim sSQL1 As String, sTld As String, sI As String, sJ As String
            ' sI and sJ wrap every text value, giving like '%value%' by default. rbFirst drops the
            ' leading % and rbLast drops the trailing %, e.g. "Ali" with rbLast gives " like
            ' '%Ali'".
            sSQL1 = "" : sTld = "" : sI = " like '%" : sJ = "%'"
            If rbFirst.Checked = True Then
                sI = " like '"
            ElseIf rbLast.Checked = True Then
                sJ = "'"
            Else
            End If

            Dim sName As String = Replace(Trim(txtName.Text), "'", "''")
            If sName <> "" Then
                ' InStr returns 0 when the letter is absent, and comparing with Nothing compares
                ' with 0. When آ is present, the same name with آ replaced by ا is also accepted,
                ' so either spelling matches.
                If InStr(sName, "آ") <> Nothing Then
                    sSQL1 = " and (P.chName" & sI & sName & sJ & " or P.chName" & sI & Replace(sName, "آ", "ا") & sJ & ")"
                Else
                    sSQL1 = " and P.chName" & sI & sName & sJ
                End If
            End If

            ' Index 0 and no selection both mean no filter, and the value comes unquoted from the
            ' code combo rather than the display combo.
            If cmbCityCd.SelectedIndex <> -1 And cmbCityCd.SelectedIndex <> 0 Then sSQL1 = sSQL1 & " and P.iCityCd=" & cmbCityCd.SelectedItem
            If txtFax.Text <> "" Then sSQL1 = sSQL1 & " and P.chFax" & sI & Replace(txtFax.Text, "'", "''") & sJ
            ' iCustNo is compared with LIKE, so the customer number is matched as text, with the
            ' same wildcards as the other fields.
            If txtCustNo.Text <> "" Then sSQL1 = sSQL1 & " and P.iCustNo" & sI & Replace(txtCustNo.Text, "'", "''") & sJ
            If txtE_Mail.Text <> "" Then sSQL1 = sSQL1 & " and P.chE_Mail" & sI & Replace(txtE_Mail.Text, "'", "''") & sJ
            If txtWeb_Page.Text <> "" Then sSQL1 = sSQL1 & " and P.chWeb_Page" & sI & Replace(txtWeb_Page.Text, "'", "''") & sJ
            If txtPostalCode.Text <> "" Then sSQL1 = sSQL1 & " and P.chPostalCode" & sI & Replace(txtPostalCode.Text, "'", "''") & sJ
            If txtAddress.Text <> "" Then sSQL1 = sSQL1 & " and P.chAddress" & sI & Replace(txtAddress.Text, "'", "''") & sJ
            If txtNote.Text <> "" Then sSQL1 = sSQL1 & " and P.chNote" & sI & Replace(txtNote.Text, "'", "''") & sJ
            If cmbCustLevelCd.SelectedIndex <> -1 And cmbCustLevelCd.SelectedIndex <> 0 Then sSQL1 = sSQL1 & " and P.iCustLevelCd=" & cmbCustLevelCd.SelectedItem
            ' The company-only filters apply only while chkC is checked. cmbCType uses its
            ' SelectedIndex itself as the stored value, and index 0 is not skipped here.
            If chkC.Checked = True Then 'جستحو در بين شرکا
                If cmbCType.SelectedIndex <> -1 Then sSQL1 = sSQL1 & " and P.iCType=" & cmbCType.SelectedIndex
                If cmbCJobGroupCd.SelectedIndex <> -1 And cmbCJobGroupCd.SelectedIndex <> 0 Then sSQL1 = sSQL1 & " and P.iCJobGroupCd=" & cmbCJobGroupCd.SelectedItem
            End If
            If chkP.Checked = True Then 'جستحو در بين اشخاص
                If Trim(txtMobile.Text) <> "" Then sSQL1 = sSQL1 & " and P.chMobile" & sI & Replace(Trim(txtMobile.Text), "'", "''") & sJ
                If Trim(txtPFName.Text) <> "" Then sSQL1 = sSQL1 & " and P.chPFName" & sI & Replace(Trim(txtPFName.Text), "'", "''") & sJ
                If cmbPJobTitleCd.SelectedIndex <> -1 And cmbPJobTitleCd.SelectedIndex <> 0 Then sSQL1 = sSQL1 & " and P.iPJobTitleCd=" & cmbPJobTitleCd.SelectedItem
            End If
            ' If both boxes are checked, no bC limit is added; chkC alone adds bC=1, and chkP
            ' alone or neither adds bC=0. So the empty test further down can only pass when both
            ' boxes are checked.
            If chkP.Checked = True And chkC.Checked = True Then
            Else
                If chkC.Checked = True Then
                    sSQL1 = sSQL1 & " and P.bC=1"
                Else
                    sSQL1 = sSQL1 & " and P.bC=0"
                End If
            End If

            ' The phone clause is wrapped in parentheses so its internal ORs cannot bind with the
            ' surrounding ANDs.
            sTld = sTel(False) 'برای اين ثابت است
            If sTld <> "" Then
                If sSQL1 = "" Then
                    sSQL1 = " and (" & sTld & ")"
                Else
                    sSQL1 = sSQL1 & " and (" & sTld & ")"
                End If
            End If
            ' With no other filter, a company chosen in cmbC while chkP is checked still gives a
            ' valid search for that company's people. Otherwise the user is warned, the name box
            ' gets focus and "Error" is returned.
            If sSQL1 = "" Then
                If chkP.Checked = True And cmbC.SelectedIndex <> 0 And cmbC.SelectedIndex <> -1 Then
                    sSQL1 = "  where P.bDelete=0 and P.iCId=" & cmbCCd.SelectedItem
                Else
                    msg.ShowMessage(0, ".لطفاًً موردی را برای جستجو مشخص نمایید ", "خطا", "تاًييد", "", "", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                    txtName.Focus() : Return "Error"
                End If
            Else
                If chkP.Checked = True And cmbC.SelectedIndex <> 0 And cmbC.SelectedIndex <> -1 Then sSQL1 = sSQL1 & " and P.iCId=" & cmbCCd.SelectedItem
                ' Putting bDelete=0 first lets every collected fragment keep its leading " and ",
                ' and deleted rows are always excluded.
                sSQL1 = "  where  P.bDelete =0  " & sSQL1
            End If
            Return sSQL1

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "SearchHalf", "", "", 7, 0, "", True, 0)
            Return "Error"
        End Try
    End Function
    ''' <summary>
    ''' One term is matched anywhere in any listed column and the matches are ORed, e.g. "12" finds
    ''' a row whose fax, address or any phone contains 12. No bDelete condition is added here, and
    ''' exceptions return "Error" like SearchHalf.
    ''' </summary>
    Private Function SearchAdvance(ByVal s As String)
        Try : Dim sSQL1 As String
            sSQL1 = ""
            s = Replace(s, "'", "''")
            sSQL1 = " where P.chFax like '%" & s & "%'" &
                    " or P.chName like '%" & s & "%' " & " or P.chE_Mail like '%" & s & "%'" &
                    " or P.chWeb_Page like '%" & s & "%'" &
                    " or P.chPostalCode like '%" & s & "%' " & " or P.chAddress like '%" & s & "%' " &
                    " or P.chNote like '%" & s & "%' " &
                    " or P.chMobile like '%" & s & "%' " &
                    " or P.chPFName like '%" & s & "%' " &
                    " or  P.chTel1 like '%" & s & "%' or P.chTel2 like '%" & s &
                    "%' or P.chTel3 like '%" & s & "%' or P.chTel4 like '%" & s &
                    "%' or P.chTel5 like '%" & s & "%' or P.chTel6 like '%" & s &
                    "%' or P.chTel7 like '%" & s & "%' or P.chTel8 like '%" & s &
                    "%' or P.chTel9 like '%" & s & "%' or P.chTel10 like '%" & s & "%'"
            Return sSQL1
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "SearchAdvance", "", "", 7, 0, "", True, 0)
            Return "Error"
        End Try
    End Function
    ''' <summary>
    ''' Refresh reruns the cmbTBase selection handler with the same arguments. Any exception is only
    ''' written to debug output.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            cmbTBase_SelectedIndexChanged(sender, e)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The four Fill_ routines differ only in the name combo, the code combo and the lookup table
    ''' passed to Fill_cmb2; SearchHalf reads the code combo of each pair.
    ''' </summary>
    Public Sub Fill_City() 'شهر
        Dim clsIMS As New DalteZa.clsIMS_Module
        clsIMS.Fill_cmb2(iUserId, sConnect, cmbCity, cmbCityCd, "tblIMS_City")
    End Sub
    Public Sub Fill_PJobTitle() 'پست يا سمت کارشناسان
        Dim clsIMS As New DalteZa.clsIMS_Module
        clsIMS.Fill_cmb2(iUserId, sConnect, cmbPJobTitle, cmbPJobTitleCd, "tblIMS_PJobTitle")
    End Sub
    Public Sub Fill_CJobGroup() 'گروه شغلي شرکتها
        Dim clsIMS As New DalteZa.clsIMS_Module
        clsIMS.Fill_cmb2(iUserId, sConnect, cmbCJobGroup, cmbCJobGroupCd, "tblIMS_CJobGroup")
    End Sub
    Public Sub Fill_CustLevel() 'سطح مشريان
        Dim clsIMS As New DalteZa.clsIMS_Module
        clsIMS.Fill_cmb2(iUserId, sConnect, cmbCustLevel, cmbCustLevelCd, "tblIMS_CustLevel")
    End Sub

    ''' <summary>
    ''' Looks up the record whose id is in lblId, so lblId must already hold it. "Z1" or "Error"
    ''' clears the labels, sets lblQ.Tag to 0 and disables chkQ. Otherwise the "|" fields are used:
    ''' field 0 is the owner code, field 1 the start value and field 3 the state.
    ''' </summary>
    Private Sub Fill_Quarantine()
        Try
            Dim cls As New DalteZa.clsQuarantine 'پذيرش شخص  حقيقي در اين جا ، پذير کنندگان علاقه مند هستند که بدانند هر فرد ديکر چه مشکلي دارند به همين دليل نمايش همه قرنطينه ها لازم بنظر مي سد 
            sResult = cls.Search_Q(iUserId, sConnect, lblId.Text)
            If sResult = "Z1" Or sResult = "Error" Then
                lblQ.Text = "" : lblTime.Text = "" : lblQ.Tag = 0 'اتمام
                chkQ.Enabled = False
            Else
                chkQ.Enabled = True
                Dim s() As String : s = Split(sResult, "|")
                Dim s1 As String = ""
                Dim iTime As Integer
                cmbUserCd.SelectedItem = s(0) : lblQ.Tag = s(0)
                ' The user name is read from cmbUser just after the code is selected in cmbUserCd.
                lblQ.Text = "مالکیت مشتری: " & cmbUser.SelectedItem
                iTime = s(1)
                ' The string is converted to Double for the comparison, so "2" checks chkQ with
                ' Tag 2 and any other number leaves it unchecked with Tag 1. A non-numeric field
                ' throws and is logged by the catch.
                If s(3) = 2R Then
                    chkQ.Tag = 2 : chkQ.Checked = True 'اتمام
                Else
                    chkQ.Tag = 1 : chkQ.Checked = False
                End If
                ' The integer is shown through a digit mask, e.g. 14020315 becomes "1402/03/15".
                lblTime.Text = "از " & iTime.ToString("####/##/##")
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_Quarantine", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Adds two root nodes. The first holds one child per creator with counts; the second holds one
    ''' child per iPId with its count of quarantine rows where iQ&lt;&gt;0. Each group ends with a
    ''' total node whose Tag is 0.
    ''' </summary>
    Private Sub Fill_tv4()
        Try : Dim dr As SqlClient.SqlDataReader
            Dim i As Integer = 0, sSQL As String = "", sText As String = "", II As Integer

            cn = Connect.ConnectDB(sConnect) 'ايجاد کننده
            sSQL = "SELECT     C.iUserId, C2.chName + '  ' + C2.chPFName AS Name, COUNT(C.iUserId) AS N FROM tblIMS_CompanyPerson C INNER JOIN tblIMS_CompanyPerson C2 ON C2.iId = C.iUserId WHERE(C.bDelete = 0) GROUP BY C.iUserId, C2.chName, C2.chPFName ORDER BY N DESC"
            cmd = New SqlClient.SqlCommand(sSQL, cn) : dr = cmd.ExecuteReader
            If dr.HasRows Then
                Dim clsG As New DalteZa.clsGenaral
                tv.Nodes.Add("          ایجاد کننده ها     شرکت   فرد   مجموع")
                ' Nodes(0) is the header only if tv has no nodes when this runs.
                tv.Nodes(0).Tag = 0 : tv.Nodes(0).ForeColor = Color.Red : tv.Nodes(0).ImageIndex = 5
                Dim iC, iP As Integer, iCTotal, iPTotal As Integer
                Do While dr.Read()
                    ' iC first holds the creator id and is then overwritten with the bC=0 count,
                    ' while iP holds the bC=1 count. Each creator costs two extra queries.
                    iC = dr("iUserId") : iP = clsG.GeneralQuery_asM(iUserId, sConnect, "select count(*) as M from tblIMS_CompanyPerson where  bC=1 and bDelete=0 and iUserId=" & iC) : iC = clsG.GeneralQuery_asM(iUserId, sConnect, "select count(*) as M from tblIMS_CompanyPerson where  bC=0 and bDelete=0 and iUserId=" & iC)
                    sText = dr("Name") & "    " & iP & "  " & iC & "  " & iP + iC
                    ' Child Tag is the creator id and the colour is blue, which Fill_gCP uses to
                    ' scope the work grid. Children are indexed by i in the order they are added.
                    tv.Nodes(0).Nodes.Add(sText) : tv.Nodes(0).Nodes(i).Tag = dr("iUserId") : tv.Nodes(0).Nodes(i).ForeColor = Color.Blue : tv.Nodes(0).Nodes(i).ImageIndex = 0 : i += 1 : iPTotal += iP : iCTotal += iC
                Loop

                sText = "جمع کل    " & iPTotal & "  " & iCTotal & "  " & iPTotal + iCTotal
                ' The total node gets Tag 0, which Fill_gCP skips when it collects sibling tags.
                tv.Nodes(0).Nodes.Add(sText) : tv.Nodes(0).Nodes(i).Tag = 0
            End If

            ' The reader is closed before the second query because an open SqlDataReader keeps its
            ' connection busy.
            dr.Close() : cn.Close()
            cn = Connect.ConnectDB(sConnect) 'مالکيت مشتري
            sSQL = "SELECT  COUNT(tblIMS_Quarantine.iPId) No, tblIMS_Quarantine.iPId, C.chName + '  ' + C.chPFName Name FROM tblIMS_Quarantine INNER JOIN tblIMS_CompanyPerson C ON C.iId = tblIMS_Quarantine.iPId where iQ<>0 GROUP BY tblIMS_Quarantine.iPId, C.chName, C.chPFName  ORDER BY No DESC "
            cmd = New SqlClient.SqlCommand(sSQL, cn) : dr = cmd.ExecuteReader
            If dr.HasRows Then
                tv.Nodes.Add("          مالکیت مشتری کننده ها     شرکت")
                ' The second root's index is taken from the count, since the first root exists
                ' only if the first query returned rows.
                Dim iQNode As Integer = tv.Nodes.Count - 1
                tv.Nodes(iQNode).Tag = 0 : tv.Nodes(iQNode).ForeColor = Color.Red : tv.Nodes(iQNode).ImageIndex = 5
                i = 0
                Dim iTotal As Integer
                Do While dr.Read()
                    II = dr("No")
                    sText = dr("Name") & "    " & II
                    tv.Nodes(iQNode).Nodes.Add(sText) : tv.Nodes(iQNode).Nodes(i).Tag = dr("iPId") : tv.Nodes(iQNode).Nodes(i).ForeColor = Color.Blue : tv.Nodes(iQNode).Nodes(i).ImageIndex = 0 : i += 1 : iTotal += II
                Loop

                sText = "جمع کل   " & iTotal
                tv.Nodes(iQNode).Nodes.Add(sText) : tv.Nodes(iQNode).Nodes(i).Tag = 0
            End If

            tv.ExpandAll()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_tv4", "", "", 7, 0, "", True, 0)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Both combos are cleared, then filled from "~" records whose field 2 goes to cmbUser and
    ''' field 0 to cmbUserCd in the same order, so equal indices match. The loop stops one short of
    ''' the last piece, e.g. "5|x|Ali~7|y|Sara~" yields two entries. "Z1" and "" leave both combos
    ''' empty.
    ''' </summary>
    Public Sub Fill_User(ByVal iActive As Integer) 'ايجاد کننده
        Try : cmbUser.Text = "" : cmbUser.Items.Clear() : cmbUserCd.Items.Clear()
            Dim cls As New DalteZa.clsPersonnel
            sResult = cls.Search_UseriIdName(iUserId, sConnect, iActive)
            Select Case sResult
                Case "Z1" 'بدون ايجاد کننده
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.RightAlign)
                Case ""
                Case Else
                    Dim s() As String : s = Split(sResult, "~")
                    Dim s2() As String, i As Integer
                    For i = 0 To UBound(s) - 1
                        s2 = Split(s(i), "|")
                        cmbUser.Items.Add(s2(2)) : cmbUserCd.Items.Add(s2(0))
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_User", "iActive:" & iActive, "", 0, 1, "", True, 0)
        End Try
    End Sub
    Private Sub Fill_Company()
        Dim clsIMS As New DalteZa.clsIMS_Module
        clsIMS.Fill_cmbCompanyPerson(iUserId, sConnect, cmbC, cmbCCd, " and bC=1")
    End Sub
    ''' <summary>
    ''' Although this loops over "~" records, Exit Sub at the end of the body means only the first
    ''' record is loaded. Fields used: 0 creator code, 1 id, 2 to 8 main details, 9 phones, 10 to 14
    ''' contact data, 16 bC flag, 17 company id, 18 title, 19 creation date, 20 customer number, 21
    ''' level code and 22 lblA.
    ''' </summary>
    Private Sub Fill_gCP(ByVal sRes As String)
        Try 'شخص حقوقي يا حقيقي
            Dim s1() As String, s2() As String, i As Integer : s1 = Split(sRes, "~")
            For i = 0 To UBound(s1) - 1
                s2 = Split(s1(i), "|")
                cmbUserCd.SelectedItem = s2(0) : lblPersonnel.Tag = s2(0) : lblPersonnel.Text = "ایجاد کننده : " & cmbUser.SelectedItem & "   " & Val(s2(19)).ToString("####/##/##")
                lblId.Text = s2(1) : txtName.Text = s2(2) : txtPFName.Text = s2(3) : cmbCJobGroup.SelectedItem = s2(4) : cmbCType.SelectedIndex = s2(5)
                ' Field 9 must split into at least ten comma parts, or the indexing throws into
                ' the catch.
                cmbCity.SelectedItem = s2(6) : txtFax.Text = s2(7) : txtMobile.Text = s2(8) : Dim sTel() As String : sTel = Split(s2(9), ",")
                tTel1.Text = sTel(0) : tTel2.Text = sTel(1) : tTel3.Text = sTel(2) : tTel4.Text = sTel(3)
                tTel5.Text = sTel(4) : tTel6.Text = sTel(5) : tTel7.Text = sTel(6) : tTel8.Text = sTel(7)
                tTel9.Text = sTel(8) : tTel10.Text = sTel(9) : txtE_Mail.Text = s2(10) : txtWeb_Page.Text = s2(11)
                txtPostalCode.Text = s2(12) : txtAddress.Text = s2(13) : txtNote.Text = s2(14) : lblCId.Text = s2(17)
                ' A company id of 0 selects the record's own id in cmbCCd.
                If s2(17) = 0R Then cmbCCd.SelectedItem = s2(1) Else cmbCCd.SelectedItem = s2(17)
                txtCustNo.Text = s2(20) : cmbCustLevelCd.SelectedItem = s2(21)
                ' The string is converted to Boolean, and a true value hides cmbC and btnR.
                If s2(16) = True Then cmbC.Visible = False : btnR.Visible = False Else cmbC.Visible = True : btnR.Visible = True

                cmbPJobTitle.SelectedItem = s2(18)
                lblA.Text = s2(22) : lblATemp.Text = s2(22) : btnListenVoice.Enabled = IIf(lblA.Text = "", False, True)
                btnDelete.Enabled = True
                ' Without full access the name cannot be edited.
                If bFullAccess = False Then txtName.Enabled = False
                ' sSearch runs when no node is selected, or when the selected node's Tag differs
                ' from the loaded id. It is skipped when the tree already points at this record.
                If tv.SelectedNode Is Nothing Then
                    sSearch(Val(lblId.Text), True)
                Else 'تک فرد، تک شرکت يا گروهي انتخاب شده است 'اين انتخاب لازم مي باشد چون تغيير بين موارد است
                    If tv.SelectedNode.Tag <> lblId.Text Then sSearch(Val(lblId.Text), True)
                End If

                Fill_Quarantine()

                Dim sSQL1 As String = ""
                ' The node colour sets which ids the work grid covers. A black or uncoloured node
                ' covers itself plus its direct children. A blue root node covers only itself. A
                ' blue child node covers its parent's tag when that tag is not 0 (otherwise its
                ' own tag), plus every sibling whose tag is not 0; e.g. a child tagged 7 under a
                ' 0-tagged root with siblings 7 and 9 gives "in (7,7,9)". Any other colour returns
                ' without filling the grid.
                Select Case tv.SelectedNode.ForeColor
                    Case Color.Black, Color.Empty
                        sSQL1 = " and iCPId in (" & tv.SelectedNode.Tag
                        For II As Integer = 0 To tv.SelectedNode.Nodes.Count - 1
                            sSQL1 = sSQL1 & "," & tv.SelectedNode.Nodes(II).Tag
                        Next II : sSQL1 = sSQL1 & ")"
                        dgNo.Tag = tv.SelectedNode.Tag
                    Case Color.Blue
                        If tv.SelectedNode.Level = 0 Then
                            sSQL1 = " and iCPId=" & tv.SelectedNode.Tag : dgNo.Tag = tv.SelectedNode.Tag
                        Else
                            If tv.SelectedNode.Parent.Tag <> 0 Then
                                sSQL1 = " and iCPId in (" & tv.SelectedNode.Parent.Tag
                            Else
                                sSQL1 = " and iCPId in (" & tv.SelectedNode.Tag
                            End If
                            For II As Integer = 0 To tv.SelectedNode.Parent.Nodes.Count - 1
                                If tv.SelectedNode.Parent.Nodes(II).Tag <> 0 Then sSQL1 = sSQL1 & "," & tv.SelectedNode.Parent.Nodes(II).Tag
                            Next II : sSQL1 = sSQL1 & ")"
                            dgNo.Tag = tv.SelectedNode.Parent.Tag
                        End If
                    Case Else
                        Exit Sub
                End Select
                Fill_dgWork(sSQL1)

                Exit Sub
            Next
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\" & "Fill_gCP", "sRes:" & sRes, "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The access check runs first and returns on refusal. Otherwise CdDesForm opens for the given
    ''' key as a sibling MDI child. The keys match the tblIMS_ table suffixes used by the Fill_
    ''' routines.
    ''' </summary>
    Private Sub btnCJobGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCJobGroup.Click 'گروه شغلي
        Dim clsA As New DalteZa.clsPersonnelAccess

        Dim bAccess As Boolean = clsA.Access(iUserId, sConnect, sUserAccess, "CJobGroup", "معرفي گروه شغلي شرکت ها") : If bAccess = False Then Exit Sub
        Dim frm2 As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "CJobGroup") : frm2.MdiParent = MdiParent : frm2.Show()
    End Sub
    Private Sub btnPJobTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPJobTitle.Click 'پست يا سمت 
        Dim clsA As New DalteZa.clsPersonnelAccess

        Dim bAccess As Boolean = clsA.Access(iUserId, sConnect, sUserAccess, "PJobTitle", "معرفي سمت ها") : If bAccess = False Then Exit Sub
        Dim frm2 As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "PJobTitle") : frm2.MdiParent = MdiParent : frm2.Show()
    End Sub
    Private Sub btnCity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCity.Click 'تعريف شهر
        Dim clsA As New DalteZa.clsPersonnelAccess

        Dim bAccess As Boolean = clsA.Access(iUserId, sConnect, sUserAccess, "City", "معرفي شهرها") : If bAccess = False Then Exit Sub
        Dim frm2 As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "City") : frm2.MdiParent = MdiParent : frm2.Show()

    End Sub
    Private Sub btnCustLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustLevel.Click 'تعريف سطح مشتريان
        Dim clsA As New DalteZa.clsPersonnelAccess

        Dim bAccess As Boolean = clsA.Access(iUserId, sConnect, sUserAccess, "CustLevel", "معرفي سطوح مشتریان") : If bAccess = False Then Exit Sub
        Dim frm2 As New LandaLio.CdDesForm(sConnect, iUserId, sUserAccess, "CustLevel") : frm2.MdiParent = MdiParent : frm2.Show()

    End Sub

    ''' <summary>
    ''' Disabling the match-mode buttons leaves their Checked state unchanged, and sTHalf and
    ''' SearchHalf read only Checked, so disabling alone does not change the pattern they build.
    ''' </summary>
    Private Sub chkComplate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkComplate.CheckedChanged
        rbFirst.Enabled = Not chkComplate.Checked
        rbLast.Enabled = Not chkComplate.Checked
        rbEveryWhere.Enabled = Not chkComplate.Checked
    End Sub

End Class
