Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class EvlaNixTests
    Shared ReadOnly cs As String = InitDb()

    ' Reza (2, card 502, hourly pay 1000) and Ali (1, card 501) with attendance in 1403/02;
    ' office hours 09:00-17:45.
    Shared Function InitDb() As String
        Dim s As String = OfficeDb.Create("EvlaNixTest", "TeltaRo.sql", "JalveNix.sql")
        OfficeDb.AddUser(s, 1, "pw1", "Ali", True, 501)
        OfficeDb.AddUser(s, 2, "pw2", "Reza", False, 502)
        OfficeDb.Run(s, "insert into tblIMS_Calendar (iId,chDate,chMDate,iYear,chDes,bHoliday) values (1,'1403/02/03','2024/04/22',1403,'Holiday',1)")
        OfficeDb.Run(s, "insert into tblIMS_Options (iId,chLate,iLateNo,chEnd,chParticular,iKartSub,iLateSub,iWorkRepSub,iWorkHour,iWorkHourSub,iInsuranceHour,iInsurancePrice) values (1,'09:00',3,'17:45','',0,0,0,8,0,0,0)")
        OfficeDb.Run(s, "insert into tblIMS_PersonnelSalary (iId,iUserId,chDay,iDate,iFix,iHour,iIncreaseHour,iByLawGeneral,iByLawUnit,bInsurance,bBenefit,chDes) values (1,2,'',14030101,0,1000,0,0,0,0,0,'')")
        Dim i As Integer = 0
        For Each t In {"502|1403/02/01|08:30|16:30|8:00", "502|1403/02/02|09:30|17:30|8:00", "502|1403/02/04|08:45|13:15|4:30", "501|1403/02/01|09:00|13:00|4:00"}
            Dim v() As String = t.Split("|") : i += 1
            OfficeDb.Run(s, "insert into tblIMS_PersonnelTime (iId,iKartNo,iDay,chDate,chDateOld,chIn,chInOld,chOut,chOutOld,chDef,chDes,bLateOk,bInKartOk,bOutKartOk,bEndOk,bDailyWorkOk,bParticularDay,iDeviceNo,bChange) values (" & i & "," & v(0) & ",1,'" & v(1) & "','" & v(1) & "','" & v(2) & "','" & v(2) & "','" & v(3) & "','" & v(3) & "','" & v(4) & "','',0,0,0,0,0,0,1,0)")
        Next
        OfficeDb.Run(s, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (0,9,'Buyer','Co',0)")
        OfficeDb.Run(s, "insert into tblSTORE_SellFacture (FactureNO,FormDate,Title,RequesterID,TotalPrice,PurchaserCPID) values (7,'2024-04-22','فاکتور فروش',2,900,9)")
        Return s
    End Function

    ' The form as Load sets it up behind the licence check, for Ali (full access), on 1403/02.
    Shared Function Open(ByVal iPerson As Integer) As EvlaNix.frmPersonnelStrap
        Dim f As New EvlaNix.frmPersonnelStrap(cs, 1, "~bFullAccess|3~")
        Dim h = f.Handle
        Dim sDate As String = New DalteZa.clsSQL().SQLDateP(1, cs)
        For Each v In {New Object() {"bFullaccess", True}, New Object() {"iFarsiDate", CInt(Replace(sDate, "/", ""))}, New Object() {"chDay", sDate}}
            f.GetType().GetField(v(0), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, v(1))
        Next
        OfficeDb.Fire(f, "Fill_cmbYear", Nothing)
        OfficeDb.Fire(f, "Load_OptionsInfo", Nothing)
        OfficeDb.Ctl(Of ComboBox)(f, "cmbPSelect").SelectedIndex = 1
        OfficeDb.Ctl(Of ComboBox)(f, "cmbYear").SelectedItem = "1403"
        OfficeDb.Ctl(Of ComboBox)(f, "cmbMonth").SelectedIndex = 1
        ' Mono's grid raises CellValueChanged for the cells of each row the load adds (.NET's does
        ' not); the grid's Tag = 1 keeps those from being saved back, as the form's own edits do.
        Dim dgTime As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgTime")
        dgTime.Tag = 1
        OfficeDb.WithForms(Sub()
                               OfficeDb.Ctl(Of ComboBox)(f, "cmbUCd").SelectedItem = CStr(iPerson)
                               Dim t As DateTime = Now.AddSeconds(5)
                               While OfficeDb.Ctl(Of DataGridView)(f, "dgStrap").Rows.Count = 0 And Now < t
                                   Application.DoEvents()
                               End While
                           End Sub)
        dgTime.Tag = 0
        Return f
    End Function

    Shared Function Grid(ByVal f As Form, ByVal sName As String) As String
        Dim s As String = ""
        For Each r As DataGridViewRow In OfficeDb.Ctl(Of DataGridView)(f, sName).Rows
            For Each c As DataGridViewCell In r.Cells
                s &= Convert.ToString(c.Value) & "|"
            Next
            s &= vbLf
        Next
        Return s
    End Function

    Shared Function Q(ByVal sSQL As String) As String
        Return New DalteZa.clsGenaral().GeneralQuery_asM(0, cs, sSQL)
    End Function

    <Fact>
    Public Sub Main_OpensPaySlipWhichClosesWhenUnlicensed()
        Assert.Single(OfficeDb.WithForms(Sub() Call New EvlaNix.clsEvlaNix().Main(cs, 1, "bad")))
        Dim forms = OfficeDb.WithForms(Sub() Call New EvlaNix.clsEvlaNix().Main(cs, 1, "pw1"))
        Dim t As DateTime = Now.AddSeconds(10)
        While forms.OfType(Of EvlaNix.frmPersonnelStrap).Any(Function(f) Not f.IsDisposed) And Now < t
            Application.DoEvents()
        End While
        Assert.True(forms.OfType(Of EvlaNix.frmPersonnelStrap).Single().IsDisposed)
    End Sub

    ' Behind the licence: attendance of 1403/02 gives 20:30 h, the slip pays 20.5 h at 1000; it
    ' is saved, then deleted once reopened.
    <Fact>
    Public Sub PaySlip_ComputedFromAttendanceSavedAndDeleted()
        Dim f = Open(2)
        Dim sTime As String = Grid(f, "dgTime")
        Assert.Contains("|1403/02/03|||||||Holiday|", sTime)
        Assert.Contains("3|1شنبه|1403/02/04|08:45|08:45|13:15|13:15|4:30|", sTime)
        Assert.Contains("|ساعت کاری|20.5|" & vbLf & "|حقوق|20500|", Grid(f, "dgStrap"))
        Assert.Equal(1, OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnPrintSave_Click")).Count)
        Assert.Equal("20500|20.5|1000", New DalteZa.clsGenaral().GeneralQuery_asM(0, cs, "select iSalary M1,iHourSum M2,iHourPrice M3 from tblIMS_PersonnelStrap where iUserId=2 and iYear=1403 and iMonth=2", 3).ToString.TrimEnd("~"))
        f.Dispose()
        f = Open(2)
        Assert.NotEqual("", OfficeDb.Ctl(Of TextBox)(f, "lblPersonnelStrapId").Text)
        OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnDeleteStrap_Click"))
        Assert.Equal("0", Q("select count(*) M from tblIMS_PersonnelStrap"))
        f.Dispose()
    End Sub

    ' Reworking the slip (btnNewStrap) pays the hours at the hourly amount the slip shows, not at
    ' the overtime rate of the salary row.
    <Fact>
    Public Sub PaySlip_ReworkPaysTheSlipsHourlyAmount()
        OfficeDb.Run(cs, "update tblIMS_PersonnelSalary set iIncreaseHour=1500 where iId=1")
        Try
            Dim f = Open(2)
            OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnNewStrap_Click"))
            Assert.Contains("|مبلغ ساعتی|1000|" & vbLf & "|ساعت کاری|20.5|" & vbLf & "|قسمت1:حقوق|20500|", Grid(f, "dgStrap"))
            f.Dispose()
        Finally
            OfficeDb.Run(cs, "update tblIMS_PersonnelSalary set iIncreaseHour=0 where iId=1")
        End Try
    End Sub

    ' Editing Ali's clock-out saves the row and its duration; a wrong time format is refused.
    <Fact>
    Public Sub Attendance_EditSavesTimeAndRefusesBadFormat()
        Dim f = Open(1)
        Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgTime")
        Assert.Single(OfficeDb.WithForms(Sub() dg.Rows(0).Cells("chOut").Value = "17"))
        Assert.Equal("13:00", Q("select chOut M from tblIMS_PersonnelTime where iId=4"))
        OfficeDb.WithForms(Sub() dg.Rows(0).Cells("chOut").Value = "17:15")
        Assert.Equal("17:15|08:15", New DalteZa.clsGenaral().GeneralQuery_asM(0, cs, "select chOut M1,chDef M2 from tblIMS_PersonnelTime where iId=4", 2).ToString.TrimEnd("~"))
        f.Dispose()
    End Sub

    ' Ali's on-time arrival edited to a late one counts once as late; no approval is taken back.
    <Fact>
    Public Sub Attendance_ArrivalMadeLateCountsAsLate()
        Dim f = Open(1)
        Try
            Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgTime")
            OfficeDb.WithForms(Sub() dg.Rows(0).Cells("chIn").Value = "09:30")
            Assert.Equal("09:30", Q("select chIn M from tblIMS_PersonnelTime where iId=4"))
            Assert.Equal({"1", "0"}, {OfficeDb.Ctl(Of TextBox)(f, "txtLateNo").Text, OfficeDb.Ctl(Of TextBox)(f, "txtLateOkNo").Text})
        Finally
            f.Dispose()
            OfficeDb.Run(cs, "update tblIMS_PersonnelTime set chIn='09:00' where iId=4")
        End Try
    End Sub

    ' Ali's exit after the end time, cut back on load, approved and then unapproved from the
    ' right-click menu, moves between the unapproved and approved end counters.
    <Fact>
    Public Sub Attendance_LateExitApprovalMovesBetweenEndCounters()
        OfficeDb.Run(cs, "insert into tblIMS_PersonnelTime (iId,iKartNo,iDay,chDate,chDateOld,chIn,chInOld,chOut,chOutOld,chDef,chDes,bLateOk,bInKartOk,bOutKartOk,bEndOk,bDailyWorkOk,bParticularDay,iDeviceNo,bChange) values (9,501,1,'1403/02/05','1403/02/05','09:00','09:00','18:30','18:30','9:30','',0,0,0,0,0,0,1,0)")
        Dim f = Open(1)
        Try
            Dim dg As DataGridView = OfficeDb.Ctl(Of DataGridView)(f, "dgTime")
            Dim iRow As Integer = dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("iId").Value) = "9").Index
            For Each sCounts In {"1|0", "0|1"}
                OfficeDb.Fire(f, "dgTime_CellMouseClick", dg, New DataGridViewCellMouseEventArgs(dg.Columns("chOut").Index, iRow, 1, 1, New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0)))
                OfficeDb.Fire(f, "tool0_Click")
                Assert.Equal(sCounts, OfficeDb.Ctl(Of TextBox)(f, "txtEndOkNo").Text & "|" & OfficeDb.Ctl(Of TextBox)(f, "txtEndNo").Text)
            Next
        Finally
            f.Dispose()
            OfficeDb.Run(cs, "delete from tblIMS_PersonnelTime where iId=9")
        End Try
    End Sub

    ' From the slip: the month's invoices (TeltaRo), the leave calculator (JalveNix) and the print preview.
    <Fact>
    Public Sub PaySlip_OpensInvoicesLeaveCalculatorAndPrintPreview()
        Dim f = Open(2)
        Dim inv = OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnFactor_Click"), Sub(x) x.Hide()).OfType(Of TeltaRo.frmStrapFacture).Single()
        Assert.Equal(1, OfficeDb.Ctl(Of DataGridView)(inv, "dg1").Rows.Count)
        inv.Close()
        Assert.Single(OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "btnOffCalculate_Click")).OfType(Of JalveNix.frmCalculator))
        Dim pv = OfficeDb.WithForms(Sub() OfficeDb.Fire(f, "Print_Click"), Sub(x) x.Hide()).OfType(Of PrintPreviewDialog).Single()
        ' No printer here: the slip's page is drawn on a bitmap as the preview would draw it.
        Dim bmp As New Drawing.Bitmap(850, 1100)
        Dim e As New Drawing.Printing.PrintPageEventArgs(Drawing.Graphics.FromImage(bmp), New Drawing.Rectangle(100, 100, 650, 900), New Drawing.Rectangle(0, 0, 850, 1100), Nothing)
        pv.Document.GetType().GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pv.Document, {e})
        Assert.False(e.HasMorePages)
        Assert.Equal(Drawing.Color.Black.ToArgb(), bmp.GetPixel(100, 100).ToArgb())
        pv.Close()
        f.Dispose()
    End Sub
End Class
