Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class DorleLorTests
    Shared ReadOnly cs As String = InitDb()

    ' Saved pay slips: Reza (2) for months 1 and 2 of 1403, Ali (1) for month 1.
    Shared Function InitDb() As String
        Dim s As String = OfficeDb.Create("DorleLorTest")
        OfficeDb.AddUser(s, 1, "pw1", "Ali", True)
        OfficeDb.AddUser(s, 2, "pw2", "Reza", False)
        For Each v In {"1,2,1,20,160,1000", "2,2,2,22,170,1200", "3,1,1,21,180,3000"}
            OfficeDb.Run(s, "insert into tblIMS_PersonnelStrap (iId,iUserId,iMonth,iWorkDateNo,iHourSum,iSalary,iYear,iHourPrice,iBaseSalary,bAccHidden,iLateOkNo,iLateNo,iEndOkNo,iEndNo,iDailyWorkOkNo,iDailyWorkNo,iKartOkNo,iKartNo,iParticularDayNo,iIncreaseHour,iEidi) values (" & v & ",1403,0,0,0,1,2,0,0,0,0,0,0,0,0,0)")
        Next
        Return s
    End Function

    Shared Function NewReport(ByVal sAccess As String) As DorleLor.repPersonnelStrap
        Dim f As New DorleLor.repPersonnelStrap(cs, 1, sAccess)
        Dim h = f.Handle
        Return f
    End Function

    Shared Sub Refresh(ByVal f As Form)
        OfficeDb.Fire(f, "btnRefresh_Click")
        WaitForReport(f)
    End Sub

    ' Choosing a person or hiding a slip already refreshes the report; a second refresh while its
    ' worker runs would rebuild the query the worker is about to read.
    Shared Sub WaitForReport(ByVal f As Form)
        Dim t As DateTime = Now.AddSeconds(20)
        While OfficeDb.Ctl(Of DataGridView)(f, "dgRep").DataSource Is Nothing And Now < t
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Public Sub Report_ClosesWhenUnlicensed()
        Dim f As DorleLor.repPersonnelStrap = NewReport("~bFullAccess|3~")
        Dim forms = OfficeDb.WithForms(Sub() f.Show())
        Assert.True(f.IsDisposed)
        Assert.NotEmpty(forms)
    End Sub

    ' Behind the licence check: the totals of all slips, then Ali's hidden from the accounting.
    <Fact>
    Public Sub Report_TotalsSlipsAndLeavesOutAHiddenOne()
        Dim f As DorleLor.repPersonnelStrap = NewReport("~bFullAccess|3~")
        f.Fill_U()
        OfficeDb.Ctl(Of RadioButton)(f, "rbAllPersonnel").Checked = True
        OfficeDb.Ctl(Of RadioButton)(f, "rbAll").Checked = True
        Refresh(f)
        Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgRep")
        Assert.Equal(3, dg.Rows.Count)
        Assert.Equal({"5,200", "3", "510", "63"}, {"lblSalarySum", "lblCount", "lblHourSum", "lblWorkDateNo"}.Select(Function(n) OfficeDb.Ctl(Of Label)(f, n).Text))
        Try
            dg.Rows(0).Cells("م").Value = True
        Catch ex As ArgumentOutOfRangeException
            ' Mono's grid repaints the edited cell after the handler has rebound the grid.
        End Try
        WaitForReport(f)
        Assert.Equal("True", New DalteZa.clsGenaral().GeneralQuery_asM(0, cs, "select bAccHidden M from tblIMS_PersonnelStrap where iId=3"))
        Assert.Equal({"2,200", "2"}, {"lblSalarySum", "lblCount"}.Select(Function(n) OfficeDb.Ctl(Of Label)(f, n).Text))
        f.Dispose()
    End Sub

    ' Sima's slips: month 1 hidden, month 2 with no salary, so the salary total shows blank.
    <Fact>
    Public Sub Report_HidesAndUnhidesSlipsWhileTheSalaryTotalIsBlank()
        OfficeDb.AddUser(cs, 3, "pw3", "Sima", False)
        For Each v In {"10,3,1,20,150,2000,1", "11,3,2,0,0,0,0"}
            OfficeDb.Run(cs, "insert into tblIMS_PersonnelStrap (iId,iUserId,iMonth,iWorkDateNo,iHourSum,iSalary,bAccHidden,iYear,iHourPrice,iBaseSalary,iLateOkNo,iLateNo,iEndOkNo,iEndNo,iDailyWorkOkNo,iDailyWorkNo,iKartOkNo,iKartNo,iParticularDayNo,iIncreaseHour,iEidi) values (" & v & ",1404,0,0,0,0,0,0,0,0,0,0,0,0,0)")
        Next
        Try
            Dim f As DorleLor.repPersonnelStrap = NewReport("~bFullAccess|3~")
            f.Fill_U()
            OfficeDb.Ctl(Of RadioButton)(f, "rbPersonnel").Checked = True
            OfficeDb.Ctl(Of RadioButton)(f, "rbAll").Checked = True
            OfficeDb.Ctl(Of ComboBox)(f, "cmbUCd").SelectedItem = "3"
            WaitForReport(f)
            Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgRep")
            Assert.Equal("", OfficeDb.Ctl(Of Label)(f, "lblSalarySum").Text)
            Try
                dg.Rows(1).Cells("م").Value = True
            Catch ex As ArgumentOutOfRangeException
            End Try
            WaitForReport(f)
            Assert.Equal("True", New DalteZa.clsGenaral().GeneralQuery_asM(0, cs, "select bAccHidden M from tblIMS_PersonnelStrap where iId=11"))
            dg.Rows(0).Cells("م").Value = False
            Assert.Equal("False", New DalteZa.clsGenaral().GeneralQuery_asM(0, cs, "select bAccHidden M from tblIMS_PersonnelStrap where iId=10"))
            Assert.Equal("2000", OfficeDb.Ctl(Of Label)(f, "lblSalarySum").Text)
            f.Dispose()
        Finally
            OfficeDb.Run(cs, "delete from tblIMS_PersonnelStrap where iUserId=3")
        End Try
    End Sub

    <Fact>
    Public Sub Report_OfOnePersonRefusedUntilOneIsChosen()
        Dim f As DorleLor.repPersonnelStrap = NewReport("~bFullAccess|3~")
        f.Fill_U()
        OfficeDb.Ctl(Of RadioButton)(f, "rbPersonnel").Checked = True
        OfficeDb.Ctl(Of RadioButton)(f, "rbAll").Checked = True
        Assert.Single(OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnRefresh_Click")))
        Dim cmb As ComboBox = OfficeDb.Ctl(Of ComboBox)(f, "cmbUCd")
        cmb.SelectedItem = "2"
        WaitForReport(f)
        Assert.Equal("2,200", OfficeDb.Ctl(Of Label)(f, "lblSalarySum").Text)
        f.Dispose()
    End Sub
End Class
