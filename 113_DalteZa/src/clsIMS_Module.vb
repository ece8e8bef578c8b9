' Helper routines for WinForms screens: key filters for KeyPress handlers, number and Persian-date
' formatting, and loaders that fill DataGridViews, ComboBoxes and a TreeView from SQL queries or
' from delimited result strings. Several loaders parse a string in which records end with '~' and
' fields are split by '|'. That string comes from classes such as clsPersonnel, clsTree and
' clsGenaral, and their return values 'Z1' and 'Error' are read as "no rows" and "failed". The
' database loaders reassign the connection cn and command cmd, which live outside these methods,
' open them through Connect.ConnectDB and close cn in Finally. The weekday helpers convert between
' DayOfWeek, a 0–6 index that starts at Saturday, and short Persian day labels, while
' Show_AtachFile builds a file path from grid cells and a stored base folder and opens it only
' when it lies inside that folder.
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports System.Windows.Forms
Public Class clsIMS_Module

    ''' <summary>
    ''' Path of the attachment being opened, kept at class level so the Catch block of
    ''' Show_AtachFile can still show, split or copy it after Process.Start fails.
    ''' </summary>
    Private sPa As String

    ''' <summary>
    ''' Numeric-only filter for a KeyPress handler: backspace (8) and Enter (13) pass, and any other
    ''' code outside '0'..'9' (48..57) is marked Handled so the control ignores the key. Example: 65
    ''' ('A') is suppressed, while 53 ('5') passes.
    ''' </summary>
    Public Sub IsNo(ByVal iCd As Integer, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If iCd = 8 Or iCd = 13 Then

        ElseIf iCd < 48 Or iCd > 57 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as IsNo: digits, backspace and Enter pass, and every other key is
    ''' marked Handled.
    ''' </summary>
    Public Sub DTMF(ByVal iCd As Integer, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If iCd = 8 Or iCd = 13 Then

        ElseIf iCd < 48 Or iCd > 57 Then
            e.Handled = True
        End If

        Select Case iCd
            Case 8 ' backspace
            Case 13 ' enter
            Case Is < 47

        End Select
    End Sub

    ''' <summary>
    ''' Existing separators are stripped before Val, so an already formatted '1,234' is read as 1234
    ''' instead of stopping at the comma. The number is rounded to a whole number and regrouped with
    ''' the current culture's separator, e.g. '1234567' becomes '1,234,567'. Text with no leading
    ''' number gives '0'.
    ''' </summary>
    Public Function Camma(ByVal sText As String) As String
        Dim sTemp = Replace(sText, ",", "")
        Return Format(Val(sTemp), "##,##0")

    End Function

    ''' <summary>
    ''' Suppresses the backtick, tilde and pipe keys. '~' and '|' are the record and field
    ''' delimiters of the result strings split elsewhere in this class, so text typed here cannot
    ''' contain them. The return value is always True.
    ''' </summary>
    Public Function Check_Text(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If (e.KeyChar = "`" Or e.KeyChar = "~" Or e.KeyChar = "|") Then
            e.Handled = True
        End If

        Return True
    End Function

  
    ''' <summary>
    ''' Converts a Gregorian date to an eight-digit Persian date through
    ''' clsConvertDate.civil_persian. A result such as '1402/5/3' is padded to '1402' + '05' + '03'
    ''' and returned as '14020503'. Any exception, including a result without two slashes, returns
    ''' ''.
    ''' </summary>
    Public Function sFarsiDate(ByVal iUId As Integer, ByVal dDate As Date) As String
        Try
            Dim sFDate As String = ""
            Dim p As New clsConvertDate
            sFDate = p.civil_persian(dDate.Year, dDate.Month, dDate.Day)
            ' A full 'yyyy/mm/dd' has exactly 10 characters, so a shorter result has a one-digit
            ' month or day that needs a leading zero. The padded parts are joined without slashes,
            ' and the Replace below removes the slashes in the unpadded case.
            If Len(sFDate) < 10 Then
                Dim sD() = Split(sFDate, "/")
                If Len(sD(2)) < 2 Then sD(2) = "0" & sD(2)
                If Len(sD(1)) < 2 Then sD(1) = "0" & sD(1)
                sFDate = sD(0) & sD(1) & sD(2)
            End If

            Return Replace(sFDate, "/", "")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Appends one grid row per salary record of the user, read through
    ''' clsPersonnel.Load_PersonnelSalary and ordered by iDate. 'Z1' leaves the grid untouched and
    ''' 'Error' shows a message. Existing rows are kept, so the caller clears the grid when a fresh
    ''' list is wanted.
    ''' </summary>
    Public Sub Fill_Salary(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView)
        Try
            Dim p As New clsPersonnel
            Dim sRe As String = p.Load_PersonnelSalary(iUId, sConnect, "select * from tblIMS_PersonnelSalary where iUserId=" & iUId & " order by iDate ")
            Select Case sRe
                Case "Z1"
                    Exit Sub
                Case "Error"
                    msg.ShowMessage(0, "Error in tblIMS_PersonnelSalary for User Id: " & iUId, "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
            End Select

            Dim sSFDate As String
            Dim sRes() = Split(sRe, "~")
            Dim sR() As String
            ' The loop stops one before UBound, which skips the empty piece after the final '~'.
            ' Each record must have at least 11 '|' fields (indexes 0–10).
            For i As Integer = 0 To UBound(sRes) - 1
                sR = Split(sRes(i), "|")
                ' Field 2 holds a date stored as a number such as 14020503, and the custom format
                ' inserts the slashes to give '1402/05/03'. An empty or zero value formats to '//'
                ' and is stored as an empty cell.
                sSFDate = Val(sR(2)).ToString("####/##/##")
                Dim s() As String = {sR(0), sR(1), IIf(sSFDate = "//", Nothing, sSFDate), sR(3), sR(4), sR(5), sR(6), sR(7), sR(8), sR(9), sR(10)}
                dg.Rows.Add(s)

            Next

        Catch ex As Exception
            ' Any failure, such as a record with fewer than 11 fields, is logged with the user id,
            ' and rows added before it stay in the grid.
            bug.Save(iUId, sConnect, My.User.Name, "mdlBravoVio\Fill_Sallary", "iUId:" & iUId, "", 7, 0, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the caller's query and binds the grid to the first table it returns, replacing any
    ''' earlier binding or rows.
    ''' </summary>
    Public Sub Fill_dg(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView, ByVal sQ As String)
        Try

            ' DataSource has to be released before Rows.Clear, because a DataGridView throws when
            ' rows are cleared while it is data-bound.
            If dg.DataSource IsNot Nothing Then dg.DataSource = Nothing
            dg.Rows.Clear()
            Dim ds As New DataSet
            Dim da As New SqlClient.SqlDataAdapter
            ' SqlDataAdapter.Fill opens a closed connection and closes it again itself, but leaves
            ' an already open one open, so the Finally closes cn in that case.
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(sQ, cn)
            da.SelectCommand = cmd
            da.Fill(ds, "tbl")
            dg.DataSource = ds.Tables(0)

        Catch ex As Exception
            ' On failure the message is shown and the grid stays empty.
            MsgBox(ex.Message)

        Finally ' Finally Close Connection
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills two parallel combo boxes from a table's chDes and iCd columns ordered by chDes. Item k
    ''' of cmb is the description and item k of cmbCd its code, so callers match the two by
    ''' SelectedIndex. Items are appended to whatever the boxes already hold.
    ''' </summary>
    Public Sub Fill_cmb2(ByVal iUId As Integer, ByVal sConnect As String, ByVal cmb As ComboBox, ByVal cmbCd As ComboBox, ByVal tblName As String)
        Try
            Dim ds As New DataSet
            cn = Connect.ConnectDB(sConnect)

            Dim sqlstr As String = "select * from " & tblName & " order by chDes"
            cmd = New SqlClient.SqlCommand(sqlstr, cn)
            Dim obj1 As SqlClient.SqlDataReader = cmd.ExecuteReader()

            If obj1.HasRows Then
                While obj1.Read
                    ' LTrim/RTrim remove the padding of fixed-width char columns. A NULL chDes
                    ' here raises an exception that ends the load, unlike Fill_cmb, which skips
                    ' such rows.
                    cmb.Items.Add(LTrim(RTrim(obj1("chDes"))))
                    cmbCd.Items.Add(obj1("iCd").ToString)
                End While
            End If

        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "mdlBravoVio\Fill_cmb2", "cmb.Name:" & cmb.Name & ",cmbCd.Name:" & cmbCd.Name & ",tblName:" & tblName, "", 7, 0, "", True, 0)
        Finally ' Finally Close Connection
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same parallel fill as Fill_cmb2, but with a query supplied by the caller, which must return
    ''' columns named chDes and iCd.
    ''' </summary>
    Public Sub Fill_cmb(ByVal iUId As Integer, ByVal sConnect As String, ByVal cmb As ComboBox, ByVal cmbCd As ComboBox, ByVal sQ As String)
        Try
            Dim ds As New DataSet
            cn = Connect.ConnectDB(sConnect)

            Dim sqlstr As String = sQ
            cmd = New SqlClient.SqlCommand(sqlstr, cn)
            Dim obj1 As SqlClient.SqlDataReader = cmd.ExecuteReader()

            If obj1.HasRows Then
                While obj1.Read
                    ' Rows with a NULL chDes are skipped for both boxes together, which keeps cmb
                    ' and cmbCd aligned by index.
                    If Not obj1("chDes") Is DBNull.Value Then
                        cmb.Items.Add(LTrim(RTrim(obj1("chDes"))))
                        cmbCd.Items.Add(obj1("iCd").ToString)
                    End If

                End While
            End If
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "mdlBravoVio\Fill_cmb", cmb.Name & "," & cmbCd.Name & "," & sQ, sQ, 7, 0, "", True, 0)
        Finally ' Finally Close Connection
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both combos as a search over company persons whose bDelete is 0, filtered by the
    ''' text the user has typed into cmb. sQ is appended right after 'bDelete=0', so it must be
    ''' empty or start with a connector such as ' and ...'.
    ''' </summary>
    Public Sub Fill_cmbCompanyPerson(ByVal iUId As Integer, ByVal sConnect As String, ByVal cmb As ComboBox, ByVal cmbCd As ComboBox, ByVal sQ As String)
        Try
            Dim sst As String = ""
            ' The typed text is saved first, because the Items.Clear and cmb.Text = "" below would
            ' erase it.
            Dim sText As String = cmb.Text
            ' Length converts to Boolean, so any non-empty text adds the clause, which matches
            ' rows where chName or chPFName contains the text.
            If cmb.Text.Length Then
                sst = "(chName like '%' + @sText + '%' or chPFName like '%' + @sText + '%') and "
            End If
            cmb.Items.Clear()
            cmbCd.Items.Clear()
            cmb.Text = ""
            cn = Connect.ConnectDB(sConnect)

            Dim sqlstr As String = "select chName + ' ' + chPFName as Des,iId " & _
                                        " from tblIMS_CompanyPerson" & _
                                        " where " & sst & "bDelete=0  " & sQ & " order by chName "
            cmd = New SqlClient.SqlCommand(sqlstr, cn)
            ' The parameter is added only when the clause that references @sText is part of the
            ' SQL, and the '%' wildcards are joined to it inside SQL.
            If sst <> "" Then cmd.Parameters.AddWithValue("@sText", sText)
            Dim obj1 As SqlClient.SqlDataReader = cmd.ExecuteReader()

            If obj1.HasRows Then
                ' When rows exist, a blank entry with code '0' comes first, giving a "none" choice
                ' at index 0. When nothing matches, both boxes stay empty.
                cmb.Items.Add("")
                cmbCd.Items.Add("0")
                While obj1.Read
                    cmb.Items.Add(LTrim(RTrim(obj1("Des"))))
                    cmbCd.Items.Add(obj1("iId").ToString)
                End While
            End If
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "mdlBravoVio\Fill_cmbCompanyPerson", "cmb:" & cmb.Name & ",cmbCd=" & cmbCd.Name & ",sQ=" & sQ, "", 7, 0, "", True, 0)
        Finally ' Finally Close Connection
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets cell 0 of every row to bSelect, so column 0 must accept a Boolean, as a check-box
    ''' column does.
    ''' </summary>
    Public Sub select_All(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView, ByVal bSelect As Boolean)
        Try
            For iR As Integer = 0 To dg.Rows.Count - 1
                dg.Rows(iR).Cells(0).Value = bSelect
            Next
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "CheckBox\select_All", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the user opens their own record (iUId = iPId) or has full access.
    ''' Otherwise it looks in tblIMS_UserAccess for a row that links the user to iPId. 'Z1' (no such
    ''' row) shows a no-permission message and 'Error' shows an error message, and both return
    ''' False. Any exception also returns False.
    ''' </summary>
    Public Function UserAcc(ByVal iUId As Integer, ByVal sConnect As String, ByVal iPId As Integer, ByVal bFullAccess As Boolean) As Boolean
        Try
            If iUId = iPId Or bFullAccess Then

            Else
                Dim p As New clsGenaral
                ' Only the special results 'Error' and 'Z1' are tested, so any found row grants
                ' access whatever its value.
                Dim sRe As String = p.GeneralQuery_asM(iUId, sConnect, "select iPId as M from tblIMS_UserAccess where iUserId=" & iUId & " and iPId=" & iPId)
                If sRe = "Error" Or sRe = "Z1" Then
                    If sRe = "Error" Then
                        msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                    ElseIf sRe = "Z1" Then
                        msg.ShowMessage(0, ".شما اجازه دیدن اطلاعات این پرسنل را ندارید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                    End If
                    Return False
                End If

            End If
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "mdlBravoVio\UserAcc", "", "", 7, 0, "", True, 0)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the tree from clsTree.Load, where each '~' record is 'path|text|color'. The path is a
    ''' comma-separated list whose element count gives the depth: one element makes a root, up to
    ''' eleven are allowed. Records must arrive parent-first, because each node is added under the
    ''' node most recently added on the level above, whose index is kept in X1..X11.
    ''' </summary>
    Public Sub FillMyTreeView(ByVal iUId As Integer, ByVal sConnect As String, ByVal tv1 As TreeView, ByVal tblName As String)
        Try
            Dim sR() As String
            Dim sRI() As String
            Dim sRC() As String
            Dim sCol() As String
            Dim ItemId As String = ""
            Dim cls As New clsTree
            Dim sRe As String = cls.Load(iUId, sConnect, tblName)
            ' 'Z1' leaves the tree unchanged, and 'Error' jumps to Err1, past the build.
            Select Case sRe
                Case "Z1"
                Case "Error"
                    GoTo Err1
                Case Is <> ""
                    ' BeginUpdate and EndUpdate suspend repainting while many nodes are added.
                    tv1.BeginUpdate()
                    sR = Split(sRe, "~")
                    tv1.Nodes.Clear()
                    Dim X1 As Integer
                    Dim X2 As Integer
                    Dim X3 As Integer
                    Dim X4 As Integer
                    Dim X5 As Integer
                    Dim X6 As Integer
                    Dim X7 As Integer
                    Dim X8 As Integer
                    Dim X9 As Integer
                    Dim X10 As Integer
                    Dim X11 As Integer
                    For I As Integer = 0 To UBound(sR) - 1
                        sRI = Split(sR(I), "|")
                        ' Example: the path '3,7' splits into two parts (UBound 1), so its node
                        ' goes under the latest root X1, while the path '3' creates a new root.
                        sRC = Split(sRI(0), ",")
                        ' This local Color named cn hides the shared connection cn inside the
                        ' loop.
                        Dim cn As Color

                        ' Field 2 is '0' for black or 'R;G;B', e.g. '255;0;0' gives red. CByte
                        ' throws for parts above 255, which ends the build through the Catch.
                        If sRI(2) = "0" Then
                            cn = Color.Black
                        Else
                            sCol = Split(sRI(2), ";")
                            cn = Color.FromArgb(CByte(sCol(0)), CByte(sCol(1)), CByte(sCol(2)))
                        End If

                        Select Case UBound(sRC)
                            Case 0
                                tv1.Nodes.Add(New TreeNode(sRI(1)))
                                ' The index of the node just added becomes the parent index that
                                ' later depth-1 records use.
                                X1 = tv1.Nodes.Count - 1
                                tv1.Nodes(X1).Tag = sRI(0)
                                tv1.Nodes(X1).ImageIndex = 0
                                tv1.Nodes(X1).ForeColor = cn
                            Case 1
                                tv1.Nodes(X1).Nodes.Add(New TreeNode(sRI(1)))
                                X2 = tv1.Nodes(X1).Nodes.Count - 1
                                tv1.Nodes(X1).Nodes(X2).Tag = sRI(0)
                                tv1.Nodes(X1).Nodes(X2).ImageIndex = 0
                                tv1.Nodes(X1).Nodes(X2).ForeColor = cn
                            Case 2
                                With tv1.Nodes(X1).Nodes(X2)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X3 = .Nodes.Count - 1
                                    .Nodes(X3).Tag = sRI(0)
                                    .Nodes(X3).ImageIndex = 0
                                    .Nodes(X3).ForeColor = cn
                                End With
                            Case 3
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X4 = .Nodes.Count - 1
                                    .Nodes(X4).Tag = sRI(0)
                                    .Nodes(X4).ImageIndex = 0
                                    .Nodes(X4).ForeColor = cn
                                End With
                            Case 4
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X5 = .Nodes.Count - 1
                                    .Nodes(X5).Tag = sRI(0)
                                    .Nodes(X5).ImageIndex = 0
                                    .Nodes(X5).ForeColor = cn
                                End With
                            Case 5
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4).Nodes(X5)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X6 = .Nodes.Count - 1
                                    .Nodes(X6).Tag = sRI(0)
                                    .Nodes(X6).ImageIndex = 0
                                    .Nodes(X6).ForeColor = cn
                                End With
                            Case 6
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4).Nodes(X5).Nodes(X6)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X7 = .Nodes.Count - 1
                                    .Nodes(X7).Tag = sRI(0)
                                    .Nodes(X7).ImageIndex = 0
                                    .Nodes(X7).ForeColor = cn
                                End With
                            Case 7
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4).Nodes(X5).Nodes(X6).Nodes(X7)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X8 = .Nodes.Count - 1
                                    .Nodes(X8).Tag = sRI(0)
                                    .Nodes(X8).ImageIndex = 0
                                    ' At this depth the color is set only when one was given, so a
                                    ' '0' node keeps the TreeView's own ForeColor instead of
                                    ' Black.
                                    If sRI(2) <> "0" Then .Nodes(X8).ForeColor = cn
                                End With
                            Case 8
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4).Nodes(X5).Nodes(X6).Nodes(X7).Nodes(X8)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X9 = .Nodes.Count - 1
                                    .Nodes(X9).Tag = sRI(0)
                                    .Nodes(X9).ImageIndex = 0
                                    .Nodes(X9).ForeColor = cn
                                End With
                            Case 9
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4).Nodes(X5).Nodes(X6).Nodes(X7).Nodes(X8).Nodes(X9)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X10 = .Nodes.Count - 1
                                    .Nodes(X10).Tag = sRI(0)
                                    .Nodes(X10).ImageIndex = 0
                                    .Nodes(X10).ForeColor = cn
                                End With
                            Case 10
                                With tv1.Nodes(X1).Nodes(X2).Nodes(X3).Nodes(X4).Nodes(X5).Nodes(X6).Nodes(X7).Nodes(X8).Nodes(X9).Nodes(X10)
                                    .Nodes.Add(New TreeNode(sRI(1)))
                                    X11 = .Nodes.Count - 1
                                    .Nodes(X11).Tag = sRI(0)
                                    .Nodes(X11).ImageIndex = 0
                                    .Nodes(X11).ForeColor = cn
                                End With
                            Case Else
                                ' A record deeper than eleven levels is not added. A message is
                                ' shown for each such record and the loop continues.
                                msg.ShowMessage(0, "تعداد لایه های درخت نمی تواند بیشتر از 11 لایه باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                        End Select
                    Next
                    tv1.EndUpdate()
                Case Else
            End Select
' Err1 sits inside the Try after the Select, so the 'Error' case leaves without logging.
Err1:
        Catch ex As Exception
            ' Errors are logged under the table name, so a failure can be traced to the tree it
            ' came from.
            bug.Save(iUId, sConnect, My.User.Name, tblName & "\FillMyTreeView", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the long Persian weekday name of a date. With bPersian, Date1 is taken to hold
    ''' Persian year, month and day numbers, which persian_civil maps to the Gregorian date before
    ''' DayOfWeek is read.
    ''' </summary>
    Private Function WeekDay(ByVal Date1 As Date, ByVal bPersian As Boolean) As String
        If bPersian Then
            Dim p As New clsConvertDate
            Date1 = p.persian_civil(Date1.Year, Date1.Month, Date1.Day)
        End If
        Dim swd As String = ""

        Select Case Date1.DayOfWeek
            Case DayOfWeek.Sunday
                swd = "یک شنبه"
            Case DayOfWeek.Monday
                swd = "دو شنبه"
            Case DayOfWeek.Tuesday
                swd = "سه شنبه"
            Case DayOfWeek.Wednesday
                swd = "چهار شنبه"
            Case DayOfWeek.Thursday
                swd = "پنج شنبه"
            Case DayOfWeek.Friday
                swd = "جمعه"
            Case DayOfWeek.Saturday
                swd = "شنبه"

        End Select

        Return swd
    End Function

    ''' <summary>
    ''' Moves a short day label forward by one day, wrapping from Friday back to Saturday. It uses
    ''' the same seven labels as iSWeekDay and sWeekDay, and any other input returns a one-character
    ''' value.
    ''' </summary>
    Public Function NextDay(ByVal sWDay As String) As String
        Select Case sWDay
            Case "شنبه"
                sWDay = "1شنبه"
            Case "1شنبه"
                sWDay = "2شنبه"
            Case "2شنبه"
                sWDay = "3شنبه"
            Case "3شنبه"
                sWDay = "4شنبه"
            Case "4شنبه"
                sWDay = "5شنبه"
            Case "5شنبه"
                sWDay = "جمعه"
            Case "جمعه"
                sWDay = "شنبه"
            Case Else
                sWDay = "ش"
        End Select
        Return sWDay
    End Function

    ''' <summary>
    ''' Same date handling as WeekDay, but returns the short labels in which Sunday to Thursday
    ''' carry the digits 1–5. A failed date conversion returns ''.
    ''' </summary>
    Public Function iSWeekDay(ByVal Date1 As Date, ByVal bPersian As Boolean) As String
        Try

            If bPersian Then
                Dim p As New clsConvertDate
                Date1 = p.persian_civil(Date1.Year, Date1.Month, Date1.Day)
            End If
            Dim swd As String = ""
            Select Case Date1.DayOfWeek
                Case DayOfWeek.Sunday
                    swd = "1شنبه"
                Case DayOfWeek.Monday
                    swd = "2شنبه"
                Case DayOfWeek.Tuesday
                    swd = "3شنبه"
                Case DayOfWeek.Wednesday
                    swd = "4شنبه"
                Case DayOfWeek.Thursday
                    swd = "5شنبه"
                Case DayOfWeek.Friday
                    swd = "جمعه"
                Case DayOfWeek.Saturday
                    swd = "شنبه"

            End Select

            Return swd
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Numbers the week from Saturday = 0 to Friday = 6, the order sWeekDay and isDay use. Example:
    ''' a Gregorian Wednesday gives 4.
    ''' </summary>
    Public Function iWeekDay(ByVal Date1 As Date, ByVal bPersian As Boolean) As Integer
        If bPersian Then
            Dim p As New clsConvertDate
            Date1 = p.persian_civil(Date1.Year, Date1.Month, Date1.Day)
        End If
        Dim iWD As Integer = 0

        Select Case Date1.DayOfWeek
            Case DayOfWeek.Sunday
                iWD = 1
            Case DayOfWeek.Monday
                iWD = 2
            Case DayOfWeek.Tuesday
                iWD = 3
            Case DayOfWeek.Wednesday
                iWD = 4
            Case DayOfWeek.Thursday
                iWD = 5
            Case DayOfWeek.Friday
                iWD = 6
            Case DayOfWeek.Saturday
                iWD = 0

        End Select

        Return iWD
    End Function

    ''' <summary>
    ''' Inverse of isDay: 0..6 gives the short label and anything else gives ''. The string Case
    ''' values are converted to numbers for the comparison, so Case "3" matches iDay = 3.
    ''' </summary>
    Public Function sWeekDay(ByVal iDay As Integer) As String
        Dim sWD As String = ""
        Select Case iDay
            Case "0"
                sWD = "شنبه"
            Case "1"
                sWD = "1شنبه"
            Case "2"
                sWD = "2شنبه"
            Case "3"
                sWD = "3شنبه"
            Case "4"
                sWD = "4شنبه"
            Case "5"
                sWD = "5شنبه"
            Case "6"
                sWD = "جمعه"
            Case Else
                sWD = ""
        End Select
        Return sWD
    End Function
    ''' <summary>
    ''' Maps a short label back to 0..6. An unknown label returns 7, one past the valid range.
    ''' </summary>
    Public Function isDay(ByVal sDay As String) As Integer
        Select Case sDay
            Case "شنبه"
                Return 0

            Case "1شنبه"
                Return 1
            Case "2شنبه"
                Return 2
            Case "3شنبه"
                Return 3

            Case "4شنبه"
                Return 4
            Case "5شنبه"
                Return 5
            Case "جمعه"
                Return 6

        End Select
        Return 7
    End Function
    ''' <summary>
    ''' Opens the attachment of the selected grid row with the program the shell associates with it.
    ''' The full path is the chFilePath of the newest tblIMS_Version row, used as the base folder,
    ''' followed by a relative path built from the row's txtFilePath, Cartabl and CallId cells.
    ''' </summary>
    Public Sub Show_AtachFile(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView)
        Try
            If dg.SelectedRows.Count = 0 Then Exit Sub

            Dim p As New clsGenaral
            ' 'Error' and 'Z1' (no base folder set) each show their own message and stop.
            Dim sPa2 As String = p.GeneralQuery_asM(iUId, sConnect, "SELECT chFilePath as M FROM tblIMS_Version WHERE iId = (SELECT MAX(iId) FROM tblIMS_Version)")
            If sPa2 = "Error" Then
                msg.ShowMessage(0, ".بدلیل بروز خطا لطفاً فرم را بسته و مجدداً اقدام نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                Exit Sub
            ElseIf sPa2 = "Z1" Then
                msg.ShowMessage(0, ".لطفاً ابتدا در قسمت تنظیمات مسیر ذخیره فایل را تعیین کرده و سپس فرم را مجدداً باز نمایید", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            sPa = dg.SelectedRows(0).Cells("txtFilePath").Value()
            Dim sC As String = ""
            ' When Cartabl is empty and the stored name has no folder but contains '_', a folder
            ' is taken from the name: the part after the first '_', or the part before it when
            ' that is empty. Example: 'abc_12_x.pdf' gives folder '12\', so the path becomes
            ' '12\abc_12_x.pdf'.
            If dg.SelectedRows(0).Cells("Cartabl").Value = "" And InStr(sPa, "\") = 0 And InStr(sPa, "_") <> 0 Then
                Dim sCa() = Split(sPa, "_")
                sC = IIf(sCa(1) = "", sCa(0), sCa(1)) & "\"
            End If
            sPa = sC & dg.SelectedRows(0).Cells("txtFilePath").Value()
            If sPa = "" Then Exit Sub
            Dim s As String = "\"
            ' Rows with an empty CallId get their Cartabl folder in front of the path.
            If dg.SelectedRows(0).Cells("CallId").Value = "" Then
                sPa = dg.SelectedRows(0).Cells("Cartabl").Value & "\" & sPa

            End If
            ' Drops the leading separator of the relative part when the base already ends in one,
            ' so the joined path has no doubled '\'.
            If sPa2.EndsWith("\") And sPa.StartsWith("\") Then
                sPa = sPa.Remove(0, 1)
            End If
            sPa = sPa2 & sPa
            ' Both the path and the base (in the test below) are changed to the same form of the
            ' letter yeh, so the prefix comparison compares like with like.
            sPa = Replace(sPa, "ی", "ي")
            ' IsInsideFolder resolves '..' segments, so a relative part that climbs out of the
            ' base folder is not opened and is reported as not found.
            If Not IsInsideFolder(Replace(sPa2, "ی", "ي"), sPa) Then
                msg.ShowMessage(0, "فایل مورد نظر یافت نشده است " & vbNewLine & " مسیر فایل :" & sPa, "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            Process.Start(sPa)
        Catch ex As Exception
            ' The handler branches on the exception's message text. When no program is associated
            ' with the file, it copies the file to the desktop under its own name instead of
            ' opening it.
            Select Case ex.Message
                Case "No application is associated with the specified file for this operation"
                    Dim sFile() = Split(sPa, "\")
                    FileCopy(sPa, My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & sFile(UBound(sFile)))
                    msg.ShowMessage(0, "   نرم افزاری جهت بازکردن این فایل الحاقی بر روی سیستم شما موجود نبود ،فایل روی صفحه نمایش شما ذخیره شده است. ", "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                Case "The system cannot find the file specified"
                    msg.ShowMessage(0, "فایل مورد نظر یافت نشده است " & vbNewLine & " مسیر فایل :" & sPa, "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                Case "Logon failure: unknown user name or bad password"
                    msg.ShowMessage(0, " Logon failure: unknown user name or bad password " & vbNewLine & "با مدیر شبکه خود جهت گرفتن دسترسی به این مسیر تماس بگیرید" & vbNewLine & " مسیر فایل :" & sPa, "نمایش فایل الحاقی", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

                Case Else
                    MsgBox(ex.Message)

            End Select
            ' Every failure is logged after its message, including the ones handled above.
            bug.Save(iUId, sConnect, My.User.Name, "Show_AtachFile\btnListen_Click", "", "", 7, 1, "", True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Resolves both paths to absolute form and checks that the path starts with the base plus a
    ''' trailing '\'. This stops a sibling such as 'C:\Files2\a' from matching the base 'C:\Files'.
    ''' An empty base means the current directory.
    ''' </summary>
    Private Function IsInsideFolder(ByVal sBase As String, ByVal sPath As String) As Boolean
        Dim sRoot As String = IO.Path.GetFullPath(If(sBase = "", ".", sBase))
        sRoot = sRoot.TrimEnd("\"c) & "\"
        Return IO.Path.GetFullPath(sPath).StartsWith(sRoot, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Adds one grid row per '~' record of sRe, picking an icon index into ImageList1 and a back
    ''' color. The choice depends on whether field 5 equals sU, whether field 1 is '0' and whether
    ''' field 6 is filled. sT carries field 5 of an earlier record into later iterations, so records
    ''' have to arrive grouped after the record that sets it.
    ''' </summary>
    Public Sub Fill_dgWork_iUId(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView, ByVal sRe As String, ByVal sU As String, ByVal ImageList1 As ImageList)
        Dim iU As Integer = 0
        Dim sR() As String
        Dim sRI() As String
        Dim I As Integer
        Dim bc As Color = Color.White
        sR = Split(sRe, "~")
        Dim sR2() As String
        Dim sFPath As String
        Dim sT As String = ""
        Dim clsG As New clsGenaral
        For I = 0 To UBound(sR) - 1
            Try
                sRI = Split(sR(I), "|")
                ' Example with sU = 'A': a record with field 1 '0', field 5 'A' and field 6 'x'
                ' gets icon 1 and color (100,200,100) and sets sT to 'A'. A following record with
                ' field 1 '1' and field 5 'A' then gets icon 1 and (100,250,100).
                Select Case sRI(5)
                    Case sU
                        If sRI(1) = "0" Then
                            sT = sRI(5)
                            If sRI(6) = "" Then
                                bc = Color.White
                                iU = 0
                            Else
                                bc = Color.FromArgb(100, 200, 100)
                                iU = 1
                            End If
                        Else
                            If sRI(5) = sT Then
                                bc = Color.FromArgb(100, 250, 100)
                                iU = 1
                            Else
                                bc = Color.FromArgb(200, 255, 255)
                                iU = 3
                            End If
                        End If
                    Case Else
                        ' In this branch sT changes only for a field-1 '0' record whose field 6 is
                        ' filled.
                        If sRI(1) = "0" Then
                            If sRI(6) = "" Then
                                bc = Color.White
                                iU = 0
                            Else
                                bc = Color.FromArgb(150, 200, 255)
                                iU = 4
                                sT = sRI(5)
                            End If
                        Else
                            If sT = sRI(5) Then
                                bc = Color.FromArgb(100, 250, 255)
                                iU = 4
                            Else
                                bc = Color.FromArgb(192, 255, 192)
                                iU = 2
                            End If
                        End If
                End Select
                ' Spaces are removed from field 4 before display.
                sRI(4) = Replace(sRI(4), " ", "")
                sFPath = ""
                ' Field 16 is a tblIMS_Cartabl id. The loop follows iParentId links, one query per
                ' level, until a parent of 0, collecting names leaf-first. The reversed split then
                ' turns '\leaf\mid\root' into 'root\mid\leaf\'.
                If sRI(16) <> "0" Then
                    Dim iPId As Integer = sRI(16)
                    Dim sTemp As String = ""
                    Do While iPId > 0
                        sTemp = clsG.GeneralQuery_asM(iUId, sConnect, "select chName M1,iParentId M2 from tblIMS_Cartabl where iId=" & iPId, 2)
                        sTemp = Replace(sTemp, "~", "")
                        Dim sT2() As String = Split(sTemp, "|")
                        sFPath = sFPath & "\" & sT2(0)
                        iPId = sT2(1)
                    Loop
                    Dim sPa() As String = Split(sFPath, "\")
                    sFPath = ""
                    For K As Integer = UBound(sPa) To 1 Step -1
                        sFPath = sFPath & sPa(K) & "\"
                    Next

                End If
                ' When a folder path was built, field 14 keeps only its file name, because the
                ' folder is shown in its own column.
                If InStr(sRI(14), "\") Then
                    If sFPath <> "" Then
                        sR2 = Split(sRI(14), "\")
                        sRI(14) = sR2(UBound(sR2))
                    End If
                End If
                ' Cell order differs from field order: fields 17 and 18 come before 13, and the
                ' built folder path before field 16. This order must match the grid's columns.
                Dim S() As Object = {ImageList1.Images.Item(iU), sRI(0), sRI(1), sRI(2), sRI(3), sRI(4), sRI(5), sRI(6), sRI(7), sRI(8), sRI(9), sRI(10), sRI(11), sRI(12), sRI(17), sRI(18), sRI(13), sRI(14), sRI(15), sFPath, sRI(16)}
                Dim iRow As Integer = dg.Rows.Add(S)
                dg.Rows(iRow).DefaultCellStyle.BackColor = bc
            Catch ex As Exception
                bug.Save(iUId, sConnect, My.User.Name, "clsIMS_Module\Fill_dgWork_iUId", "I:" & I, "", 7, 0, "", True, 0)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Applies a save result to the work grid without reloading it. sresult is one '|' record whose
    ''' field 0 is a mode: '0' inserts a new row at the top, '2' inserts it just below the selected
    ''' row and '1' overwrites the selected row. Modes '1' and '2' need a selected row.
    ''' </summary>
    Public Sub Work_UpdateReplySave(ByVal iUserId As Integer, ByVal sConnect As String, ByVal sresult As String, ByVal dgWork As DataGridView, ByVal ImageList1 As ImageList)
        Try
            Dim sR() As String = Split(sresult, "|")
            Dim iR As Integer = 0
            Dim iIm As Integer = 0
            Dim bc As Color = Color.White

            Select Case sR(0)
                Case "0", "2"
                    Dim ss() As Object
                    Select Case sR(0)
                        Case "2"
                            ' A row inserted under a selected row colored (192,255,192) gets icon
                            ' 1 and (100,250,100), otherwise icon 3 and (200,255,255), the same
                            ' pairs Fill_dgWork_iUId gives to follow-up records.
                            If dgWork.SelectedRows(0).DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192) Then
                                bc = Color.FromArgb(100, 250, 100)
                                iIm = 1
                            Else
                                bc = Color.FromArgb(200, 255, 255)
                                iIm = 3
                            End If
                            iR = dgWork.SelectedRows(0).Index + 1

                        Case Else
                            If sR(7) = "" Then
                                iIm = 0
                                bc = Color.White
                            Else
                                iIm = 1
                                If sR(2) = "0" Then
                                    bc = Color.FromArgb(100, 200, 100)
                                Else
                                    bc = Color.FromArgb(100, 250, 255)
                                End If
                            End If
                            iR = 0
                    End Select
                    ' Fields 1–16 follow the record layout of Fill_dgWork_iUId shifted by one,
                    ' with the folder path and Cartabl id at 17 and 18 and the two extra columns
                    ' at 19 and 20.
                    ss = {ImageList1.Images.Item(iIm), sR(1), sR(2), sR(3), sR(4), sR(5), sR(6), sR(7), sR(8), sR(9), sR(10), sR(11), sR(12), sR(13), sR(19), sR(20), sR(14), sR(15), sR(16), sR(17), sR(18)}
                    dgWork.Rows.Insert(iR, ss)
                    dgWork.Rows(iR).DefaultCellStyle.BackColor = bc
                    dgWork.Rows(iR).Selected = True

                    dgWork.Refresh()
                Case "1"
                    Dim iSel As Integer = dgWork.SelectedRows(0).Index

                    With dgWork.Rows(iSel)
                        ' Colors change only when fields 6 and 7 differ. Otherwise bc stays White
                        ' and the icon index stays 0.
                        If sR(6) <> sR(7) Then
                            If sR(2) = "0" Then
                                bc = Color.FromArgb(100, 200, 100)
                                iIm = 1
                            Else
                                bc = Color.FromArgb(200, 255, 255)
                                iIm = 3
                            End If
                        End If

                        ' Cells are set by column name, so the grid must have columns with exactly
                        ' these names.
                        .Cells("colImage").Value = ImageList1.Images.Item(iIm)
                        .Cells("txtId").Value = sR(1)
                        .Cells("txtRow").Value = sR(2)
                        .Cells("txtDay").Value = sR(3)
                        .Cells("txtDate").Value = sR(4)
                        .Cells("txtTime").Value = sR(5)
                        .Cells("txtPId").Value = sR(6)
                        .Cells("txtP").Value = sR(7)
                        .Cells("txtDes").Value = sR(8)
                        .Cells("txtCPName").Value = sR(9)
                        .Cells("txtAlarmDate").Value = sR(10)
                        .Cells("txtAlarmTime").Value = sR(11)
                        .Cells("txtiUserId").Value = sR(12)
                        .Cells("txtiPId").Value = sR(13)
                        .Cells("txtbSee").Value = sR(14)
                        .Cells("txtFilePath").Value = sR(15)
                        .Cells("CallId").Value = sR(16)
                        .Cells("Cartabl").Value = sR(17)
                        .Cells("CartablId").Value = sR(18)
                        .DefaultCellStyle.BackColor = bc
                    End With

            End Select
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "\UpdateReplySave", "", "", 7, 0, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Orders ListView items by the text of one sub-item column and serves as a ListView's
    ''' ListViewItemSorter.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' String.Compare is culture-sensitive and sorts ascending. A column index beyond an
            ' item's sub-items throws.
            Return String.Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class
End Class
