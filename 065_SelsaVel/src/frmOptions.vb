' Edits application settings and writes them to the database, and runs two bulk maintenance jobs:
' one on product prices and one on quarantine records. The constructor stores the connection
' string, user id and access string, and every query uses them. Load fills the date fields, the
' user list, the stored options, the newest version row, the benefit grid and the dollar price.
' Most helper queries return one string, with rows ending in "~" and fields split by "|", or the
' markers "Z1", "Error" or "Z". The shared sResult field holds the latest reply. Saving settings
' and version data adds a new row. Grid edits are written one cell at a time, and the finance and
' quarantine buttons update many rows in a loop.
Imports System.Data.SqlClient
Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 call used on load to switch the input language to the layout whose identifier string
    ''' is passed; Flags 1 asks Windows to activate it at once.
    ''' </summary>
    Public Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer
    Private bug As New DalteZa.clsBug
    Private msg As New DalteZa.clsConvertButton
    ''' <summary>
    ''' sResult is overwritten by almost every query. sQAdminUserId is a comma-terminated id list
    ''' kept by lvCompanuUnit_ItemCheck. ifarsidate holds today's date as digits only. iUserId,
    ''' sConnect and sUserAccess come from the constructor.
    ''' </summary>
    Dim sResult, sQAdminUserId As String, ifarsidate, iUserId As Integer, sUserAccess, sConnect As String
    Dim imsModule As New DalteZa.clsIMS_Module

#Region "Frm Event"
    ''' <summary>
    ''' Stores the caller's identity and connection before InitializeComponent, so the Load handler
    ''' and all queries can use them.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        MyBase.New()
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        InitializeComponent()
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub frmOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
    Private Sub frmOptions_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Hands every form key press to the shared module's Check_Text, which works on the event
        ' args directly.
        imsModule.Check_Text(e)
    End Sub
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim V As New NorvivexShowVerion.Version
        ' Adds the version caption read for this application to the existing title text.
        Me.Text = Me.Text & " نسخه :" & V.VersionCaption("SelsaVel")
        Dim str As String = "00000429"
        ' Switches the keyboard layout before any field takes input; the return value is ignored.
        LoadKeyboardLayout(str, 1)
        Dim S As New DalteZa.clsSQL
        txtDate.Text = S.SQLDateDay(iUserId, sConnect)
        Dim sDateS As String = S.SQLDateP(iUserId, sConnect)
        ' Removing the slashes turns a date such as "1390/05/12" into the integer 13900512. That
        ' value is saved with options and stamped on released quarantine rows.
        ifarsidate = Val(Replace(sDateS, "/", ""))
        mskDate.Text = ifarsidate
        ' Fill_User must run before Load_Info. Load_Info ticks the list items whose ids were
        ' saved, and each tick goes through ItemCheck, which rebuilds sQAdminUserId.
        Fill_User()
        Load_Info()
        Fill_Version()
        Fill_dg1()
        Fill_DollarPrice()
    End Sub
#End Region
#Region "Sub & Fun"
    Private Sub Fill_Version()
        Try
            Dim G As New DalteZa.clsGenaral
            ' Reads only the row with the highest iId for this project, so the latest saved
            ' version is always shown. If the reply is "Z1" or "Error", it has no "|" fields,
            ' indexing ArsV(1) throws, and the catch logs it.
            sResult = G.GeneralQuery_asM(iUserId, sConnect, "select chNewVerPath as M1,chFilePath as M2,chVersion as M3,chMsg as M4 from tblIMS_Version where chProjectName='BravoVio' and iId=(select max(iId) from tblIMS_Version where chProjectName='BravoVio')", 4)

            Dim ArsR As String() = Split(sResult, "~")
            Dim ArsV As String() = Split(ArsR(0), "|")
            txtNewVerPath.Text = ArsV(0)
            txtFilePath.Text = ArsV(1)
            txtVersion.Text = ArsV(2)
            txtMsg.Text = ArsV(3)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_Version", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
    Private Sub Load_Info()
        Try

            Dim M As New DalteZa.clsOptions
            ' The reply holds at least 20 "|" fields in fixed order. Fields 0–6 are the numeric
            ' limits, 7 is a comma-terminated user id list, 8–18 are text and numeric settings,
            ' and 19 is nMaxFixQNo.
            sResult = M.Load(iUserId, sConnect)
            Select Case sResult
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                ' Any non-empty reply other than the two markers is parsed. A reply with fewer
                ' than 20 fields throws, and the catch logs it.
                Case Is <> ""
                    Dim Ars As String() = Split(sResult, "|")
                    nCType0.Value = Val(Ars(0))
                    nCType1.Value = Val(Ars(1))
                    nCType2.Value = Val(Ars(2))
                    nCType3.Value = Val(Ars(3))
                    nCType4.Value = Val(Ars(4))
                    nMaxQNo.Value = Val(Ars(5))
                    nQAddDateNo.Value = Val(Ars(6))
                    If Ars(7) <> "" Then
                        Dim Arr As String() = Split(Ars(7), ",")
                        Dim i As Integer
                        Dim j As Integer
                        ' The id list ends with a comma, so its last split element is empty and is
                        ' skipped. For example, "5,12," splits to {"5","12",""}, so i runs from 0
                        ' to 1.
                        For i = 0 To UBound(Arr) - 1
                            For j = 0 To lvCompanuUnit.Items.Count - 1

                                ' SubItems(1) holds the user id that Fill_User placed there.
                                ' Setting Checked fires ItemCheck, which appends the id to
                                ' sQAdminUserId.
                                If Arr(i) = lvCompanuUnit.Items(j).SubItems(1).Text Then lvCompanuUnit.Items(j).Checked = True
                            Next
                        Next
                    End If
                    txtLate.Text = Ars(8)
                    ' CDec throws on text that is not numeric, while Val would give 0; the catch
                    ' below logs that case.
                    nLateNo.Value = CDec(Ars(9))
                    txtEnd.Text = Ars(10)
                    txtParticular.Text = Ars(11)
                    txtKartSub.Text = Ars(12)
                    txtLateSub.Text = Ars(13)
                    txtWorkRepSub.Text = Ars(14)
                    txtWorkHour.Text = Ars(15)
                    txtWorkHourSub.Text = Ars(16)
                    txtInsuranceHour.Text = Ars(17)
                    txtInsurancePrice.Text = Ars(18)

                    nMaxFixQNo.Value = Val(Ars(19))
            End Select

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Load_Info", "", "", 7, 0, "", True, 0)
        End Try

    End Sub
    Private Sub Fill_User()
        Try

            Dim G As New DalteZa.clsGenaral
            Dim FId As Integer = 0
            ' Finds the registry id of the quarantine form. Only users with access to that form
            ' are listed as candidates.
            sResult = G.GeneralQuery_asM(iUserId, sConnect, " select iId as M from tblIMS_Tables where chEFormName='frmQuarantine'")
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case "Z1"
                    msg.ShowMessage(0, ".جدول مالکیت مشتری یافت نشده است", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                Case Else
                    ' Implicit string-to-integer conversion; a reply that is not numeric throws
                    ' and is logged.
                    FId = sResult
            End Select

            Dim P As New DalteZa.clsPersonnel
            ' The join text is appended to the personnel search, limiting it to active users who
            ' hold an access row for that form id.
            sResult = P.Search_UseriIdName_SQ(iUserId, sConnect, " inner join tblIMS_PersonnelAccess as A on A.iUserId=P.iUserId where A.iFormId=" & FId & " and P.bActive=1  ")
            Select Case sResult
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case ""
                Case Is <> ""
                    Dim i As Integer
                    Dim Ars As String() = Split(sResult, "~")
                    Dim Ars2() As String
                    ' Rows end with "~", so the last, empty element is skipped.
                    For i = 0 To UBound(Ars) - 1
                        Ars2 = Split(Ars(i), "|")
                        ' Field 2 becomes the visible text and field 0, the user id, becomes
                        ' SubItems(1). Load_Info and ItemCheck both match ids against SubItems(1).
                        Dim L As New ListViewItem(Ars2(2), 0)
                        L.SubItems.Add(Ars2(0))
                        lvCompanuUnit.Items.Add(L)
                    Next
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_User", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub Fill_DollarPrice()
        Dim finfotable As DataTable = New DataTable
        Dim adapter As SqlDataAdapter
        Dim Sqlstring As String
        ' Reading the first row is enough: SetDollarPrice writes the same DollarPrice to every row
        ' of this table. An empty table makes Rows(0) throw, and the error text is shown.
        Sqlstring = "select top(1) DollarPrice from [dbo].[tblIMS_GroupComponentProduct]"
        adapter = New SqlDataAdapter(Sqlstring, sConnect)
        Try
            adapter.Fill(finfotable)
            Me.txtBoxDollerPrice.Text = finfotable.Rows(0).Item("DollarPrice").ToString
        Catch ex As Exception
            MsgBox("error : " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Handles both save buttons. Access level 2 is required, and the tab that is open decides
    ''' which table gets a new row.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, btnSave2.Click
        Dim P As New DalteZa.clsPersonnelAccess
        If P.AccessType(sUserAccess, Me.Name, 2) = False Then Exit Sub
        Dim sSQL As String = ""
        Dim G As New DalteZa.clsGenaral
        Select Case ssTab.SelectedIndex
            ' SelectedIndex is an integer matched against string cases by implicit conversion.
            ' Tabs 0 and 1 both save the options row.
            Case "0", "1"
                sSQL = "insert into tblIMS_Options (iUserID,iQDateNoCT0,iQDateNoCT1,iQDateNoCT2,iQDateNoCT3,iQDateNoPerson,iMaxQNo,iMaxFixQNo,iQTransactionDateNo,iDate,chDate,sQAdminUserId,chLate,iLateNo,chEnd,chParticular,iKartSub,iLateSub,iWorkRepSub,iWorkHour,iWorkHourSub,iInsuranceHour,iInsurancePrice)" & _
                     " values(" & iUserId & "," & nCType0.Value & "," & nCType1.Value & "," & nCType2.Value & "," & nCType3.Value & "," & nCType4.Value & "," & nMaxQNo.Value & "," & nMaxFixQNo.Value & "," & nQAddDateNo.Value & "," & ifarsidate & ",'" & Replace(txtDate.Text, "'", "''") & "','" & Replace(sQAdminUserId, "'", "''") & "','" & Replace(txtLate.Text, "'", "''") & "','" & nLateNo.Value & "','" & Replace(txtEnd.Text, "'", "''") & "','" & Replace(txtParticular.Text, "'", "''") & "'," & Val(txtKartSub.Text) & "," & Val(txtLateSub.Text) & "," & Val(txtWorkRepSub.Text) & "," & Val(txtWorkHour.Text) & "," & Val(txtWorkHourSub.Text) & "," & Val(txtInsuranceHour.Text) & "," & Val(txtInsurancePrice.Text) & ")"
            Case "2"
                ' Adds a version row instead of updating one. Because Fill_Version reads the
                ' highest iId, the new row becomes the current version.
                sSQL = "insert into  tblIMS_Version (chProjectName,chVersion,chMsg,chUserName,chNewVerPath,chFilePath) values('BravoVio','" & Replace(Trim(txtVersion.Text), "'", "''") & "','" & Replace(txtMsg.Text, "'", "''") & "','" & Replace(My.User.Name, "'", "''") & "','" & Replace(txtNewVerPath.Text, "'", "''") & "','" & Replace(txtFilePath.Text, "'", "''") & "')"
        End Select
        sResult = G.ExecuteQuery(iUserId, sConnect, sSQL)
        Select Case sResult
            Case "Error"
                msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            ' "Z" is the only reply treated as success; other replies show nothing.
            Case "Z"
                msg.ShowMessage(0, ".تنظیمات جدید با موفقيت انجام شد", "ذخيره", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
        End Select

    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Restores the four nCType fields to the fixed values 30, 60, 40 and 30.
        nCType0.Value = 30
        nCType1.Value = 60
        nCType2.Value = 40
        nCType3.Value = 30

    End Sub
    Private Sub lvCompanuUnit_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvCompanuUnit.ItemCheck
        ' NewValue is a CheckState, and any non-zero state counts as ticked, so the id plus a
        ' comma is appended. For example, "12," becomes "12,7," after ticking 7.
        If e.NewValue Then
            sQAdminUserId = sQAdminUserId & lvCompanuUnit.Items(e.Index).SubItems(1).Text & ","
        Else
            ' Removes one id while keeping the trailing-comma format. Unticking 5 from "5,12,": a
            ' leading comma gives ",5,12,", replacing ",5," with "," gives ",12,", and Mid from
            ' position 2 gives "12,".
            sQAdminUserId = Mid(Replace("," & sQAdminUserId, "," & lvCompanuUnit.Items(e.Index).SubItems(1).Text & ",", ","), 2)
        End If
    End Sub
    Private Sub btnSavePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub btnPath1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath1.Click
        Dim FolderBrowserDialog1 As New System.Windows.Forms.FolderBrowserDialog
        ' Opens the folder dialog at the current path and overwrites the text only when the user
        ' confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtNewVerPath.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then txtNewVerPath.Text = FolderBrowserDialog1.SelectedPath
    End Sub
#End Region
#Region "Strap"
    Private Sub Fill_dg1()
        ' Rebuilds the grid from scratch. A "Z1" or "Error" reply leaves it empty with no message.
        dg1.Rows.Clear()
        Dim G As New DalteZa.clsGenaral
        sResult = G.GeneralQuery_asM(iUserId, sConnect, "select iCd as M1,iPrice as M2,iBenefit as M3 from tblIMS_BusinessBenefit", 3)
        Select Case sResult
            Case "Z1", "Error"
                Exit Sub
        End Select

        Dim i As Integer
        Dim Ar As String() = Split(sResult, "~")
        Dim Ar2() As String

        For i = 0 To UBound(Ar) - 1
            Ar2 = Split(Ar(i), "|")
            ' Cell order follows the query columns: the tCd key, then price, then benefit.
            Dim sCells = New String() {Ar2(0), Ar2(1), Ar2(2)}
            dg1.Rows.Add(sCells)
        Next
    End Sub
    Private Sub dg1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg1.CellValueChanged
        Try
            ' Ignores header notifications and edits outside the price and benefit columns. This
            ' filter also stops the tCd write-back below from re-entering this method.
            If e.RowIndex = -1 Then Exit Sub

            Select Case dg1.Columns(e.ColumnIndex).Name.ToString
                Case "tPrice", "tBenefit"
                Case Else
                    Exit Sub
            End Select

            Dim P As New DalteZa.clsPersonnelAccess
            If P.AccessType(sUserAccess, Me.Name, 2) = False Then Exit Sub

            Dim G As New DalteZa.clsGenaral
            With dg1.Rows.Item(e.RowIndex)
                ' A tCd of 0 marks a row that is not in the database yet, so it is inserted.
                ' Otherwise the existing row is updated by its key.
                If Val(.Cells("tCd").Value) = 0 Then
                    ' A row with both values at 0 is not saved, so a blank new row does not create
                    ' a record.
                    If Val(.Cells("tBenefit").Value) = 0 And Val(.Cells("tPrice").Value) = 0 Then Exit Sub
                    ' MaxNo supplies the key for the new record; a result of 0 is treated as a
                    ' failure and no insert is made.
                    Dim iCd As Integer = G.MaxNo(iUserId, sConnect, "iCd", "tblIMS_BusinessBenefit")
                    If iCd = 0 Then
                        sResult = "Error"
                    Else
                        sResult = G.ExecuteQuery(iUserId, sConnect, "insert into tblIMS_BusinessBenefit (iCd,iPrice,iBenefit) values (" & iCd & "," & Val(.Cells("tPrice").Value) & "," & Val(.Cells("tBenefit").Value) & ")")
                    End If
                    Select Case sResult
                        Case "Error"
                            msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            Exit Sub
                    End Select
                    ' Writes the new key back so later edits on this row take the update path.
                    .Cells("tCd").Value = iCd
                Else
                    If Val(.Cells("tBenefit").Value) = 0 And Val(.Cells("tPrice").Value) = 0 Then Exit Sub
                    sResult = G.ExecuteQuery(iUserId, sConnect, "update tblIMS_BusinessBenefit set iPrice=" & Val(.Cells("tPrice").Value) & ",iBenefit=" & Val(.Cells("tBenefit").Value) & " where iCd=" & Val(.Cells("tCd").Value))
                    Select Case sResult
                        Case "Error"
                            msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        ' "Z1" from the update is reported as a missing record.
                        Case "Z1"
                            msg.ShowMessage(0, "record not found", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        Case "Z"
                    End Select
                End If
            End With
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dg1_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub dg1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dg1.DataError
        ' Only commit-time conversion errors are handled. The message goes into the row's error
        ' text, and the commit is cancelled so the grid raises no exception dialog.
        If (e.Context = DataGridViewDataErrorContexts.Commit) Then
            Me.dg1.Rows.Item(e.RowIndex).ErrorText = e.Exception.ToString()
            e.Cancel = True
        End If
    End Sub
    Private Sub Delete()
        Try
            If dg1.SelectedRows.Count = 0 Then Exit Sub
            Dim iIndex As Integer = dg1.SelectedRows(0).Index
            ' ShowMessage gets its own captions for the two buttons. A Yes result aborts, so
            ' deletion goes ahead only on the other button.
            If msg.ShowMessage(0, "آيا براي حذف    ' " & dg1.Rows(iIndex).Cells("tBenefit").Value & " ' " & "   اطمينان داريد ؟  ", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            Dim G As New DalteZa.clsGenaral

            ' A row that was never saved has no key, so it is only removed from the grid; the
            ' grid's new-row placeholder cannot be removed and is left.
            If Val(dg1.Rows(iIndex).Cells("tCd").Value) = 0 Then
                If Not dg1.Rows(iIndex).IsNewRow Then dg1.Rows.RemoveAt(iIndex)
                Exit Sub
            End If
            ' The grid row is removed only after the delete query returns "Z", so the grid keeps
            ' the row if the database delete fails.
            sResult = G.ExecuteQuery(iUserId, sConnect, "Delete from tblIMS_BusinessBenefit where iCd=" & dg1.Rows(iIndex).Cells("tCd").Value)
            Select Case sResult
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z"
                    dg1.Rows.RemoveAt(iIndex)
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Delete", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub dg1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dg1.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    Dim P As New DalteZa.clsPersonnelAccess
                    ' Deleting needs access level 3. Without it, the key is marked handled so the
                    ' grid does nothing.
                    If P.AccessType(sUserAccess, Me.Name, 3) = False Then
                        e.Handled = True
                        Exit Sub
                    Else
                        Delete()
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\dg1_KeyDown", "Sender:" & sender.ToString & " e:" & e.ToString, "", 7, 0, "", True, 0)
        End Try

    End Sub

#End Region
#Region "Finance"

    Private Function SetDollarPrice(ByVal strPrice As String) As Boolean

        Try
            Dim comOrg As New SqlCommand
            comOrg.Connection = New SqlConnection(sConnect)
            comOrg.Connection.Open()
            ' Has no WHERE clause, so every row in the table gets the same DollarPrice;
            ' Fill_DollarPrice relies on this.
            comOrg.CommandText = "update [dbo].[tblIMS_GroupComponentProduct] set DollarPrice=" & strPrice
            comOrg.ExecuteNonQuery()
            comOrg.Connection.Close()
            Return True
        Catch ex As Exception
            MsgBox("error" & ex.Message)
            ' On failure the error is shown and False is returned so the caller can withhold its
            ' success message.
            Return False
        End Try
    End Function
    Private Function SetProductPriceInDollar(ByVal strId As String, ByVal strPrice As String) As Boolean

        Try
            Dim comOrg As New SqlCommand
            comOrg.Connection = New SqlConnection(sConnect)
            comOrg.Connection.Open()
            ' Despite its name, writes the given value to iPrice of the single row whose iid
            ' matches.
            comOrg.CommandText = "update [dbo].[tblIMS_GroupComponentProduct] set iPrice=" & strPrice & " Where iid =" & strId
            comOrg.ExecuteNonQuery()
            comOrg.Connection.Close()
            Return True
        Catch ex As Exception
            MsgBox("error : " & ex.Message)
            Return False
        End Try
    End Function
    Private Function GetPriceBaseOnAllComponent(ByVal strProductId As String) As Integer
        Dim productPrice As Integer = 0

        Try
            Dim finfotable As DataTable = New DataTable
            Dim adapter As SqlDataAdapter
            Dim Sqlstring As String

            ' Lists each component of the product with its count and its current unit price.
            Sqlstring = " SELECT c.iCount, p.iPrice " & _
                        " FROM [dbo].[tblIMS_ProductComponentR] as c " & _
                        " inner join [dbo].[tblIMS_GroupComponentProduct] as p on c.iComponentId = p.iId " & _
                        " where c.iProductId = " & strProductId
            adapter = New SqlDataAdapter(Sqlstring, sConnect)
            adapter.Fill(finfotable)
            For i As Integer = 0 To finfotable.Rows.Count - 1
                ' Sums count times unit price. Components (2, 150) and (3, 40) give 300 + 120 =
                ' 420. No components, or any error, gives 0, which the caller reads as "leave the
                ' price".
                productPrice = productPrice + ((System.Convert.ToInt32(finfotable.Rows(i).Item("iCount").ToString) * 1) * (System.Convert.ToInt32(finfotable.Rows(i).Item("iPrice").ToString)))
            Next
        Catch ex As Exception
            productPrice = 0
        End Try
        Return productPrice
    End Function
    Private Sub btnDollorPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDollorPrice.Click
        Dim P As New DalteZa.clsPersonnelAccess
        If P.AccessType(sUserAccess, Me.Name, 2) = False Then Exit Sub
        If Me.txtBoxDollerPrice.Text.Length = 0 Then
            MsgBox("لطفا قیمت دلار را مشخص نمایید")
            Exit Sub
        Else
            Dim dollarPrice As Integer
            Try
                ' Converting first rejects text that is not an integer before any row is changed.
                dollarPrice = System.Convert.ToInt32(Me.txtBoxDollerPrice.Text)
            Catch ex As Exception
                MsgBox("لطفا قیمت دلار را صحیح وارد نمایید")
                Exit Sub
            End Try
            ' The button stays disabled and the wait label visible until the whole batch finishes,
            ' since the loop runs on the UI thread.
            Me.btnDollorPrice.Enabled = False
            Me.lblWiatDollarPrice.Visible = True
            Dim isUpdated As Boolean = True
            'update DllarPrice
            If Me.SetDollarPrice(Me.txtBoxDollerPrice.Text) = False Then
                isUpdated = False
            End If

            'update Product price base on Dollar
            Try
                Dim productPrice As Integer = 0
                Dim Sqlstring As String

                ' This table is read after SetDollarPrice, so every row's DollarPrice already
                ' holds the new value.
                Sqlstring = "select * from [dbo].[tblIMS_GroupComponentProduct]"
                Dim finfotable As DataTable = New DataTable
                Dim adapter As SqlDataAdapter
                adapter = New SqlDataAdapter(Sqlstring, sConnect)

                adapter.Fill(finfotable)
                For i As Integer = 0 To finfotable.Rows.Count - 1
                    If Not IsDBNull(finfotable.Rows(i).Item("ProductPriceInDollar")) Then
                        If finfotable.Rows(i).Item("ProductPriceInDollar").ToString <> "0" Then
                            ' For products priced in dollars, iPrice becomes the dollar rate times
                            ' the dollar price. For example, a rate of 500 and a price of 12 give
                            ' 6000.
                            Dim PriceOfProductomDollar As Integer = (System.Convert.ToInt32(finfotable.Rows(i).Item("DollarPrice")) * System.Convert.ToInt32(finfotable.Rows(i).Item("ProductPriceInDollar")))
                            If Me.SetProductPriceInDollar(finfotable.Rows(i).Item("iid").ToString, PriceOfProductomDollar.ToString) = False Then
                                isUpdated = False
                            End If
                        End If
                    End If
                    'update base on Component Price
                    productPrice = Me.GetPriceBaseOnAllComponent(finfotable.Rows(i).Item("iid").ToString)
                    If productPrice <> 0 Then
                        If Me.SetProductPriceInDollar(finfotable.Rows(i).Item("iid").ToString, productPrice.ToString) = False Then
                            isUpdated = False
                        End If
                    End If
                Next
            Catch ex As Exception
                isUpdated = False
                MsgBox("error : " & ex.Message)
            End Try
            Me.btnDollorPrice.Enabled = True
            Me.lblWiatDollarPrice.Visible = False
            ' The success message appears only if every write succeeded. Otherwise only the
            ' individual error boxes were shown.
            If isUpdated = True Then
                MsgBox("database Is updated successfully.")
            End If

        End If
    End Sub
#End Region
    Private Sub btnDelQuarantine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelQuarantine.Click
        Dim P As New DalteZa.clsPersonnelAccess
        ' Releasing quarantine records needs access level 3.
        If P.AccessType(sUserAccess, Me.Name, 3) = False Then Exit Sub
        Try

            ' Both checks are string comparisons, which work because the dates are fixed-width and
            ' zero-padded. 13900512 formats as "1390/05/12", and the entered date must fall after
            ' "1386/05/01" and before today.
            If ifarsidate.ToString("####/##/##") > mskQWDate.Text And mskQWDate.Text > "1386/05/01" Then

            Else
                MsgBox("لطفاً تاریخ را تصحیح نمایید")
                mskQWDate.Focus()
                Exit Sub
            End If
            ' As in Delete, a Yes result from the custom-captioned dialog cancels the operation.
            If msg.ShowMessage(0, "آيا براي حذف مالکیت مشتری هایی که تعاملشان تا قبل از این تاریخ بوده و فاقد فاکتور فروش اند، اطمينان داريد ؟  ", "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then
                Exit Sub
            End If
            Dim iFQuarantine As Integer = 0
            Dim iNFQuarantine As Integer = 0
            MsgBox("انجام عملیات زمان گیر می باشد لطفاً تا پایان عملیات صبر نمائید ")
            Dim sSQL As String
            Dim G As New DalteZa.clsGenaral
            ' Selects each active quarantine (iQ=1) with the person's id (M1), full name (M2) and
            ' quarantine id (M3). sSQL is reused for both query text and replies.
            sSQL = "select Q.iCPId M1,c.chName + ' ' + c.chPFName M2,Q.iId M3 from tblIMS_Quarantine Q inner join tblIMS_CompanyPerson c on c.iId=Q.iCPId where iQ=1 "
            sSQL = G.GeneralQuery_asM(iUserId, sConnect, sSQL, 3)
            If sSQL <> "Z1" AndAlso sSQL <> "Error" Then
                Dim ars() As String = Split(sSQL, "~")
                Dim ars2() As String
                For i As Integer = 0 To UBound(ars) - 1
                    ars2 = Split(ars(i), "|")

                    sSQL = "select FormId M from tblSTORE_SellFacture where PurchaserCPID =" & ars2(0)
                    sSQL = G.GeneralQuery_asM(iUserId, sConnect, sSQL)

                    ' A lookup error shows the raw row and skips it. Any invoice for the person,
                    ' meaning any reply other than "Z1", counts the person in iNFQuarantine and
                    ' keeps the quarantine.
                    Select Case sSQL
                        Case "Error"
                            MsgBox(ars(i))
                            Continue For

                        Case "Z1"
                        Case Else
                            iNFQuarantine += 1
                            Continue For
                    End Select

                    sSQL = "select Max(chWorkDate) M from tblIMS_Work where iCPId =" & ars2(0)
                    sSQL = G.GeneralQuery_asM(iUserId, sConnect, sSQL)
                    Select Case sSQL
                        Case "Error"
                            MsgBox(ars(i))
                            Continue For
                    End Select

                    ' Releases the record only if the latest work date is earlier than the entered
                    ' date. A "Z1" reply sorts after any digit-led date, so it never passes this
                    ' test. Released rows get iQ=0 and today's date.
                    If sSQL < mskQWDate.Text Then
                        iFQuarantine += 1
                        sSQL = G.ExecuteQuery(iUserId, sConnect, "update tblIMS_Quarantine set iQ=0,iDate=" & ifarsidate & " where iId=" & ars2(2))
                    End If
                Next
            End If
            ' Shows the number of released records first, then the number kept because the person
            ' had invoices.
            MsgBox("i1 : " & iFQuarantine & " , i2 : " & iNFQuarantine)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
End Class
