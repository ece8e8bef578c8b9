Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class CalendarTests
    Shared Function Q(ByVal sSQL As String) As String
        Return New DalteZa.clsGenaral().GeneralQuery_asM(1, MdiMainDb.Cs, sSQL, 2)
    End Function

    <Fact>
    Public Sub ToolCalendar_AddsEditsDeletesOccasions_RefusesBadDate_CopiesYear()
        MdiMainDb.LogIn(1, "pw")
        Assert.Equal(0, MdiMainDb.Click(MdiMainDb.Mdi.toolCalendar))
        Dim f As Norvivex3Calendar.frmCalendar = OfficeDb.Opened(Of Norvivex3Calendar.frmCalendar)()
        f.nYear.Value = 1390
        For Each a In {New String() {"1390/10/1", "Yalda"}, New String() {"1390/12/15", "Esfand"}, New String() {"1390/13/01", "Bad"}, New String() {"1391/01/01", "Other year"}}
            f.txtDate.Text = a(0) : f.txtDes.Text = a(1) : f.chkHoliday.Checked = True
            Dim n As Integer = OfficeDb.WithMessages(Sub() f.btnSave.PerformClick())
            Assert.Equal(If(a(1) = "Yalda" Or a(1) = "Esfand", 0, 1), n)
        Next
        Assert.Equal("1390/10/01|Yalda~1390/12/15|Esfand~", Q("select chDate M1,chDes M2 from tblIMS_Calendar where iYear=1390 order by chDate"))
        Assert.Equal(2, f.dgCalendar.Rows.Count)
        OfficeDb.Fire(f, "dgCalendar_CellClick", f.dgCalendar, New DataGridViewCellEventArgs(1, 1))
        f.txtDes.Text = "Esfand 15"
        f.btnSave.PerformClick()
        OfficeDb.Fire(f, "dgCalendar_CellClick", f.dgCalendar, New DataGridViewCellEventArgs(1, 0))
        f.btnDelete.PerformClick()
        Assert.Equal("1390/12/15|Esfand 15~", Q("select chDate M1,chDes M2 from tblIMS_Calendar where iYear=1390"))
        f.nYearTo.Value = 1391
        f.btnCopy.PerformClick()
        Assert.Equal(1391, f.nYear.Value)
        Assert.Equal("1391/12/15|Esfand 15~", Q("select chDate M1,chDes M2 from tblIMS_Calendar where iYear=1391"))
        f.Close()
    End Sub
End Class
