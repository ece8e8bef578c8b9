' Shows which personnel are logged on and lets the user browse and count their entries in
' tblIMS_Log. At load, tv1 gets one node per person; each node's Tag holds the user id and its
' image index mirrors the person's bOn flag, which tim1 re-polls while the window is in normal
' state. Checking or selecting nodes fills iPIdString and re-runs btnRefresh_Click, which joins
' that id list with the period chosen in cmbTerm into the query shown in dg1. The dg2 panel lists
' user and system-name pairs; selecting one stores a query in sQState and runs it on bwRefresh,
' whose completion handler binds the shared ds to dg1. btnSeeNo_Click instead fills dgNo with
' counts of log entries per person and per chQuery value.
Imports DalteZa
Imports System.Data.SqlClient

Public Class frmPersonnelState
    ''' <summary>
    ''' iPIdString starts as "," and, while built by tv1_AfterCheck, keeps a comma before and after
    ''' every id (",5,9,"), so one id can be removed by replacing ",id," with ",". sQState carries
    ''' the last log query from dg2_SelectionChanged to bwRefresh_DoWork.
    ''' </summary>
    Dim sResult As String, iPIdString As String = ",", sQState As String = ""
    ''' <summary>
    ''' Filled on the worker thread in bwRefresh_DoWork and read on the UI thread in
    ''' bwRefresh_RunWorkerCompleted.
    ''' </summary>
    Dim ds As DataSet
    Dim cn As New SqlConnection
    Dim Connect As New clsConnectDB, bug As New clsBug, msg As New clsConvertButton
    Dim cmd As SqlCommand
    Dim imsModule As New clsIMS_Module
    ''' <summary>
    ''' iFarsiDate is the server date with its slashes removed, read as an eight-digit number whose
    ''' first four digits are the year and next two the month.
    ''' </summary>
    Dim iUserId, iFarsiDate As Integer
    Dim sConnect, sUserAccess As String
    ''' <summary>
    ''' The arguments are stored before InitializeComponent runs, so every handler that fires during
    ''' or after setup already has them.
    ''' </summary>
    Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        InitializeComponent()
    End Sub

    Private Sub frmUserState_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim v As New NorvivexShowVerion.Version
        Me.Text = Me.Text & " نسخه :" & v.VersionCaption("QuaraLor")

        Dim sql As New clsSQL
        Dim Date1 = sql.SQLDateP(iUserId, sConnect)
        ' A date text of the form dddd/dd/dd becomes an eight-digit integer;
        ' cmbTerm_SelectedIndexChanged and both report handlers later slice this number back into
        ' year and month.
        iFarsiDate = CInt(Val(Replace(Date1, "/", "")))
        ' The tree is filled before cmbTerm is set, so if that selection raises
        ' cmbTerm_SelectedIndexChanged, the date needed for presetting the period controls is
        ' already in place.
        Fill_U()
        cmbTerm.SelectedItem = "تاريخ"
    End Sub

    ''' <summary>
    ''' Adds one tree node per record returned by Search_UseriIdName and sets its starting online
    ''' icon; any exception is logged through bug.Save and stops the filling.
    ''' </summary>
    Sub Fill_U()
        Try
            Dim p As New clsGenaral, Personnel As New clsPersonnel
            sResult = Personnel.Search_UseriIdName(iUserId, sConnect, 1)
            Dim i As Integer
            Dim str() As String
            Dim sPersonnel() As String
            Select Case sResult
                ' "Z1" is taken to mean no records, so the tree stays empty.
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", , " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Return
                Case Is <> ""
                    ' Records are separated by "~" and fields by "|"; field 0 is the user id, kept
                    ' in the node Tag, and field 2 is the text shown.
                    str = Split(sResult, "~")
                    Dim sw As String
                    ' The loop stops before the last element, because the text ending in "~"
                    ' leaves an empty piece after the final separator.
                    For i = 0 To UBound(str) - 1
                        sPersonnel = Split(str(i), "|")
                        tv1.Nodes.Add(sPersonnel(2))
                        ' Nodes(i) is the node just added only while the tree started empty, since
                        ' nodes are appended in record order.
                        tv1.Nodes.Item(i).Tag = sPersonnel(0)
                        sw = p.GeneralQuery_asM(iUserId, sConnect, "select bOn M from tblIMS_Personnel where iUserId=" & sPersonnel(0))
                        ' The returned text is compared as a Boolean: false gives image 0 and true
                        ' gives image 1.
                        Select Case sw
                            Case False
                                tv1.Nodes.Item(i).ImageIndex = 0
                            Case True
                                tv1.Nodes.Item(i).ImageIndex = 1
                        End Select
                    Next i
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_U", , , 7)
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads bOn for every node on each tick and changes the image index only when the stored
    ''' state differs, so unchanged nodes are not redrawn.
    ''' </summary>
    Private Sub tim1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tim1.Tick
        Dim p As New clsGenaral
        Dim i As Integer
        For i = 0 To tv1.Nodes.Count - 1
            sResult = p.GeneralQuery_asM(iUserId, sConnect, "select bOn M from tblIMS_Personnel where iUserId=" & tv1.Nodes.Item(i).Tag)
            Select Case sResult
                Case True
                    If tv1.Nodes.Item(i).ImageIndex = 0 Then
                        tv1.Nodes.Item(i).ImageIndex = 1
                    End If
                Case False
                    If tv1.Nodes.Item(i).ImageIndex = 1 Then
                        tv1.Nodes.Item(i).ImageIndex = 0
                    End If
            End Select
        Next i
    End Sub

    ''' <summary>
    ''' Keeps iPIdString in step with the checked nodes. Example: "," becomes ",5," after checking
    ''' 5, then ",5,9," after checking 9, then ",9," after unchecking 5.
    ''' </summary>
    Private Sub tv1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv1.AfterCheck
        Try
            Select Case e.Node.Checked
                Case False
                    iPIdString = Replace(iPIdString, "," & e.Node.Tag & ",", ",")
                Case True
                    iPIdString = iPIdString & e.Node.Tag & ","
            End Select
            ' The old results are cleared first, so unchecking the last node leaves an empty grid
            ' instead of stale rows.
            dg1.DataSource = Nothing
            dg1.Rows.Clear()
            ' Once no id is left, no query is run.
            If iPIdString = "," Then
                Exit Sub
            End If
            btnRefresh_Click(sender, e)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\tv1_AfterCheck", , , 7)
        End Try
    End Sub

    Private Sub cmbTerm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerm.SelectedIndexChanged
        ' Index 0 or none disables the period group. Index 1 shows the two date pickers preset to
        ' today, and index 2 hides them and uses month combos.
        Select Case cmbTerm.SelectedIndex
            Case -1, 0
                grpAzTa.Enabled = False
            Case 1
                grpAzTa.Enabled = True
                fdpAz.Visible = True : fdpTa.Visible = True
                ' The format "####/##/##" puts the slashes back into the eight-digit date, giving
                ' the ten-character text that the length checks in the report handlers look for.
                fdpAz.Text = iFarsiDate.ToString("####/##/##") : fdpTa.Text = iFarsiDate.ToString("####/##/##")
            Case 2
                grpAzTa.Enabled = True
                fdpAz.Visible = False : fdpTa.Visible = False
                ' Left 6 keeps year and month digits and Right 2 keeps the month, so month 07
                ' selects combo index 6 in both month combos.
                Dim iMonth As Integer = Strings.Left(iFarsiDate, 6)
                iMonth = Strings.Right(iMonth, 2)
                cmbAz.SelectedIndex = iMonth - 1 : cmbTa.SelectedIndex = iMonth - 1
        End Select
    End Sub

    ''' <summary>
    ''' Builds the period filter and the id list into one query, fills a fresh DataSet on the UI
    ''' thread and binds it to dg1.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim sQ As String = ""
        Select Case cmbTerm.SelectedIndex
            Case -1, 0
            Case 1
                ' A date counts only when its text is exactly ten characters. With neither date
                ' set the user is warned and nothing is queried; with one set, only that bound is
                ' applied.
                If Len(fdpAz.Text) < 10 And Len(fdpTa.Text) < 10 Then
                    msg.ShowMessage(0, ".لطفاً تاریخ را مشخص نمایید ", "خطا", "تاًييد", , " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    fdpAz.Focus() : UseWaitCursor = False : Exit Sub
                ElseIf Len(fdpAz.Text) = 10 And Len(fdpTa.Text) = 10 Then
                    sQ = sQ & " and L.chDate<=@Ta and L.chDate>=@Az"
                ElseIf Len(fdpTa.Text) = 10 Then
                    sQ = sQ & " and L.chDate<=@Ta"
                ElseIf Len(fdpAz.Text) = 10 Then
                    sQ = sQ & " and L.chDate>=@Az"
                End If
            Case 2
                Dim chDate As String
                If cmbTa.SelectedIndex <> -1 Then
                    ' The month range uses only the current year from iFarsiDate. Combo index 2
                    ' gives month "03" and the upper bound 'yyyy/03/31', while the lower bound
                    ' uses day 01; the zero padding makes the text comparison on chDate follow
                    ' date order.
                    chDate = Strings.Left(iFarsiDate, 4) & "/" & IIf(cmbTa.SelectedIndex + 1 < 10, "0" & cmbTa.SelectedIndex + 1, cmbTa.SelectedIndex + 1) & "/31"
                    sQ = sQ & " and L.chDate<='" & chDate & "'"
                End If
                If cmbAz.SelectedIndex <> -1 Then
                    chDate = Strings.Left(iFarsiDate, 4) & "/" & IIf(cmbAz.SelectedIndex + 1 < 10, "0" & cmbAz.SelectedIndex + 1, cmbAz.SelectedIndex + 1) & "/01"
                    sQ = sQ & " and L.chDate>='" & chDate & "'"
                End If
        End Select
        ' Trimming the commas turns ",5,9," into "5,9". An empty list becomes NULL, and IN (NULL)
        ' matches no row.
        sQState = "select L.chDay 'روز',L.chDate 'تاریخ',L.chTime 'زمان',C.chName + ' '+ C.chPFName 'نام کاربر',L.chSystemUserName 'نام سیستم',L.chQuery 'نام فرم',L.chMode 'وضعیت' from tblIMS_Log L inner join tblIMS_CompanyPerson C on C.iId=L.iUserId where L.iUserId in (" & IIf(iPIdString.Trim(","c) = "", "NULL", iPIdString.Trim(","c)) & ")" & sQ & " order by L.iId Desc "
        cn = Connect.ConnectDB(sConnect)
        cmd = New SqlCommand(sQState, cn)
        ' Both parameters are always added, even when the chosen period leaves them out of the
        ' query text.
        cmd.Parameters.AddWithValue("@Az", fdpAz.Text) : cmd.Parameters.AddWithValue("@Ta", fdpTa.Text)
        ds = New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        da.SelectCommand = cmd
        da.Fill(ds, "tbl1")
        cn.Close()
        dg1.DataSource = ds.Tables(0)
        ' The first three columns are sized by position and the system-name column by its alias,
        ' so the column order in the query must not change.
        dg1.Columns(0).Width = 55 : dg1.Columns(1).Width = 80 : dg1.Columns(2).Width = 50 : dg1.Columns("نام سیستم").Width = 130
        lblRecordNo.Text = " تعداد رکوردها : " & dg1.Rows.Count
    End Sub

    Private Sub tv1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv1.AfterSelect
        Try
            ' The full-access flag is true only when sUserAccess contains "~bFullAccess|3". If
            ' UserAcc refuses the node, the current grid is left as it is.
            If imsModule.UserAcc(iUserId, sConnect, e.Node.Tag, IIf(InStr(sUserAccess, "~bFullAccess|3") = 0, False, True)) = False Then
                Exit Sub
            End If
            If dg1.Visible = False Then
                dg1.Visible = True : dgNo.Visible = False
            End If
            dg1.DataSource = Nothing
            dg1.Rows.Clear()
            ' Selection replaces the whole id list with this single node's id, which has no
            ' surrounding commas.
            iPIdString = e.Node.Tag
            btnRefresh_Click(sender, e)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\tv1_AfterSelect", , , 7)
        End Try
    End Sub

    Private Sub frmUserState_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The status timer runs only in the normal window state and stops when the window is
        ' minimized or maximized.
        If Me.WindowState = FormWindowState.Normal Then
            tim1.Enabled = True
        Else
            tim1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles the dg2 panel. Closing it restarts the timer; opening it stops the timer and loads
    ''' every distinct user and system-name pair found in the log.
    ''' </summary>
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        Try
            dg1.DataSource = Nothing : dg1.Rows.Clear()

            If dg2.Visible Then
                dg2.Visible = False : btnP.Text = "Open" : tim1.Enabled = True : Exit Sub
            End If
            tim1.Enabled = False
            ' Any earlier selection is cleared so that dg2 starts with no row selected.
            While (dg2.SelectedRows.Count > 0)
                dg2.SelectedRows.Item(0).Selected = False
            End While
            btnP.Text = "Close"

            dg1.DataSource = Nothing : dg1.Rows.Clear()
            dg2.Visible = True
            dg2.DataSource = Nothing : dg2.Rows.Clear()
            Dim sQuery As String = "SELECT DISTINCT C.chName + ' ' + C.chPFName  'نام کاربر', L.chSystemUserName 'نام سیستم', L.iUserId FROM  tblIMS_Log L inner join tblIMS_CompanyPerson as C on C.iId=L.iUserId ORDER BY 'نام کاربر' "
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(sQuery, cn)
            Dim ds As New DataSet
            Dim da As New SqlDataAdapter
            da.SelectCommand = cmd
            da.Fill(ds, "tbl1")
            cn.Close()
            dg2.DataSource = ds.Tables(0)
            dg2.Columns(1).Width = 140
            ' The third column holds L.iUserId. It is hidden from view but read by
            ' dg2_SelectionChanged as Cells(2).
            dg2.Columns(2).Visible = False

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnP_Click", , , 7)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and must only touch the connection, the command and ds, never
    ''' controls. It reads the query that dg2_SelectionChanged left in sQState.
    ''' </summary>
    Private Sub bwRefresh_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwRefresh.DoWork
        Try
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(sQState, cn)
            ds = New DataSet
            Dim da As New SqlClient.SqlDataAdapter
            da.SelectCommand = cmd
            da.Fill(ds, "tbl1")
            cn.Close()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_DoWork", , , 7)
        End Try
    End Sub

    Private Sub bwRefresh_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwRefresh.RunWorkerCompleted
        Try
            ' The UI is restored before binding, so dg2, the cursor and the timer come back even
            ' when the bind below fails and is only logged.
            Cursor = Cursors.Default : grpWait.Visible = False : dg2.Enabled = True : tim1.Enabled = True
            dg1.DataSource = ds.Tables(0)
            dg1.Columns(0).Width = 55 : dg1.Columns(1).Width = 80 : dg1.Columns(2).Width = 50 : dg1.Columns("نام سیستم").Width = 130
            lblRecordNo.Text = " تعداد رکوردها : " & dg1.Rows.Count
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_RunWorkerCompleted", , , 7)
        End Try
    End Sub

    Private Sub dg2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg2.SelectionChanged
        Try
            ' Handles the empty selection raised while rows are being cleared or deselected.
            If dg2.SelectedRows.Count = 0 Then Exit Sub
            If dg1.Visible = False Then
                dg1.Visible = True : dgNo.Visible = False
            End If
            ' Disabling dg2 blocks a second selection while bwRefresh is still busy, since
            ' RunWorkerAsync on a busy worker throws.
            tim1.Enabled = False : dg2.Enabled = False : Cursor = Cursors.WaitCursor : grpWait.Visible = True : grpWait.Width = Me.Width
            ' Filters on both the hidden user id and the system name; quotes in the name are
            ' doubled to keep the SQL literal intact.
            sQState = "select L.chDay 'روز',L.chDate 'تاریخ',L.chTime 'زمان',C.chName  + ' ' + C.chPFName 'نام کاربر',L.chSystemUserName 'نام سیستم',L.chQuery 'نام فرم',L.chMode 'وضعیت' from tblIMS_Log L inner join tblIMS_CompanyPerson C on C.iId=L.iUserId  where L.iUserId=" & dg2.SelectedRows.Item(0).Cells(2).Value & " and L.chSystemUserName='" & Replace(Convert.ToString(dg2.SelectedRows.Item(0).Cells(1).Value), "'", "''") & "' order by L.iId Desc "
            ' sQState must be assigned before this call, because DoWork reads it.
            bwRefresh.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dg2_SelectionChanged", , , 7)
        End Try
    End Sub

    Private Sub cmbRep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\cmbRep_SelectedIndexChanged", , , 7)
        End Try
    End Sub

    ''' <summary>
    ''' Shows dgNo instead of dg1 and builds a count table: one column per distinct chQuery, one row
    ''' per tree node, and a final total row across all users.
    ''' </summary>
    Private Sub btnSeeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeeNo.Click
        Try
            dg1.Visible = False : dgNo.Visible = True
            Dim sQ As String = ""
            Select Case cmbTerm.SelectedIndex
                Case -1, 0
                Case 1
                    If Len(fdpAz.Text) < 10 And Len(fdpTa.Text) < 10 Then
                        msg.ShowMessage(0, ".لطفاً تاریخ را مشخص نمایید ", "خطا", "تاًييد", , " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        fdpAz.Focus() : UseWaitCursor = False : Exit Sub
                    ElseIf Len(fdpAz.Text) = 10 And Len(fdpTa.Text) = 10 Then
                        ' Same period rules as btnRefresh_Click, but with quoted literals and no
                        ' table alias, because these count queries read tblIMS_Log alone.
                        sQ = sQ & " and chDate<='" & Replace(fdpTa.Text, "'", "''") & "' and chDate>='" & Replace(fdpAz.Text, "'", "''") & "'"
                    ElseIf Len(fdpTa.Text) = 10 Then
                        sQ = sQ & " and chDate<='" & Replace(fdpTa.Text, "'", "''") & "'"
                    ElseIf Len(fdpAz.Text) = 10 Then
                        sQ = sQ & " and chDate>='" & Replace(fdpAz.Text, "'", "''") & "'"
                    End If
                Case 2
                    Dim chDate As String
                    If cmbTa.SelectedIndex <> -1 Then
                        chDate = Strings.Left(iFarsiDate, 4) & "/" & IIf(cmbTa.SelectedIndex + 1 < 10, "0" & cmbTa.SelectedIndex + 1, cmbTa.SelectedIndex + 1) & "/31"
                        sQ = sQ & " and chDate<='" & chDate & "'"
                    End If
                    If cmbAz.SelectedIndex <> -1 Then
                        chDate = Strings.Left(iFarsiDate, 4) & "/" & IIf(cmbAz.SelectedIndex + 1 < 10, "0" & cmbAz.SelectedIndex + 1, cmbAz.SelectedIndex + 1) & "/01"
                        sQ = sQ & " and chDate>='" & chDate & "'"
                    End If
            End Select

            ' The first name is the personnel column; each distinct chQuery from the whole log,
            ' regardless of period, is appended with a trailing "|".
            Dim ColumnNames As String = "نام پرسنل|"
            Dim iColCount As Integer = 0

            cn = Connect.ConnectDB(sConnect)
            Dim sQue As String = "SELECT DISTINCT chQuery AS M FROM tblIMS_Log"
            cmd = New SqlCommand(sQue, cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            If dr.HasRows Then
                Do While dr.Read : ColumnNames = ColumnNames & dr("M") & "|" : iColCount += 1 : Loop
            End If
            Dim result = Split(ColumnNames, "|")
            dr.Close()
            cn.Close()

            dgNo.Rows.Clear() : dgNo.Columns.Clear()
            ' With three distinct values, the split gives five pieces, the last one empty. Looping
            ' from 0 to iColCount adds four columns: the name column plus one per value.
            For ColCount = 0 To iColCount
                dgNo.Columns.Add("Col" & iColCount, result(ColCount))
            Next
            Dim i, j As Integer
            Dim p As New clsGenaral
            For i = 0 To tv1.Nodes.Count - 1
                dgNo.Rows.Add()
                dgNo.Rows.Item(i).Cells(0).Value = tv1.Nodes.Item(i).Text
                For j = 1 To iColCount
                    ' Each cell costs one count query for the node's user id, the column's chQuery
                    ' and the period filter.
                    sQue = "select count(*) as M from tblIMS_Log where chQuery='" & Replace(result(j), "'", "''") & "' and iUserId=" & tv1.Nodes.Item(i).Tag & sQ
                    sQue = p.GeneralQuery_asM(iUserId, sConnect, sQue)
                    ' "Z1" from GeneralQuery_asM is shown as 0.
                    dgNo.Rows.Item(i).Cells(j).Value = IIf(sQue = "Z1", 0, sQue)
                Next
                If i Mod 2 = 1 Then
                    dgNo.Rows.Item(i).DefaultCellStyle.BackColor = Color.LightGray
                End If
            Next
            ' After the loop, i equals the number of tree nodes, which is the index of this newly
            ' added total row.
            dgNo.Rows.Add()
            dgNo.Rows.Item(i).Cells(0).Value = "جمع کل"
            For j = 1 To iColCount
                sQue = "select count(*) as M from tblIMS_Log where chQuery='" & Replace(result(j), "'", "''") & "' " & sQ
                sQue = p.GeneralQuery_asM(iUserId, sConnect, sQue)
                dgNo.Rows.Item(i).Cells(j).Value = IIf(sQue = "Z1", 0, sQue)
            Next
            dgNo.Rows.Item(i).DefaultCellStyle.BackColor = Color.Red
            dgNo.Columns(0).Frozen = True

            Dim sTitle = ""
            ' The title follows the month combos when the month item is chosen and the date
            ' pickers otherwise; a single month or date gets the shorter title.
            If cmbTerm.SelectedItem = "ماه" Then
                If cmbAz.SelectedIndex = cmbTa.SelectedIndex Then
                    sTitle = " گزارش ماه " & cmbAz.SelectedItem
                Else
                    sTitle = " گزارش از ماه " & cmbAz.SelectedItem & " تا ماه " & cmbTa.SelectedItem
                End If
            Else
                If fdpAz.Text = fdpTa.Text Then
                    sTitle = " گزارش تاریخ " & fdpAz.Text
                Else
                    sTitle = " گزارش از تاریخ " & fdpAz.Text & " تا تاریخ " & fdpTa.Text
                End If
            End If
            ' The row count includes the total row.
            lblRecordNo.Text = sTitle & "       تعداد رکوردها : " & dgNo.Rows.Count
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\btnSeeNo_Click", , , 7)
        End Try
    End Sub

    Private Sub dg2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg2.CellContentClick

    End Sub
End Class
