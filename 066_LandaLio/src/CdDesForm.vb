' Lists and edits one code-and-description lookup table, chosen by the form name passed to the
' constructor, and saves each edit as it happens. Load sets the title and tblIMS_sZ3 from the form
' name, then Fill_ResultGrid parses the tilde- and pipe-delimited string from cls_CdDes.Load into
' grid rows. Editing a description cell inserts or updates the row through cls_CdDes. The Delete
' key, F8 or the delete button remove the selected row after an access check and a prompt. Each
' cls_CdDes call leaves its outcome in the shared field sResult, as a short code or a new record
' code.
Imports DalteZa

Public Class CdDesForm
    Public Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer
    Dim msg As New clsConvertButton
    Dim bug As New clsBug
    ''' <summary>
    ''' sResult is shared by every method and holds the last cls_CdDes reply. tblIMS_sZ3 is set only
    ''' in Load and is later passed to Delete and Update; for Province and DocType it stays unset.
    ''' </summary>
    Dim sFormName, tblIMS_sZ3, sResult As String
    Dim iUserId As Integer
    Dim sConnect, sUserAccess As String
    Dim a As New clsIMS_Module
    ''' <summary>
    ''' The fields are stored before InitializeComponent, and FormName later builds both the table
    ''' name and the key column name.
    ''' </summary>
    Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String, ByVal FormName As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        sFormName = FormName
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub CdDesForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' If the form has no MDI parent this line throws, and the exception is logged instead.
            MdiParent.Enabled = True
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\CdDesForm_FormClosing", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' F4 reloads the grid and F8 deletes, reusing the button handlers with the key arguments as
    ''' their EventArgs.
    ''' </summary>
    Private Sub CdDesForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                btnRefresh_Click(sender, e)
            Case Keys.F8
                btnDelete_Click(sender, e)
        End Select
    End Sub
    Private Sub Delete()
        Try
            ' Only the first selected cell's row is used, so a multi-row selection deletes just
            ' one record.
            If ResultGrid.SelectedCells.Count = 0 Then Exit Sub
            Dim Row As Integer = ResultGrid.SelectedCells(0).RowIndex
            If msg.ShowMessage(0, "آيا براي حذف    ' " & ResultGrid.Rows(Row).Cells("DescriptionColumn").Value & " ' " & "   اطمينان داريد ؟  ", _
                               "حذف", "خير", "بلي", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign) = DialogResult.Yes Then Exit Sub
            Dim MenuCd As Integer = ResultGrid.Rows(Row).Cells("CodeColumn").Value
            Dim cls As New cls_CdDes
            ' The key column is built from the form name, so the form name City targets column
            ' iCityCd in table tblIMS_City.
            sResult = cls.Delete(iUserId, sConnect, "tblIMS_" & sFormName, tblIMS_sZ3, "i" & sFormName & "Cd", ResultGrid.Rows(Row).Cells("CodeColumn").Value)
            Select Case sResult
                Case "Error"
                Case "Z3"
                    msg.ShowMessage(0, ".بدليل استفاده  قابل حذف نمي باشد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case "Z"
                    ' The row is removed only if it still holds the code read before the call.
                    If ResultGrid.Rows(Row).Cells("CodeColumn").Value = MenuCd Then ResultGrid.Rows.Remove(ResultGrid.Rows(Row))
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\Delete", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim clsP As New clsPersonnelAccess
        ' Access level 3 is the same check the grid's Delete key makes; without it nothing
        ' happens.
        If clsP.AccessType(sUserAccess, sFormName, 3) = False Then Exit Sub
        sResult = ""
        Delete()
    End Sub
    Private Sub CdDesForm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        a.Check_Text(e)
    End Sub
    Private Sub CdDesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim v As New NorvivexShowVerion.Version
        Select Case sFormName
            Case "Province"
                Text = "معرفي استان ها"
            Case "PJobTitle"
                Text = "معرفي سمت ها"
                ' Some cases leave a trailing pipe after a single table name, and the list is
                ' passed unchanged to Update and Delete.
                tblIMS_sZ3 = "tblIMS_CompanyPerson|"
            Case "City"
                Text = "معرفي شهرها"
                tblIMS_sZ3 = "tblIMS_CompanyPerson|tblIMS_Employment"
            Case "CJobGroup"
                Text = "معرفي گروه شغلي شرکت ها"
                tblIMS_sZ3 = "tblIMS_CompanyPerson|"
            Case "CompanyUnit"
                Text = "معرفي واحدهای شرکت"
                tblIMS_sZ3 = "tblIMS_Personnel|"
            Case "DocType"
                Text = "معرفي نوع اسناد"
            Case "CustLevel"
                Text = "معرفي سطوح مشتریان"
                tblIMS_sZ3 = "tblIMS_CompanyPerson|"
            ' An unknown form name gets an empty title, and its own table becomes the list passed
            ' to Update and Delete.
            Case Else
                Text = ""
                tblIMS_sZ3 = "tblIMS_" & sFormName
        End Select
        ' The column header reuses the title with one leading word removed, so it is set before
        ' the version text is appended.
        ResultGrid.Columns("DescriptionColumn").HeaderText = Replace(Text, "معرفي", "")
        Text = Text & " نسخه :" & v.VersionCaption("LandaLio")

        ' The keyboard layout with this identifier is loaded and activated (flag 1) before any
        ' typing into the grid.
        LoadKeyboardLayout("00000429", 1)
        Fill_ResultGrid()
    End Sub
    Private Sub Fill_ResultGrid()
        Try
            lblRecNo.Text = ""
            Dim cls As New cls_CdDes
            ' Load takes a bare table name; the blank row with code -1 sorts first and is not listed.
            sResult = cls.Load(iUserId, sConnect, "tblIMS_" & sFormName)
            If sResult.StartsWith("-1|~") Then sResult = Mid(sResult, 5)
            Select Case sResult
                Case "Z1"
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                ' A non-empty reply other than Z1 and Error is treated as row data, and an empty
                ' reply leaves the grid empty.
                Case Is <> ""
                    Dim i As Integer
                    Dim sValues() As String = Split(sResult, "~")
                    Dim sData() As String
                    ' Each record ends with a tilde, so the last split element is empty and is
                    ' skipped. For 5|A~7|B~ the split gives three elements, the loop adds two
                    ' rows, and i ends at 2, which is the count shown.
                    For i = 0 To UBound(sValues) - 1
                        sData = Split(sValues(i), "|")
                        ' Each row is given a 1-based row number, then the code and the
                        ' description, in the grid's column order.
                        Dim v As String() = New String() {i + 1, sData(0), sData(1)}
                        ResultGrid.Rows.Add(v)
                    Next
                    lblRecNo.Text = "تعدادرکوردها : " & i
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\Fill_ResultGrid", "", "", 7, 0, ex.Message, True, 0)
        End Try
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ResultGrid.Rows.Clear()
        Fill_ResultGrid()
    End Sub
    Private Sub ResultGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ResultGrid.CellValueChanged
        Try
            ' A RowIndex of -1 is the header row, which carries no data.
            If e.RowIndex = -1 Then Exit Sub
            Select Case ResultGrid.Columns(e.ColumnIndex).Name.ToString
                Case "DescriptionColumn"
                    Dim clsP As New clsPersonnelAccess
                    ' Without edit access (level 2), reloading the grid discards the typed value.
                    If clsP.AccessType(sUserAccess, sFormName, 2) = False Then
                        btnRefresh_Click(sender, e)
                        Exit Sub
                    End If
                    Dim cls As New cls_CdDes
                    With ResultGrid.Rows(e.RowIndex)
                        ' A row with no code has not been stored yet, so it is inserted; a blank
                        ' description is not saved at all.
                        If .Cells("CodeColumn").Value = "" Then 'Add
                            If Trim(.Cells("DescriptionColumn").Value) = "" Then Exit Sub
                            sResult = cls.Save(iUserId, sConnect, "tblIMS_" & sFormName, Trim(.Cells("DescriptionColumn").Value))
                            Select Case sResult
                                Case "Error"
                                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                    Exit Sub
                                Case "Z2"
                                    msg.ShowMessage(0, ".اين اطلاعات تكراري مي باشد. لطفاًً آنرا تغيير دهيد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                    ' Clearing every selected row and then selecting the
                                    ' description cell leaves focus on the duplicate value so it
                                    ' can be corrected.
                                    While ResultGrid.SelectedRows.Count <> 0
                                        ResultGrid.SelectedRows(0).Selected = False
                                    End While
                                    .Cells("DescriptionColumn").Selected = True
                                Case Else
                                    .Cells("CodeColumn").Value = sResult
                                    ' tRow becomes the number of rows before the trailing new row.
                                    ' With data rows at indexes 0 to 2 and the new row at 3, Count
                                    ' is 4, so the row at index 2 gets 3.
                                    .Cells("tRow").Value = ResultGrid.Rows.Count - 1
                            End Select
                        Else
                            If Trim(.Cells("DescriptionColumn").Value) = "" Then
                                msg.ShowMessage(0, "نام راوارد نماييد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                Exit Sub
                            End If
                            ' A blank description is refused with a message, and the cell keeps
                            ' the blank value without being saved.
                            sResult = cls.Update(iUserId, sConnect, "tblIMS_" & sFormName, tblIMS_sZ3, "i" & sFormName & "Cd", .Cells("CodeColumn").Value, Trim(.Cells("DescriptionColumn").Value))
                            Select Case sResult
                                Case "Error"
                                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                Case "Z"
                                Case "Z2"
                                    msg.ShowMessage(0, ".اين اطلاعات تكراري مي باشد . لطفاًً آنرا تغيير دهيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                                    .Cells("DescriptionColumn").Selected = True
                                Case "Z3"
                                    msg.ShowMessage(0, ".بدليل استفاده  قابل ويرايش نمي باشد", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                            End Select
                        End If
                    End With
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\ResultGrid_CellValueChanged", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub
    ' Mono stores a value typed into the new row only after CellValueChanged, when it adds the next new row;
    ' the row above, still without a code, is saved then.
    Private Sub ResultGrid_UserAddedRow(ByVal sender As Object, ByVal e As DataGridViewRowEventArgs) Handles ResultGrid.UserAddedRow
        ' Appending an empty string turns a Nothing code into an empty string. Index 0 has no row
        ' above it to check.
        If e.Row.Index > 0 AndAlso ResultGrid.Rows(e.Row.Index - 1).Cells("CodeColumn").Value & "" = "" Then
            ResultGrid_CellValueChanged(sender, New DataGridViewCellEventArgs(ResultGrid.Columns("DescriptionColumn").Index, e.Row.Index - 1))
        End If
    End Sub
    Private Sub ResultGrid_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles ResultGrid.DataError
        ' Only commit errors are handled: the exception text is shown on the row and the commit is
        ' cancelled. Errors in other contexts go to the grid's default handling.
        If e.Context = DataGridViewDataErrorContexts.Commit Then
            ResultGrid.Rows(e.RowIndex).ErrorText = e.Exception.ToString
            e.Cancel = True
        End If
    End Sub
    Private Sub ResultGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ResultGrid.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    Dim clsP As New clsPersonnelAccess
                    ' The grid deletes no row itself (AllowUserToDeleteRows is off); Delete removes it.
                    If clsP.AccessType(sUserAccess, sFormName, 3) = False Then
                        ' Marking the key as handled stops further processing of the keystroke
                        ' when the user lacks delete access.
                        e.Handled = True
                    Else
                        Delete()
                    End If
            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Text & "\ResultGrid_KeyDown", "Sender:" & sender.ToString & " e:" & e.ToString, "", 0, 1, "", True, 0)
        End Try
    End Sub
End Class
