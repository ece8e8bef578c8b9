Imports System.Data.SqlClient
Imports DalteZa

Namespace Global.Norvivex3Calendar

    ''' <summary>
    ''' The year's occasions (mdiMain's «مناسبت های سال»): the tblIMS_Calendar rows of the chosen year, added,
    ''' edited and deleted here, and the whole year copied into another through clsCalendar.CalculateCAlendar.
    ''' Holidays (bHoliday) are the days off that the pay slips (091) count.
    ''' </summary>
    Public Class frmCalendar
        Inherits Form
        Private ReadOnly sConnect As String
        Private ReadOnly iUserId As Integer
        Private ReadOnly sUserAccess As String
        Private ReadOnly iToday As Integer
        Dim msg As New clsConvertButton
        Friend WithEvents nYear As New NumericUpDown With {.Name = "nYear", .Minimum = 1300, .Maximum = 1500, .Width = 90, .RightToLeft = RightToLeft.No}
        Friend WithEvents nYearTo As New NumericUpDown With {.Name = "nYearTo", .Minimum = 1300, .Maximum = 1500, .Width = 90, .RightToLeft = RightToLeft.No}
        Friend WithEvents btnCopy As New Button With {.Name = "btnCopy", .Text = "کپی به سال", .AutoSize = True}
        Friend WithEvents dgCalendar As New DataGridView With {.Name = "dgCalendar", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        Friend txtDate As New TextBox With {.Name = "txtDate", .Width = 80, .MaxLength = 10, .RightToLeft = RightToLeft.No}
        Friend txtDes As New TextBox With {.Name = "txtDes", .Width = 200}
        Friend txtSMS As New TextBox With {.Name = "txtSMS", .Width = 200}
        Friend chkHoliday As New CheckBox With {.Name = "chkHoliday", .Text = "تعطیل", .AutoSize = True}
        Friend chkFix As New CheckBox With {.Name = "chkFix", .Text = "ثابت", .AutoSize = True, .Checked = True}
        Friend WithEvents btnNew As New Button With {.Name = "btnNew", .Text = "جدید", .AutoSize = True}
        Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "ثبت", .AutoSize = True}
        Friend WithEvents btnDelete As New Button With {.Name = "btnDelete", .Text = "حذف", .AutoSize = True}

        Public Sub New(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal UserAccess As String)
            sConnect = ConnectionString
            iUserId = iUId
            sUserAccess = UserAccess
            Text = "مناسبت های سال"
            RightToLeft = RightToLeft.Yes
            Size = New Size(760, 450)
            Dim pTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            pTop.Controls.AddRange(New Control() {New Label With {.Text = "سال", .AutoSize = True}, nYear, btnCopy, nYearTo})
            Dim pEdit As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
            pEdit.Controls.AddRange(New Control() {New Label With {.Text = "تاریخ", .AutoSize = True}, txtDate, New Label With {.Text = "شرح", .AutoSize = True}, txtDes, _
                                                   New Label With {.Text = "پیامک", .AutoSize = True}, txtSMS, chkHoliday, chkFix, btnNew, btnSave, btnDelete})
            Controls.AddRange(New Control() {dgCalendar, pTop, pEdit})
            For Each sCol As String In {"iId", "تاریخ", "شرح", "پیامک", "تعطیل", "ثابت"}
                dgCalendar.Columns.Add(sCol, sCol)
            Next
            dgCalendar.Columns(0).Visible = False
            iToday = Val(Replace(New clsSQL().SQLDateP(iUserId, sConnect), "/", ""))
            nYear.Value = Math.Max(1300, Math.Min(1500, iToday \ 10000))
            nYearTo.Value = Math.Min(1500, nYear.Value + 1)
        End Sub

        ''' <summary>The occasions of the year in nYear, by date.</summary>
        Private Sub Fill_dgCalendar()
            dgCalendar.Rows.Clear()
            Dim ds As New DataSet
            Dim da As New SqlDataAdapter("select iId,chDate,chDes,chSMS,bHoliday,bFix from tblIMS_Calendar where iYear=@iYear order by chDate", sConnect)
            da.SelectCommand.Parameters.AddWithValue("@iYear", CInt(nYear.Value))
            da.Fill(ds)
            For Each r As DataRow In ds.Tables(0).Rows
                dgCalendar.Rows.Add(r("iId"), r("chDate"), r("chDes") & "", r("chSMS") & "", Not IsDBNull(r("bHoliday")) AndAlso r("bHoliday"), Not IsDBNull(r("bFix")) AndAlso r("bFix"))
            Next
            btnNew_Click(Nothing, Nothing)
        End Sub

        Private Sub frmCalendar_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            Fill_dgCalendar()
        End Sub

        Private Sub nYear_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nYear.ValueChanged
            If IsHandleCreated Then Fill_dgCalendar()
        End Sub

        Private Sub dgCalendar_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgCalendar.CellClick
            If e.RowIndex < 0 Then Exit Sub
            Dim r As DataGridViewRow = dgCalendar.Rows(e.RowIndex)
            txtDate.Tag = r.Cells(0).Value
            txtDate.Text = r.Cells(1).Value
            txtDes.Text = r.Cells(2).Value
            txtSMS.Text = r.Cells(3).Value
            chkHoliday.Checked = r.Cells(4).Value
            chkFix.Checked = r.Cells(5).Value
        End Sub

        Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
            txtDate.Tag = 0
            txtDate.Text = nYear.Value & "/"
            txtDes.Text = ""
            txtSMS.Text = ""
            chkHoliday.Checked = False
            chkFix.Checked = True
        End Sub

        ''' <summary>Adds the occasion (txtDate.Tag 0) or saves the selected one; its date must be a whole date of the year shown.</summary>
        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
            If Not New clsPersonnelAccess().AccessType(sUserAccess, "Calendar", 2) Then Exit Sub
            Dim d() As String = Split(Trim(txtDate.Text), "/")
            Dim sMDate As String = ""
            Try
                If UBound(d) = 2 AndAlso d(0) = nYear.Value Then sMDate = New clsConvertDate().persian_civil(d(0), d(1), d(2))
            Catch ex As Exception
            End Try
            If sMDate <> "" Then txtDate.Text = d(0) & "/" & Format(Val(d(1)), "00") & "/" & Format(Val(d(2)), "00")
            If sMDate = "" Or Trim(txtDes.Text) = "" Then
                msg.ShowMessage(0, ".لطفاً تاریخ سال " & nYear.Value & " و شرح را بطور کامل و صحیح وارد نمایید", "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            Dim iId As Integer = txtDate.Tag
            Dim sSQL As String = "update tblIMS_Calendar set chDate=@chDate,chMDate=@chMDate,chDes=@chDes,chSMS=@chSMS,bHoliday=@bHoliday,bFix=@bFix where iId=@iId"
            If iId = 0 Then
                iId = New clsGenaral().MaxNo(iUserId, sConnect, "iId", "tblIMS_Calendar")
                sSQL = "insert into tblIMS_Calendar (iId,iUserId,iDate,chDate,chMDate,iYear,chDes,chSMS,bHoliday,bFix) values (@iId,@iUserId,@iDate,@chDate,@chMDate,@iYear,@chDes,@chSMS,@bHoliday,@bFix)"
            End If
            Using cn As New SqlConnection(sConnect)
                Dim cmd As New SqlCommand(sSQL, cn)
                Dim oVal() As Object = {iId, iUserId, iToday, txtDate.Text, sMDate, CInt(nYear.Value), Trim(txtDes.Text), Trim(txtSMS.Text), chkHoliday.Checked, chkFix.Checked}
                Dim aName() As String = Split("@iId,@iUserId,@iDate,@chDate,@chMDate,@iYear,@chDes,@chSMS,@bHoliday,@bFix", ",")
                For i As Integer = 0 To aName.Length - 1
                    cmd.Parameters.AddWithValue(aName(i), oVal(i))
                Next
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Fill_dgCalendar()
        End Sub

        Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
            If txtDate.Tag = 0 OrElse Not New clsPersonnelAccess().AccessType(sUserAccess, "Calendar", 3) Then Exit Sub
            Using cn As New SqlConnection(sConnect)
                Dim cmd As New SqlCommand("delete from tblIMS_Calendar where iId=@iId", cn)
                cmd.Parameters.AddWithValue("@iId", txtDate.Tag)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Fill_dgCalendar()
        End Sub

        ''' <summary>Copies the year shown into the year in nYearTo, then shows that year.</summary>
        Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
            If Not New clsPersonnelAccess().AccessType(sUserAccess, "Calendar", 2) Then Exit Sub
            Dim sRes As String = New clsCalendar().CalculateCAlendar(iUserId, sConnect, nYear.Value, nYearTo.Value, iToday)
            If sRes = "Error" Or sRes = "Z1" Then
                msg.ShowMessage(0, IIf(sRes = "Z1", ".برای این سال مناسبتی ثبت نشده است", ".بروز خطا، لطفاًً فایل خطا را ببینید"), "خطا", "تاًييد", "", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Exit Sub
            End If
            nYear.Value = nYearTo.Value
        End Sub
    End Class
End Namespace
