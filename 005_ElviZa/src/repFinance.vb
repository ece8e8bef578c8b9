' A Windows Forms screen that compares sell factures with finance documents, and customers'
' finance totals with their facture totals. Work is split between direct queries on the UI thread
' and four BackgroundWorkers. Each worker reads a query string or filter from a form field that
' the UI thread sets just before calling RunWorkerAsync: sQFinance, sSQL3, sQ and sQN. The
' clsFactor loaders return either the sentinel "Z1" or "Error", or a string with records separated
' by "~", fields by "|" and a total after "^". Each completion handler splits that string, fills a
' grid, and then colours sell facture rows by comparing each facture price with the finance
' amounts posted against it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data
Imports DalteZa.clsSharedFunctions
Imports System.Drawing
Imports DalteZa
Public Class repFinance
    ''' <summary>
    ''' cn and cmd are shared by the search and customer-lookup code, which both run on the UI
    ''' thread; bwDetails opens its own local connection instead.
    ''' </summary>
    Public cn As New SqlConnection
    Public Connect As New DalteZa.clsConnectDB
    Public cmd As SqlCommand
    Public bug As New DalteZa.clsBug
    ''' <summary>
    ''' sSQL3 holds the detail query built on the UI thread for bwDetails to run; sQFinance is a
    ''' filter fragment handed to the finance loaders; sQ and sQN are the filter and selected combo
    ''' item passed to Load_Finance.
    ''' </summary>
    Dim sSQL3, sEDate, sEDate2, sQSellFactore, sQFinance, sQ, sQN As String
    Dim iUserId As Integer
    Dim sConnect, sUserAccess As String
    Dim msg As New DalteZa.clsConvertButton
    Dim iCPId As String
    Dim clsFactor As New DalteZa.clsFactor

    ''' <summary>
    ''' The arguments are stored before InitializeComponent so that the Load handler and the workers
    ''' can read them later.
    ''' </summary>
    Public Sub New(ConnectionString As String, UserId As Integer, UserAccess As String, CPId As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        iCPId = CPId

        InitializeComponent()

    End Sub

    Private Sub frmFinanceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When the licence check fails, the close is queued with BeginInvoke so it runs after Load
        ' returns; Exit Sub skips the rest of the setup.
        If TFLicenceGeneralTools.clsCheck.CheckIMS3(sConnect, True) = False Then
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseMe))
            Exit Sub
        End If
        Try
            Dim clsver As New NorvivexShowVerion.Version()
            Text &= " نسخه :" & clsver.VersionCaption("ElviZa")
            sQSellFactore = ""
            sQFinance = ""
            ' InStr returns 0 when the access string lacks that token, so grpAzTa is hidden for
            ' such users.
            If InStr(sUserAccess, "~bFullAccess|3") = 0 Then grpAzTa.Visible = False

            ' cmbUCd.Tag acts as a one-time flag: the combos are filled only while it is 0, and it
            ' is then set to 1.
            If cmbUCd.Tag = 0 Then
                Dim Mo As New DalteZa.clsIMS_Module
                ' Lists each distinct requester of a sell facture once, with the person id as iCd
                ' and the first and last name joined as chDes, sorted by name.
                Mo.Fill_cmb(iUserId, sConnect, cmbU, cmbUCd, "SELECT DISTINCT Q.RequesterID iCd,C.chName + ' ' + C.chPFName chDes FROM tblSTORE_SellFacture Q INNER JOIN tblIMS_CompanyPerson C ON C.iId = Q.RequesterID ORDER BY chDes")
                cmbUCd.Tag = 1
            End If

        Catch ex As Exception
            ' Errors are logged through bug.Save, with the form caption plus the handler name as
            ' the location, and the form stays open.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\frmFinanceForm_Load", , , 7)
        End Try

    End Sub


    Private Sub CloseMe()
        Close()
    End Sub


    Private Sub dg1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
    End Sub

    Private Sub bwSellFactor_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwSellFactor.DoWork
        Try
            ' Runs on the worker thread; if the call throws, e.Result stays Nothing and the
            ' completion handler receives no data.
            e.Result = clsFactor.Load_SellFactor(iUserId, sConnect, sQSellFactore)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwSellFactor_DoWork", , , 7)
        End Try
    End Sub


    Private Sub bwSellFactor_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSellFactor.RunWorkerCompleted
        Try
            dgSellFactor.Rows.Clear()
            Dim S As String = e.Result
            lblFactor.Text = "فاکتورفروش"
            ' "Z1" and "Error" are sentinel results, and both leave the grid empty.
            Select Case S
                Case "Z1"
                    Exit Sub
                Case "Error"
                    Me.Cursor = Cursors.Default
                    grpWait.Visible = False
                    Exit Sub
            End Select
            ' The grid is disabled while rows are added, so dgSellFactor_SelectionChanged exits
            ' early instead of starting a detail load for every added row.
            dgSellFactor.Enabled = False
            Dim S1 As String()
            Dim S2 As String()
            Dim S22 As String()
            Dim i As Integer
            S1 = Split(S, "^")
            S2 = Split(S1(0), "~")
            ' The record list ends with a trailing "~", so the last split piece is empty and is
            ' skipped. For example, "r1~r2~" splits into three pieces, and only indices 0 and 1
            ' are added.
            For i = 0 To UBound(S2) - 1
                S22 = Split(S2(i), "|")
                ' Each record needs at least 8 "|"-separated fields, or the indexing throws and
                ' the Catch logs it.
                dgSellFactor.Rows.Add(S22(0), S22(1), S22(2), S22(3), S22(4), S22(5), S22(6), S22(7))
            Next

            lblFactor.Text = "  جمع فاکتور فروش : " & S1(1)

            dgSellFactor.Enabled = True
            ' SelectedRows shrinks as each row is deselected, so index 0 is cleared until none
            ' remain; the first row is then selected, which re-enters SelectionChanged and loads
            ' its details.
            While dgSellFactor.SelectedRows.Count > 0
                dgSellFactor.SelectedRows(0).Selected = False
            End While
            dgSellFactor.Rows(0).Selected = True

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwSellFactor_RunWorkerCompleted", , , 7)
        End Try
    End Sub


    Private Sub bwFinancial_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwFinancial.DoWork
        Try
            ' The checkbox picks which loader runs; both loaders receive the same filter fragment
            ' in sQFinance, which btnSearch_Click sets.
            If chkFacture.Checked = True Then
                e.Result = clsFactor.Load_RepFinancial(iUserId, sConnect, sQFinance)
            Else
                e.Result = clsFactor.Load_Financial(iUserId, sConnect, sQFinance)
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwFinancial_DoWork", , , 7)
        End Try

    End Sub


    Private Sub bwFinancial_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwFinancial.RunWorkerCompleted
        Try

            dgFinancial.Rows.Clear()
            Dim S As String = e.Result
            lblRecNo.Text = "اسناد مالی"
            ' Unlike the sell facture handler, both sentinels here also hide the wait panel and
            ' restore the cursor.
            Select Case S
                Case "Z1"
                    grpWait.Visible = False
                    Me.Cursor = Cursors.Default
                    Exit Sub

                Case "Error"
                    grpWait.Visible = False
                    Me.Cursor = Cursors.Default
                    Exit Sub

            End Select
            Dim S1 As String()
            Dim S2 As String()
            Dim S22 As String()
            Dim i As Integer
            S1 = Split(S, "^")
            S2 = Split(S1(0), "~")
            For i = 0 To UBound(S2) - 1
                S22 = Split(S2(i), "|")
                ' Finance records need 15 fields each; the same trailing "~" rule as the sell
                ' facture parsing applies.
                dgFinancial.Rows.Add(S22(0), S22(1), S22(2), S22(3), S22(4), S22(5), S22(6), S22(7), S22(8), S22(9), S22(10), S22(11), S22(12), S22(13), S22(14))
            Next

            lblRecNo.Text = "  جمع اسناد مالی : " & S1(1)

            ' Reconciles the two grids: each sell facture row sums TotalP over the finance rows
            ' whose FactureNO2 equals its FactorNo. For example, a facture of "1,500,000" with
            ' finance rows of 1,000,000 and 700,000 gives 1,700,000 and turns light blue; with
            ' only 1,000,000 it turns light pink; an exact match keeps its colour.
            If dgFinancial.Rows.Count > 0 Then
                Dim FNO As Long
                Dim SellPrice As Long
                Dim AC As Long
                Dim TPF As Long
                For i = 0 To dgSellFactor.Rows.Count - 1
                    TPF = 0
                    ' Commas are stripped so that thousands-separated text converts to a number.
                    SellPrice = CLng(Replace(dgSellFactor.Rows(i).Cells("TotalPrice").Value, ",", ""))
                    FNO = dgSellFactor.Rows(i).Cells("FactorNo").Value
                    For AC = 0 To dgFinancial.Rows.Count - 1
                        If FNO = dgFinancial.Rows(AC).Cells("FactureNO2").Value Then
                            ' Empty amounts are skipped so CDbl is never applied to an empty
                            ' string; the Double is added into a Long total.
                            If dgFinancial.Rows(AC).Cells("TotalP").Value <> "" Then
                                TPF += CDbl(Replace(dgFinancial.Rows(AC).Cells("TotalP").Value, ",", ""))
                            End If
                        End If
                    Next
                    ' The "###,###" format renders a zero total as an empty string, so a facture
                    ' with no matching finance rows shows a blank cell.
                    dgSellFactor.Rows(i).Cells("FinancePrice").Value = TPF.ToString("###,###")

                    If TPF > SellPrice Then
                        dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
                    ElseIf TPF < SellPrice Then
                        dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightPink
                    End If
                Next
                dgSellFactor.Refresh()

            End If
            ' Clears the finance grid's selection so that no row appears chosen after loading.
            While dgFinancial.SelectedRows.Count > 0
                dgFinancial.SelectedRows(0).Selected = False
            End While
            grpWait.Visible = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The wait panel and cursor are restored here too, because an exception skips the
            ' normal reset above.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwFinancial_RunWorkerCompleted", , , 7)
            grpWait.Visible = False
            Me.Cursor = Cursors.Default
        Finally

        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub dgSellFactor_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgSellFactor.CellContentClick

    End Sub

    Private Sub dgSellFactor_SelectionChanged(sender As Object, e As EventArgs) Handles dgSellFactor.SelectionChanged
        Try


            ' Skips detail loading while the grid is disabled during population, or when nothing
            ' is selected.
            If dgSellFactor.Enabled = False Or dgSellFactor.SelectedRows.Count = 0 Then Exit Sub


            dgDetails.DataSource = Nothing
            dgDetails.Rows.Clear()
            ' The first cell of the selected row is used as the ParentFactureID of the detail
            ' lines.
            sSQL3 = "SELECT   StuffSerialNO 'ش/سریال', StuffName 'نام کالا', StuffCount 'تعداد', StuffPrice 'قیمت', StuffDiscount 'تخفیف',StuffWarranty 'گارانتی' ,StuffComments 'توضیحات', StoreName 'انبار' from tblSTORE_SellFacturesDetails where ParentFactureID=" & dgSellFactor.SelectedRows(0).Cells(0).Value
            ' BackgroundWorker.RunWorkerAsync throws when the worker is already busy; such an
            ' exception reaches the Catch, unlike dgCP_DoubleClick, which checks IsBusy first.
            bwDetails.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgSellFactor_SelectionChanged", , , 7)
        Finally
        End Try
    End Sub

    Private Sub bwDetails_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwDetails.DoWork
        Dim cn As SqlConnection = Nothing
        Try
            ' cn is local to this worker, so it is closed in Finally whether or not Fill succeeded.
            cn = Connect.ConnectDB(sConnect)
            Dim cmd As New SqlCommand(sSQL3, cn)
            Dim ds As New DataSet
            Dim da As New SqlDataAdapter
            da.SelectCommand = cmd
            da.Fill(ds, "tbl1")
            ' The DataTable travels back through e.Result and is bound on the UI thread in the
            ' completion handler, not here.
            e.Result = ds.Tables(0)
        Catch ex As Exception
            ' On failure e.Result stays Nothing, so the completion handler binds Nothing and the
            ' detail grid is left empty.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwDetails_DoWork", , , 7)
        Finally
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Sub

    Private Sub bwDetails_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwDetails.RunWorkerCompleted
        Try
            dgDetails.DataSource = e.Result
            Me.Cursor = Cursors.Default

            grpWait.Visible = False
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwDetails_RunWorkerCompleted", , , 7)
        Finally
        End Try
    End Sub

    Private Sub rbPersonnel_CheckedChanged(sender As Object, e As EventArgs)
        Try

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\rbPersonnel_CheckedChanged", , , 7)
        Finally
        End Try
    End Sub


    Private Sub cmbU_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbU.SelectedIndexChanged
        Try
            ' Choosing a customer reloads the summary through Fill_dg.
            Fill_dg()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\cmbU_SelectedIndexChanged", , , 7)
        Finally
        End Try
    End Sub


    Private Sub chkFacture_CheckedChanged(sender As Object, e As EventArgs) Handles chkFacture.CheckedChanged
        Try
            ' Toggling the checkbox also reloads, because bw1_RunWorkerCompleted computes the
            ' facture totals only while it is checked.
            Fill_dg()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\chkFacture_CheckedChanged", , , 7)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Clears all three grids and starts bw1; the caller's exception handling also catches the
    ''' exception from starting bw1 while it is still busy.
    ''' </summary>
    Sub Fill_dg()
        Try
            dgSellFactor.DataSource = Nothing
            dgSellFactor.Rows.Clear()

            dgFinancial.Rows.Clear()
            dgDetails.DataSource = Nothing
            dgDetails.Rows.Clear()
            ' With no item selected, sQN keeps its previous value rather than being cleared.
            If cmbU.SelectedIndex <> -1 Then sQN = cmbU.SelectedItem
            ' An empty sQ means Load_Finance and the per-customer sum query get no extra filter.
            sQ = ""
            grpWait.Width = Me.Width
            bw1.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dg", , , 7)
        Finally
        End Try
    End Sub
    Private Sub bw1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork

        ' There is no Try here; an exception instead arrives as e.Error, and reading e.Result in
        ' the completion handler then throws, so that handler's Catch logs it.
        e.Result = clsFactor.Load_Finance(iUserId, sConnect, sQ, sQN)
    End Sub

    Private Sub bw1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw1.RunWorkerCompleted

        Try
            lblSum.Text = ""

            Dim S As String = e.Result
            Select Case S
                Case "Z1"
                    Exit Sub

                Case "Error"
                    Exit Sub

            End Select
            Dim S1 As String()
            Dim S2 As String()
            Dim S22 As String()
            Dim i As Integer
            S1 = Split(S, "^")
            S2 = Split(S1(0), "~")
            Dim iCFactor As Long = 0
            Dim TotalCAll As Long = 0
            Dim iCFS As String
            ' Field 0 of each record is used as the customer id for a per-customer sum of
            ' non-deleted, non-pre factures with that title. For example, sums of 2,000,000 and
            ' 500,000 make TotalCAll 2,500,000.
            For i = 0 To UBound(S2) - 1
                S22 = Split(S2(i), "|")

                If chkFacture.Checked = True Then
                    iCFS = clsFactor.GeneralStore(iUserId, sConnect, "select sum(TotalPrice) M from tblSTORE_SellFacture  WHERE PurchaserCPID=" & S22(0) & " and IsPre=0 and Title='فاکتور فروش' and IsDeleted = 0 " & sQ, 1)
                    ' A sentinel reply counts as zero for that customer and is not added to the
                    ' grand total; Val reads the leading number of any other reply.
                    If iCFS = "Z1" Or iCFS = "Error" Then
                        iCFactor = 0
                    Else
                        iCFactor = Val(iCFS)
                        TotalCAll += iCFactor
                    End If
                End If
            Next


            chkFacture.Text = "جمع فاکتور"
            ' The caption is reset to its base text on every run, and the total is appended only
            ' while the box is checked.
            If chkFacture.Checked = True Then chkFacture.Text = "جمع فاکتور : " & TotalCAll.ToString("###,###")
            lblSum.Text = "مالی : " & S1(1)

            ' Repeats the reconciliation in bwFinancial_RunWorkerCompleted and also accumulates
            ' surpluses and shortfalls. For example, factures of 1,000 and 800 against finance
            ' sums of 1,200 and 500 give BesCol 200 and BedCol 300.
            If dgFinancial.Rows.Count > 0 Then
                Dim FNO As Long
                Dim SellPrice As Long
                Dim AC As Long
                Dim TPF As Long
                Dim BedCol As Long = 0
                Dim BesCol As Long = 0
                For i = 0 To dgSellFactor.Rows.Count - 1
                    TPF = 0

                    SellPrice = CLng(Replace(dgSellFactor.Rows(i).Cells("TotalPrice").Value, ",", ""))
                    FNO = dgSellFactor.Rows(i).Cells("FactorNo").Value
                    For AC = 0 To dgFinancial.Rows.Count - 1
                        If FNO = dgFinancial.Rows(AC).Cells("FactureNO2").Value Then
                            If dgFinancial.Rows(AC).Cells("TotalP").Value <> "" Then
                                TPF += CDbl(Replace(dgFinancial.Rows(AC).Cells("TotalP").Value, ",", ""))
                            End If
                        End If
                    Next
                    dgSellFactor.Rows(i).Cells("FinancePrice").Value = TPF.ToString("###,###")

                    If TPF > SellPrice Then
                        dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
                        BesCol += (TPF - SellPrice)
                    ElseIf TPF < SellPrice Then
                        dgSellFactor.Rows(i).DefaultCellStyle.BackColor = Color.LightPink
                        BedCol += (SellPrice - TPF)

                    End If
                Next
                lblbed.Text = " بدهکار : " & CStr(BedCol)
                lblBes.Text = " بستانکار : " & CStr(BesCol)

                dgSellFactor.Refresh()
            End If
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bw1_RunWorkerCompleted", , , 7)
        Finally
            ' Finally also runs on the "Z1" and "Error" exits above, so the cursor and wait panel
            ' are always restored.
            Me.Cursor = Cursors.Default
            grpWait.Visible = False
        End Try
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            ' For a customer search, txtSearch.Tag must hold a chosen customer id;
            ' txtCP_TextChanged resets it to -1 until a row is double-clicked in dgCP.
            If txtCP.Visible = True Then
                If txtSearch.Tag = -1 Then
                    msg.ShowMessage(0, ".لطفاً ابتدا شرکت را انتخاب نمائید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
            Else
                txtSearch.Text = Trim(txtSearch.Text)
            End If

            ' The grid stays disabled while it is rebound, so selection events caused by binding
            ' do not start detail loads.
            dgSellFactor.Enabled = False
            dgSellFactor.DataSource = Nothing
            dgSellFactor.Rows.Clear()
            dgDetails.DataSource = Nothing
            dgDetails.Rows.Clear()

            dgFinancial.DataSource = Nothing
            dgFinancial.Rows.Clear()

            grpWait.Width = Me.Width
            grpWait.Visible = True
            Me.Cursor = Cursors.WaitCursor

            Dim lNo As Long
            Dim sSQL As String = " select s.FormID 'ش/فرم',C.chName + ' ' + C.chPFName 'مشتری',s.FactureNO 'ش/فاکتور',s.FormDate 'تاریخ', s.CreatorName 'ایجادکننده', s.CreationDate 'تاریخ ایجاد',s.LastEditorName 'ویرایشگر',s.LastEditDate 'تاریخ ویرایش',s.SellerName فروشنده, s.RequesterID 'ش/درخواستگر',s.RequesterName 'درخواستگر',s.PurchaserCPID 'ش/مشتری',s.Discount 'تخفیف1', s.DiscountComment 'شرح1', s.Discount2 'تخفیف2', s.DiscountComment2 '2شرح', s.Discount3 'تخفیف3', s.DiscountComment3 '3شرح', s.TotalPrice 'قیمت نهایی',s.DynamicCommentIDs 'ش/قطعات',s.Comments 'توضیحات',s.Title 'نوع فاکتور',s.SellerTel 'تلفن فروشنده' from tblSTORE_SellFacture s inner join tblIMS_CompanyPerson C on C.iId=s.PurchaserCPID  where s.IsDeleted=0  "
            ' Search modes: 0 = by customer, 1 = by facture number, 2 = by finance document
            ' number, 3 = no filter. Each mode loads sell factures synchronously and starts
            ' bwFinancial with a matching sQFinance fragment.
            Select Case cmbSearch.SelectedIndex
                Case 0
                    sSQL &= " and s.PurchaserCPID=" & txtSearch.Tag
                    cn = Connect.ConnectDB(sConnect)
                    cmd = New SqlCommand(sSQL, cn)
                    Dim ds As New DataSet
                    Dim da As New SqlDataAdapter
                    da.SelectCommand = cmd
                    da.Fill(ds, "tbl1")
                    dgSellFactor.DataSource = ds.Tables(0)

                    sQFinance = " and a.CPID=" & txtSearch.Tag
                    bwFinancial.RunWorkerAsync()


                Case 1
                    ' Long.TryParse both validates the input and supplies lNo for the SQL and the
                    ' finance filter; Exit Sub inside Try still runs the Finally block below.
                    If txtSearch.Text = "" Or Not Long.TryParse(txtSearch.Text, lNo) Then
                        msg.ShowMessage(0, ".لطفاً شماره فاکتور را مشخص نمائید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Exit Sub
                    End If
                    sSQL &= " and s.FactureNo=" & lNo
                    cn = Connect.ConnectDB(sConnect)
                    cmd = New SqlCommand(sSQL, cn)
                    Dim ds As New DataSet
                    Dim da As New SqlDataAdapter
                    da.SelectCommand = cmd
                    da.Fill(ds, "tbl1")
                    dgSellFactor.DataSource = ds.Tables(0)

                    sQFinance = " and a.RelatedID=" & lNo
                    bwFinancial.RunWorkerAsync()

                Case 2
                    If txtSearch.Text = "" Or Not Long.TryParse(txtSearch.Text, lNo) Then
                        msg.ShowMessage(0, ".لطفاً شماره سندمالی را مشخص نمائید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Exit Sub
                    End If
                    ' Removes the WHERE text from the base query, appends a join to the finance
                    ' form table on RelatedID = FactureNo, then re-adds the condition plus the
                    ' document number. The Replace works only while the base query contains that
                    ' exact text.
                    sSQL = Replace(sSQL, "where s.IsDeleted=0", "") & " inner join tblStore_FinanceForm f on f.RelatedID=s.FactureNo where s.IsDeleted=0 and f.FactureNo=" & lNo
                    cn = Connect.ConnectDB(sConnect)
                    cmd = New SqlCommand(sSQL, cn)
                    Dim ds As New DataSet
                    Dim da As New SqlDataAdapter
                    da.SelectCommand = cmd
                    da.Fill(ds, "tbl1")
                    dgSellFactor.DataSource = ds.Tables(0)

                    sQFinance = " and a.FactureNo=" & lNo
                    bwFinancial.RunWorkerAsync()

                Case 3
                    ' The worker starts before the synchronous query here, but its completion
                    ' handler runs on the UI thread only after this click handler returns, so
                    ' dgSellFactor is already filled by then.
                    sQFinance = ""
                    bwFinancial.RunWorkerAsync()
                    cn = Connect.ConnectDB(sConnect)
                    cmd = New SqlCommand(sSQL, cn)
                    Dim ds As New DataSet
                    Dim da As New SqlDataAdapter
                    da.SelectCommand = cmd
                    da.Fill(ds, "tbl1")
                    dgSellFactor.DataSource = ds.Tables(0)

            End Select

            ' The grid is still disabled from above, so with exactly one selected row it is
            ' enabled and the selection handler is called by hand to load that row's details.
            If dgSellFactor.SelectedRows.Count = 1 And dgSellFactor.Enabled = False Then
                dgSellFactor.Enabled = True
                dgSellFactor_SelectionChanged(sender, e)
            End If

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgSellFactor_SelectionChanged", , , 7)
        Finally
            ' Runs on every exit, including the validation exits, so the grid is never left
            ' disabled.
            dgSellFactor.Enabled = True

            grpWait.Visible = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmbSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSearch.SelectedIndexChanged
        ' Resets the customer picker and sets txtCP.Tag to 0, so the next typed text triggers a
        ' lookup again.
        txtCP.Visible = False
        txtSearch.Text = ""
        txtCP.Tag = 0
        txtCP.Text = ""
        txtCP.BackColor = Color.White

        Select Case cmbSearch.SelectedIndex
            ' Only mode 0 shows the customer box; modes 1 and 2 use the typed number, and mode 3
            ' disables input.
            Case 0, 1, 2
                txtSearch.Enabled = True
                If cmbSearch.SelectedIndex = 0 Then
                    txtCP.Visible = True

                End If
            Case 3

                txtSearch.Text = ""
                txtSearch.Enabled = False
        End Select
    End Sub

    Private Sub txtCP_TextChanged(sender As Object, e As EventArgs) Handles txtCP.TextChanged
        Try

            ' A Tag of 1 suppresses the lookup while dgCP_DoubleClick writes the chosen name into
            ' the box.
            If Trim(txtCP.Text) = "" Or txtCP.Tag = 1 Then
                grpCP.Visible = False
                Exit Sub
            End If
            ' Marks the customer as not chosen, so btnSearch_Click refuses to search until a row
            ' is double-clicked.
            txtSearch.Tag = -1
            txtCP.BackColor = Color.White

            grpCP.Visible = True
            dgCP.DataSource = Nothing
            dgCP.Rows.Clear()
            cn = Connect.ConnectDB(sConnect)
            Dim sSQL As String = "select iId ,chName  from tblIMS_CompanyPerson where bDelete=0 and chName like @chName order by chName "
            cmd = New SqlCommand(sSQL, cn)
            ' The typed text is passed as a parameter and wrapped in "%" on both sides, so names
            ' containing it anywhere match.
            cmd.Parameters.AddWithValue("@chName", "%" & Trim(txtCP.Text) & "%")
            Dim ds As New DataSet
            Dim da As New SqlDataAdapter
            da.SelectCommand = cmd
            da.Fill(ds, "tbl1")
            dgCP.DataSource = ds.Tables(0)
            ' The id column stays bound for dgCP_DoubleClick but is hidden; the name column fills
            ' the grid less 20 pixels.
            dgCP.Columns(0).Visible = False
            dgCP.Columns(1).Width = dgCP.Width - 20
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\txtCP_TextChanged", , , 7)
        End Try
    End Sub

    Private Sub dgCP_DoubleClick(sender As Object, e As EventArgs) Handles dgCP.DoubleClick
        Try
            If dgCP.SelectedRows.Count = 0 Then Exit Sub

            txtCP.BackColor = Color.Cyan
            ' Tag is set to 1 before the text is assigned, so the TextChanged handler neither
            ' reopens the list nor resets txtSearch.Tag; it is then reset to 0.
            txtCP.Tag = 1
            txtSearch.Tag = dgCP.SelectedRows(0).Cells("iId").Value
            txtCP.Text = dgCP.SelectedRows(0).Cells("chName").Value
            txtCP.Tag = 0
            grpCP.Visible = False
            ' Runs the search directly, which uses the id just stored in txtSearch.Tag.
            btnSearch_Click(sender, e)

            ' The search above may leave no selection, and then the handler exits here.
            If dgSellFactor.SelectedRows.Count = 0 OrElse Convert.ToString(dgSellFactor.SelectedRows(0).Cells(0).Value) = "" Then Exit Sub
            dgDetails.DataSource = Nothing
            dgDetails.Rows.Clear()
            sSQL3 = "SELECT   StuffSerialNO 'ش/سریال', StuffName 'نام کالا', StuffCount 'تعداد', StuffPrice 'قیمت', StuffDiscount 'تخفیف',StuffWarranty 'گارانتی' ,StuffComments 'توضیحات', StoreName 'انبار' from tblSTORE_SellFacturesDetails where ParentFactureID=" & dgSellFactor.SelectedRows(0).Cells(0).Value
            ' Checking IsBusy avoids the exception RunWorkerAsync raises when a detail load is
            ' still running; in that case this request is simply skipped.
            If Not bwDetails.IsBusy Then bwDetails.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dgCP_DoubleClick", , , 7)
        End Try
    End Sub

    Private Sub dgCP_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCP.CellContentClick

    End Sub
End Class
