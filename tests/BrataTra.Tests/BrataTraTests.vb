Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports DalteZa
Imports BrataTra.Tests.OfficeDb
Imports Xunit

' Needs the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) and a display (xvfb-run).
Public Class BrataTraDb
    Public Shared ReadOnly Cs As String = OfficeDb.Create("BrataTraTest", "BrataTra.sql")
    Public iUnit As Integer

    ' The program's tables, [User], DalteZa.sql and BrataTra.sql; users 1 (admin) and 2 (reza) in one company unit.
    Public Sub New()
        Dim g As New clsGenaral
        iUnit = New cls_CdDes().Save(1, Cs, "tblIMS_CompanyUnit", "Sales")
        For Each p In {New With {.Id = 1, .N = "admin", .F = "Ali"}, New With {.Id = 2, .N = "reza", .F = "Reza"}}
            g.ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0," & p.Id & ",'" & p.F & "','Karimi',0)")
            Call New clsPersonnel().Save(p.Id, Cs, "", "", "", 13500101, p.N, "pw" & p.Id, iUnit, 1, "", p.Id, 0, 0)
        Next
        g.ExecuteQuery(0, Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0,30,'Pars Co','',0)")
        g.ExecuteQuery(0, Cs, "insert into tblIMS_Version (chProjectName,chFilePath) values ('BravoVio','" & IO.Path.GetTempPath() & "')")
    End Sub
End Class

Public Class BrataTraTests
    Implements IClassFixture(Of BrataTraDb)
    Shared ReadOnly Cs As String = BrataTraDb.Cs

    Public Sub New(ByVal d As BrataTraDb)
    End Sub


    ' The daily-work form as frmCompanyPerson opens it, with the caller's work grid (Form1's).
    Shared Function NewWork(ByVal sName As String, ByRef dg As DataGridView) As BrataTra.frmDailyWork
        Dim host As New BrataTra.Form1
        dg = Ctl(host, "dgWork")
        Dim il As New ImageList
        For i As Integer = 0 To 3
            il.Images.Add(New Drawing.Bitmap(1, 1))
        Next
        Dim f As New BrataTra.frmDailyWork(Cs, 1, New clsPersonnelAccess().Search_ENameType(1, Cs), dg, il)
        f.Name = sName
        Fire(f, "OnLoad", EventArgs.Empty)
        Return f
    End Function

    Shared Function Q(ByVal sSql As String) As String
        Return New clsGenaral().GeneralQuery_asM(0, Cs, sSql)
    End Function

    <Fact>
    Public Sub Main_RefusesWrongPasswordAndMissingRightThenOpensForm()
        Dim s As String = ""
        Dim m As New BrataTra.clsBrataTra
        WithForms(Function() m.Main(Cs, 2, "bad", New DataGridView, New ImageList), s, True)
        Assert.DoesNotContain("frmDailyWork", s)
        WithForms(Function() m.Main(Cs, 2, "pw2", New DataGridView, New ImageList), s, True)
        Assert.DoesNotContain("frmDailyWork", s)
        ' No registered form is named frmDailyWork, so only full access passes the check.
        Call New clsGenaral().ExecuteQuery(0, Cs, "update tblIMS_Personnel set bFullAccess=1 where iUserId=2")
        WithForms(Function() m.Main(Cs, 2, "pw2", New DataGridView, New ImageList), s, True)
        Assert.Contains("frmDailyWork", s)
    End Sub

    <Fact>
    Public Sub Save_NewWorkForCheckedRecipientWithHoursAndRefreshesCallerGrid()
        Dim dg As DataGridView = Nothing
        Dim f = NewWork("WDailywork", dg)
        Dim tv As TreeView = Ctl(f, "tv1")
        Dim unit As TreeNode = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Sales")
        Assert.Equal("Reza Karimi", unit.Nodes(1).Text)
        unit.Nodes(1).Checked = True
        Ctl(f, "tDes").Text = "visit Pars Co"
        Dim h As New Norvivex5WeekHour.frmHour(Cs, 1, "", Ctl(f, "mskAlarmDate"), Ctl(f, "nHour"))
        h.Show()
        Dim dgH As DataGridView = h.Controls.OfType(Of DataGridView).First()
        Fire(h, "dgHour_CellDoubleClick", h, New DataGridViewCellEventArgs(3, 0))
        Dim sDate As String = dgH.Rows(0).Cells("chDate").Value
        h.Close()
        Assert.Equal(8, CInt(Ctl(f, "nHour").Value))
        Assert.Equal(sDate, Ctl(f, "mskAlarmDate").Text)
        Dim s As String = ""
        WithForms(Function() Fire(f, "btnSave_Click_1", f, EventArgs.Empty), s, True)
        Assert.Equal("", s)
        Dim iW As String = Q("select iId M from tblIMS_Work where iPId=2 and chDes='visit Pars Co'")
        Assert.Equal("1", Q("select iUserId M from tblIMS_Work where iId=" & iW))
        Assert.Equal(sDate & "|08-10~", New clsGenaral().GeneralQuery_asM(0, Cs, "select chDate M1,chHour M2 from tblIMS_WorkHour where iWorkId=" & iW, 2))
        Assert.Equal(iW, dg.Rows(0).Cells("txtId").Value)
        Assert.Equal("Reza Karimi", dg.Rows(0).Cells("txtP").Value)
        Assert.True(f.IsDisposed)
        ' The booked slot shows in the week picker.
        Dim h2 As New Norvivex5WeekHour.frmHour(Cs, 2, "")
        Assert.Equal("#", h2.Controls.OfType(Of DataGridView).First().Rows(0).Cells(3).Value)
    End Sub

    <Fact>
    Public Sub Save_RefusesEmptyDescriptionAndTimeWithoutDate()
        Dim dg As DataGridView = Nothing
        Dim f = NewWork("WDailywork", dg)
        Dim s As String = ""
        WithForms(Function() Fire(f, "btnSave_Click_1", f, EventArgs.Empty), s, True)
        Assert.Equal("Form;", s)
        Ctl(f, "tDes").Text = "no date"
        Ctl(f, "nHour").Value = 9
        WithForms(Function() Fire(f, "btnSave_Click_1", f, EventArgs.Empty), s, True)
        Assert.Equal("Form;", s)
        Assert.Equal("Z1", Q("select count(*) M from tblIMS_Work where chDes='no date' having count(*)>0"))
        Assert.False(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Voice_OpensCallsOfChosenCustomerOnly()
        Dim g As New clsGenaral
        g.ExecuteQuery(0, Cs, "CREATE TABLE CallCenterMessage (MessageID int, StartDate datetime, StartTime int, Ext nvarchar(10), Direction int, CallNumber nvarchar(20), CallerID nvarchar(20), Duration int, PhoneBookId int, PhoneBookName nvarchar(50), Comment nvarchar(100))")
        g.ExecuteQuery(0, Cs, "insert into CallCenterMessage (MessageID,CallNumber,PhoneBookId) values (1,'0211',30)")
        g.ExecuteQuery(0, Cs, "insert into CallCenterMessage (MessageID,CallNumber,PhoneBookId) values (2,'0212',31)")
        Dim dg As DataGridView = Nothing
        Dim f = NewWork("WDailywork", dg)
        Ctl(f, "txtCP").Text = "Pars"
        Dim dgCP As DataGridView = Ctl(f, "dgCP")
        f.Show()
        dgCP.Rows(0).Selected = True
        Fire(f, "dgCP_DoubleClick", f, EventArgs.Empty)
        Assert.Equal("30", Ctl(f, "lblCPId").Text)
        Dim s As String = ""
        Dim sCalls As String = WithForms(Function()
                                             Fire(f, "btnVoice_Click", f, EventArgs.Empty)
                                             Dim dgCall As DataGridView = Application.OpenForms.OfType(Of Norvivex3CallInfo.frmCallInfo).First().Controls(0)
                                             Return dgCall.Rows.Count & "|" & dgCall.Rows(0).Cells("CallNumber").Value
                                         End Function, s, True)
        Assert.Equal("1|0211", sCalls)
        f.Close()
    End Sub
End Class
