''' <summary>
''' Shows a per-person financial reconciliation. A top grid lists people with their financial total
''' and, optionally, their sell-invoice total. Selecting a person loads that person's sell invoices
''' and financial documents, and selecting an invoice loads its items. Loading runs as a chain of
''' BackgroundWorkers: Fill_dg builds the date filter sQ and the person filter sQN and starts bw1; a
''' selection in dg1 starts bwSellFactor, whose completion starts bwFinancial; a selection in
''' dgSellFactor starts bwDetails. The shared filter strings are written on the UI thread just
''' before each RunWorkerAsync and read by the worker, and dg1 and dgSellFactor are disabled while
''' filling so their SelectionChanged handlers ignore the selections caused by adding rows.
''' </summary>
Public Class repFinance
    ''' <summary>
    ''' Connection used in this class only by the details worker; it is replaced on each run and
    ''' closed in that worker's Finally block.
    ''' </summary>
    Public cn As New SqlClient.SqlConnection
    Public Connect As New DalteZa.clsConnectDB
    Public cmd As SqlClient.SqlCommand
    Public bug As New DalteZa.clsBug
    ''' <summary>
    ''' sSQL3 holds the parameterized item query that dgSellFactor_SelectionChanged builds for
    ''' bwDetails to run.
    ''' </summary>
    Dim sSQL3, sEDate, sEDate2 As String
    ''' <summary>
    ''' sQ is the date clause, either empty or starting with " and ", using a bare FormDate column;
    ''' the invoice and financial filters copy it with the column renamed to b.FormDate or
    ''' a.FormDate. sQN is the selected person's name passed to the finance loaders.
    ''' </summary>
    Private sQSellFactore, sQFinance, sQ, sQN As String
    Dim iUserId As Integer
    Dim sConnect, sUserAccess As String
    Private msg As New DalteZa.clsConvertButton
    ''' <summary>
    ''' Extra condition from the caller, appended by bw1 after the date clause; it is cleared after
    ''' a load only while GroupBox1 is visible, so when Load hides GroupBox1 it stays in force on
    ''' every refresh.
    ''' </summary>
    Dim strQ As String
    Dim clsFactor As New DalteZa.clsFactor
    Dim oParentFactureID As Object
    ''' <summary>
    ''' Only stores the arguments; all loading starts from Load.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String, ByVal strQuery As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        strQ = strQuery
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' A failed licence check closes the form through BeginInvoke, so the close runs after Load
    ''' returns. Otherwise, setting chkFacture.Checked to True raises CheckedChanged, and with it
    ''' the first Fill_dg, only when the box starts unchecked.
    ''' </summary>
    Private Sub frmFinanceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If TFLicenceGeneralTools.clsCheck.CheckIMS3(sConnect, True) = False Then
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseMe))
        Else
            Try
                Dim clsVersion As New NorvivexShowVerion.Version
                Me.Text = Me.Text & " نسخه :" & clsVersion.VersionCaption("VeldaNo")
                sQSellFactore = "" : sQFinance = ""
                ' InStr returns 0 when the flag text is absent, so without that flag the filter
                ' group is hidden.
                If InStr(sUserAccess, "~bFullAccess|3") = 0 Then GroupBox1.Visible = False
                chkFacture.Checked = True
            Catch ex As Exception
                bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\frmFinanceForm_Load", "", "", 7, 0, "", True, 0)
            End Try
        End If
    End Sub
    Private Sub CloseMe()
        Me.Close()
    End Sub
    Private Sub dg1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg1.CellContentClick

    End Sub

    Private Sub dg1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg1.SelectionChanged
        Try
            ' dg1 is disabled while bw1 fills it, so the selections caused by adding rows are
            ' ignored here.
            If dg1.Enabled = False Or dg1.SelectedRows.Count = 0 Then Exit Sub
            dgDetails.DataSource = Nothing : dgDetails.Rows.Clear()
            dgFinancial.Rows.Clear()
            ' Cell 0 holds the person ID; e.g. ID 12 with sQ " and FormDate>='...'" gives " and
            ' b.PurchaserCPID =12 and b.FormDate>='...'".
            sQSellFactore = " and b.PurchaserCPID =" & dg1.SelectedRows.Item(0).Cells(0).Value & Replace(sQ, "FormDate", "b.FormDate")
            bwSellFactor.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dg1_SelectionChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' chkRepFacture picks the loader, and the filter string is read here on the worker thread.
    ''' </summary>
    Private Sub bwSellFactor_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSellFactor.DoWork
        Try
            If chkRepFacture.Checked = True Then
                e.Result = clsFactor.Load_RepSellFactor(iUserId, sConnect, sQSellFactore)
            Else
                e.Result = clsFactor.Load_SellFactor(iUserId, sConnect, sQSellFactore)
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwSellFactor_DoWork", "", "", 7, 0, "", True, 0)

        End Try
    End Sub

    Private Sub bwSellFactor_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSellFactor.RunWorkerCompleted
        Try
            dgSellFactor.Rows.Clear()
            ' Besides the "Z1" and "Error" markers, the result holds rows joined by '~' and fields
            ' by '|', with a total after '^'.
            Select Case CStr(e.Result)
                Case "Z1"

                Case "Error"
                    ' On "Error" the chain stops here and bwFinancial is not started; after "Z1"
                    ' the financial load still runs.
                    Me.Cursor = Cursors.Default : grpWait.Visible = False : Exit Sub
                Case Else
                    ' Disabled while filling so dgSellFactor_SelectionChanged does not start
                    ' bwDetails for the automatically selected rows.
                    dgSellFactor.Enabled = False

                    Dim sTmp() As String = Split(e.Result, "^"), sTmp1() As String = Split(sTmp(0), "~"), sTmp2() As String
                    ' The row list ends with '~', so the last split element is empty and the loop
                    ' stops one before UBound; e.g. "a~b~^9" gives {"a","b",""} and processes only
                    ' a and b.
                    For i As Integer = 0 To UBound(sTmp1) - 1 Step 1
                        sTmp2 = Split(sTmp1(i), "|")
                        ' Fields 8 and 7 are placed in the grid in that swapped order.
                        dgSellFactor.Rows.Add(sTmp2(0), sTmp2(1), sTmp2(2), sTmp2(3), sTmp2(4), sTmp2(5), sTmp2(6), sTmp2(8), sTmp2(7))
                    Next
                    lblFactor.Text = " جمع فاکتورها  : " & sTmp(1)
                    dgSellFactor.Enabled = True
                    ' Clears the selection left by adding rows, so no invoice is picked until the
                    ' user clicks one.
                    While dgSellFactor.SelectedRows.Count > 0
                        dgSellFactor.SelectedRows.Item(0).Selected = False
                    End While
            End Select
            ' Started only after dgSellFactor is filled, because bwFinancial_RunWorkerCompleted
            ' matches financial rows against these invoice rows.
            sQFinance = " and a.CPID=" & dg1.SelectedRows.Item(0).Cells(0).Value & Replace(sQ, "FormDate", "a.FormDate")
            bwFinancial.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwSellFactor_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub bwFinancial_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwFinancial.DoWork
        Try
            ' chkFacture, not chkRepFacture, selects the financial loader here.
            If chkFacture.Checked = True Then
                e.Result = clsFactor.Load_RepFinancial(iUserId, sConnect, sQFinance)
            Else
                e.Result = clsFactor.Load_Financial(iUserId, sConnect, sQFinance)
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwFinancial_DoWork", "", "", 7, 0, "", True, 0)

        End Try
    End Sub

    Private Sub bwFinancial_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwFinancial.RunWorkerCompleted
        Try
            dgFinancial.Rows.Clear()
            lblRecNo.Text = "اسناد مالی"

            ' Same result format as the invoice loader, with 15 fields per row; "Z1" and "Error"
            ' leave the grid empty.
            Select Case CStr(e.Result)
                Case "Z1"

                Case "Error"

                Case Else
                    Dim sTmp() As String = Split(e.Result, "^"), sTmp1() As String = Split(sTmp(0), "~"), sTmp2() As String

                    For i As Integer = 0 To UBound(sTmp1) - 1 Step 1
                        sTmp2 = Split(sTmp1(i), "|")
                        dgFinancial.Rows.Add(sTmp2(0), sTmp2(1), sTmp2(2), sTmp2(3), sTmp2(4), sTmp2(5), sTmp2(6), sTmp2(7), sTmp2(8), sTmp2(9), sTmp2(10), sTmp2(11), sTmp2(12), sTmp2(13), sTmp2(14))
                    Next
                    lblRecNo.Text = "  جمع اسناد مالی : " & sTmp(1)
                    ' Reconciles each invoice: it sums TotalP over the financial rows whose
                    ' FactureNO2 equals the invoice's FactorNo, skipping blank amounts, and
                    ' compares the sum with TotalPrice. E.g. an invoice of 1,500,000 with payments
                    ' of 1,000,000 and 300,000 gives 1,300,000, so the row turns pink; above
                    ' 1,500,000 it turns blue, and an exact match keeps the default colour.
                    If dgFinancial.Rows.Count > 0 Then
                        Dim Cnt As Long, lfno As Long, RCnt As Long, lsum As Long
                        For i As Integer = 0 To (dgSellFactor.Rows.Count - 1)
                            lsum = 0 : RCnt = 0
                            RCnt = CLng(Replace(dgSellFactor.Rows(i).Cells("TotalPrice").Value, ",", ""))
                            lfno = CLng(dgSellFactor.Rows(i).Cells("FactorNo").Value)
                            For Cnt = 0 To (dgFinancial.Rows.Count - 1)
                                If lfno = dgFinancial.Rows(Cnt).Cells("FactureNO2").Value Then
                                    If dgFinancial.Rows(Cnt).Cells("TotalP").Value <> "" Then
                                        lsum = lsum + Replace(dgFinancial.Rows(Cnt).Cells("TotalP").Value, ",", "")
                                    End If
                                End If
                            Next
                            ' The "###,###" format writes zero as an empty string, so an invoice
                            ' with no matching documents shows a blank FinancePrice.
                            dgSellFactor.Rows(i).Cells("FinancePrice").Value = lsum.ToString("###,###")
                            Select Case lsum
                                Case Is > RCnt
                                    dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
                                Case Is < RCnt
                                    dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightPink
                            End Select
                        Next
                        dgSellFactor.Refresh()
                    End If
                    While dgFinancial.SelectedRows.Count > 0
                        dgFinancial.SelectedRows.Item(0).Selected = False
                    End While
            End Select
            ' This handler ends the selection chain, so the wait panel and cursor are reset here
            ' and again in the catch.
            grpWait.Visible = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwFinancial_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
            grpWait.Visible = False
            Me.Cursor = Cursors.Default
        Finally
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        lblRecNo.Text = ""
        Call Fill_dg()

    End Sub

    Private Sub dgSellFactor_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSellFactor.CellContentClick

    End Sub

    Private Sub dgSellFactor_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSellFactor.SelectionChanged
        Try
            ' Same guard as dg1: dgSellFactor is disabled while bwSellFactor_RunWorkerCompleted
            ' adds rows.
            If dgSellFactor.Enabled = False Or dgSellFactor.SelectedRows.Count = 0 Then Exit Sub

            dgDetails.DataSource = Nothing
            dgDetails.Rows.Clear()
            oParentFactureID = dgSellFactor.SelectedRows(0).Cells("FormID").Value
            ' The invoice ID goes in as a parameter; the aliases become the column headers of
            ' dgDetails, which is bound to the result table.
            sSQL3 = "SELECT   StuffSerialNO 'ش/سریال', StuffName 'نام کالا', StuffCount 'تعداد', StuffPrice 'قیمت', StuffDiscount 'تخفیف'," & _
                    "StuffWarranty 'گارانتی' ,StuffComments 'توضیحات', StoreName 'انبار' " & _
                    "from tblSTORE_SellFacturesDetails where ParentFactureID=@ParentFactureID"
            bwDetails.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgSellFactor_SelectionChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub bwDetails_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwDetails.DoWork
        Try
            ' Opens a fresh connection from ConnectDB into the shared cn field; the Finally block
            ' closes it whether or not Fill succeeds.
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(sSQL3, cn)
            ' If maps a missing ID to DBNull, which the = comparison in the WHERE clause matches
            ' to no rows under standard SQL null rules.
            cmd.Parameters.AddWithValue("@ParentFactureID", If(oParentFactureID, DBNull.Value))
            Dim dst As New DataSet, dsta As New SqlClient.SqlDataAdapter
            dsta.SelectCommand = cmd
            dsta.Fill(dst, "tbl1")
            ' Only the DataTable is returned; on an exception Result stays Nothing and dgDetails
            ' is bound to nothing.
            e.Result = dst.Tables(0)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwDetails_DoWork", "", "", 7, 0, "", True, 0)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    Private Sub bwDetails_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwDetails.RunWorkerCompleted
        Try
            dgDetails.DataSource = e.Result
            Me.Cursor = Cursors.Default
            grpWait.Visible = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwDetails_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub rbPersonnel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPersonnel.CheckedChanged
        Try
            cmbU.Enabled = rbPersonnel.Checked
            ' cmbUCd.Tag acts as a loaded flag: the person list is read from the database on the
            ' first check only, and Tag is then set to 1.
            If rbPersonnel.Checked And cmbUCd.Tag = 0 Then

                Dim cmb As New DalteZa.clsIMS_Module
                ' Lists each distinct requester of a sell invoice, with chName and chPFName joined
                ' by a space as the display text.
                cmb.Fill_cmb(iUserId, sConnect, cmbU, cmbUCd, "SELECT DISTINCT Q.RequesterID iCd,C.chName + ' ' + C.chPFName chDes FROM tblSTORE_SellFacture " & _
                                                                            "Q INNER JOIN tblIMS_CompanyPerson C ON C.iId = Q.RequesterID " & _
                                                                            "ORDER BY chDes")
                cmbUCd.Tag = 1
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\rbPersonnel_CheckedChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub cmbU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbU.SelectedIndexChanged
        Try
            ' Each change of person reloads every grid through Fill_dg.
            Call Fill_dg()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\cmbU_SelectedIndexChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub rbAllPersonnel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAllPersonnel.CheckedChanged
        ' Copies the rows already held in dg into dg1 without querying the database; nothing
        ' happens when dg is empty.
        If dg.Rows.Count = 0 Then Exit Sub
        If rbAllPersonnel.Checked Then
            dg1.Rows.Clear()
            Dim rw As DataGridViewRow

            For cnt As Integer = 0 To dg.Rows.Count - 1
                rw = dg.Rows(cnt)
                dg1.Rows.Add(rw.Cells("CPId0").Value, rw.Cells("CPName0").Value, rw.Cells("Sum0").Value, rw.Cells("QName0").Value)
                rw = Nothing
            Next
        End If
    End Sub

    Private Sub cmbTerm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerm.SelectedIndexChanged
        ' Index 0 disables the date pickers and index 1 enables them; Fill_dg applies a date
        ' filter only for index 1.
        Select Case cmbTerm.SelectedIndex

            Case 0
                fdpAz.Enabled = False
                fdpTa.Enabled = False
            Case 1
                fdpAz.Enabled = True
                fdpTa.Enabled = True

        End Select
    End Sub

    Private Sub chkFacture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFacture.CheckedChanged
        Try
            ' chkFacture affects both the invoice-total column of dg1 and the financial loader, so
            ' the whole view is reloaded.
            Fill_dg()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\chkFacture_CheckedChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Clears every grid, validates the person and date choices, builds sQN and sQ, then shows the
    ''' wait panel and starts bw1; a failed validation exits before the worker starts.
    ''' </summary>
    Public Sub Fill_dg()
        Try

            dg1.Rows.Clear() : dgSellFactor.Rows.Clear() : dgFinancial.Rows.Clear() : dgDetails.DataSource = Nothing : dgDetails.Rows.Clear()
            sQN = ""
            If rbPersonnel.Checked Then
                If cmbU.SelectedIndex = -1 Then
                    msg.ShowMessage(0, ".لطفاً نام پرسنل را مشخص نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Else
                    ' The selected item itself, not an ID, is passed as the person filter.
                    sQN = cmbU.SelectedItem
                End If
            End If
            sQ = ""
            If cmbTerm.SelectedIndex = 1 Then
                Dim clsCDate As New DalteZa.clsConvertDate, dF, dT As Date
                ' A date counts only at exactly 10 characters, when it is split on '/' and its
                ' three parts are passed to persian_civil; the message is shown only when neither
                ' date is complete.
                If Len(fdpAz.Text) < 10 And Len(fdpTa.Text) < 10 Then
                    msg.ShowMessage(0, ".لطفاً تاریخ را مشخص نمایید ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    fdpAz.Focus()
                    Me.UseWaitCursor = False
                    Exit Sub
                Else
                    Dim sTmpAz() As String = Split(fdpAz.Text, "/"), sTmpTa() As String = Split(fdpTa.Text, "/")
                    ' With both dates complete the range is closed on both ends; otherwise each
                    ' complete date adds its own bound, so a single date gives an open-ended
                    ' range.
                    If Len(fdpAz.Text) = 10 And Len(fdpTa.Text) = 10 Then
                        ''for Az
                        dF = clsCDate.persian_civil(sTmpAz(0), sTmpAz(1), sTmpAz(2))
                        ''for Ta
                        dT = clsCDate.persian_civil(sTmpTa(0), sTmpTa(1), sTmpTa(2))
                        ' Bounds are inclusive and use the bare FormDate name, which the invoice
                        ' and financial filters later rename.
                        sQ = sQ & " and FormDate<='" & dT & "' and FormDate>='" & dF & "'"
                    Else
                        If Len(fdpTa.Text) = 10 Then
                            dT = clsCDate.persian_civil(sTmpTa(0), sTmpTa(1), sTmpTa(2))
                            sQ = sQ & " and FormDate<='" & dT & "'"
                        End If
                        If Len(fdpAz.Text) = 10 Then
                            dF = clsCDate.persian_civil(sTmpAz(0), sTmpAz(1), sTmpAz(2))
                            sQ = sQ & " and FormDate>='" & dF & "'"
                        End If
                    End If
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The wait panel stretches across the form and stays visible until bw1 completes.
            grpWait.Visible = True : grpWait.Width = Me.Width
            dg1.Rows.Clear()
            bw1.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dg", "", "", 7, 0, "", True, 0)

        End Try
    End Sub

    Private Sub bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        If chkRepFacture.Checked Then
            ' The caller's strQ is joined after the date clause; with no dates the filter is " and
            ' " followed by strQ.
            e.Result = clsFactor.Load_RepFinance(iUserId, sConnect, IIf(strQ <> "", sQ & " and " & strQ, sQ), sQN)
        Else
            e.Result = clsFactor.Load_Finance(iUserId, sConnect, IIf(strQ <> "", sQ & " and " & strQ, sQ), sQN)
        End If
    End Sub

    Private Sub bw1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw1.RunWorkerCompleted
        Dim Cnt As Long, TBed As Long, TBes As Long
        Try
            lblSum.Text = ""
            Select Case CStr(e.Result)
                Case "Z1"

                Case "Error"

                Case Else
                    dg1.Enabled = False
                    ' Rows are split as in the invoice handler: '~' between rows, '|' between
                    ' fields, and the total after '^'.
                    Dim sTmp() As String = Split(e.Result, "^"), sTmp1() As String = Split(sTmp(0), "~"), _
                    sTmp2() As String, l As String

                    Dim lsum As Long = 0
                    For i As Integer = 0 To UBound(sTmp1) - 1 Step 1
                        sTmp2 = Split(sTmp1(i), "|")
                        If chkFacture.Checked = True Then
                            ' With chkFacture on, one extra query per person sums that person's
                            ' sell invoices where IsPre and IsDeleted are 0, under the same date
                            ' clause; "Z1" or "Error" counts as 0, and Cnt keeps the grand total.
                            l = clsFactor.GeneralStore(iUserId, sConnect, "select sum(TotalPrice) M from tblSTORE_SellFacture  WHERE PurchaserCPID=" & sTmp2(0) & " and IsPre=0 and Title='فاکتور فروش' and IsDeleted = 0 " + sQ, 1)
                            If l = "Z1" Or l = "Error" Then lsum = 0 Else lsum = Val(l) : Cnt = Cnt + lsum
                        End If
                        ' lsum stays 0 for every row when chkFacture is off, and column 4 is
                        ' hidden below in that case.
                        dg1.Rows.Add(sTmp2(0), sTmp2(1), sTmp2(2), sTmp2(3), lsum.ToString("####,###"))
                        If chkFacture.Checked = True Then
                            ' Field 3 is the financial total: blue when it exceeds the invoice sum
                            ' and pink when below, e.g. 2,000,000 against 1,800,000 is blue.
                            ' dg1.Rows(i) matches i because dg1 was cleared before bw1 started.
                            If Val(Replace(sTmp2(3), ",", "")) > lsum Then
                                dg1.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
                            ElseIf Val(Replace(sTmp2(3), ",", "")) < lsum Then
                                dg1.Rows(i).DefaultCellStyle.BackColor = Color.LightPink
                            End If
                        End If
                    Next
                    chkFacture.Text = "جمع فاکتور"
                    If chkFacture.Checked = True Then chkFacture.Text = "جمع فاکتور : " & Cnt.ToString("###,###")
                    lblSum.Text = "مالی : " & sTmp(1)
                    dg1.Columns(4).Visible = chkFacture.Checked
                    Dim RCnt As Long, lfno As Long, lCnt As Long
                    ' Reconciles the invoice grid as bwFinancial_RunWorkerCompleted does, adding
                    ' up every matching TotalP, and also totals shortfalls in TBed and surpluses
                    ' in TBes.
                    If dgFinancial.Rows.Count > 0 Then

                        For i As Integer = 0 To (dgSellFactor.Rows.Count - 1)
                            lsum = 0 : RCnt = 0
                            RCnt = CLng(Replace(dgSellFactor.Rows(i).Cells("TotalPrice").Value, ",", ""))
                            lfno = CLng(dgSellFactor.Rows(i).Cells("FactorNo").Value)
                            For lCnt = 0 To (dgFinancial.Rows.Count - 1)
                                If lfno = dgFinancial.Rows(lCnt).Cells("FactureNO2").Value Then
                                    lsum = lsum + dgFinancial.Rows(lCnt).Cells("TotalP").Value
                                End If
                            Next
                            dgSellFactor.Rows(i).Cells("FinancePrice").Value = lsum.ToString("###,###")
                            Select Case lsum
                                Case Is > RCnt
                                    dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
                                    ' E.g. an invoice of 1,000 with payments of 1,200 adds 200 to
                                    ' TBes; payments of 700 would add 300 to TBed.
                                    TBes = TBes + (lsum - RCnt)
                                Case Is < RCnt
                                    dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightPink
                                    TBed = TBed + (RCnt - lsum)
                            End Select
                        Next
                        lblbed.Text = " بدهکار : " & TBed
                        lblBes.Text = " بستانکار : " & TBes
                        dgSellFactor.Refresh()

                    End If

                    ' Clears automatic selections before dg1 is re-enabled, so no person's
                    ' invoices load on their own.
                    While dg1.SelectedRows.Count > 0
                        dg1.SelectedRows.Item(0).Selected = False
                    End While
                    dg1.Enabled = True

                    ' When the caller passed a filter, the first person is selected, which starts
                    ' the invoice and financial chain through dg1_SelectionChanged.
                    If strQ <> "" And dg1.Rows.Count > 0 Then _
                    dg1.Rows.Item(0).Selected = True
                    If GroupBox1.Visible = True Then strQ = ""

            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bw1_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        Finally
            ' The wait panel is hidden here even if the row selection above has started the next
            ' worker.
            Me.Cursor = Cursors.Default
            grpWait.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Reselects the current dg1 row so dg1_SelectionChanged runs again and reloads invoices and
    ''' financial documents with the new chkRepFacture setting; dg1 itself is reloaded only by
    ''' Fill_dg.
    ''' </summary>
    Private Sub AllFacture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepFacture.CheckedChanged
        Dim nr As Int16
        If dg1.SelectedRows.Count > 0 Then
            nr = dg1.SelectedRows.Item(0).Index
            ' Deselecting first makes the selection change, because setting Selected to True on a
            ' row already selected would not raise SelectionChanged.
            dg1.Rows(nr).Selected = False
            dg1.Rows(nr).Selected = True
        End If
    End Sub
End Class
