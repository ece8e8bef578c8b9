Imports System.Globalization
Imports System.Windows.Forms
Imports GarvaRen
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class GarvaRenTests
    Shared Function PersianStamp(ByVal d As Date) As String
        Dim p As New PersianCalendar
        Return p.GetYear(d) & p.GetMonth(d).ToString("00") & p.GetDayOfMonth(d).ToString("00") & d.ToString("HHmmss")
    End Function

    <Fact>
    Public Sub Report_ShowsEachChannelsLastRecording_AlarmsAfter18Hours()
        Dim cs As String = RecorderDb.Create("GarvaRenTest")
        OfficeDb.Run(cs, "CREATE TABLE OfflineCallInfo_1403 (CallId nvarchar(50), ChannelID int, PersianStartSaveDateTime bigint, Duration int)")
        OfficeDb.Run(cs, "insert into OfflineChannel (ChannelID, Name) values (1, 'Line 1'); insert into OfflineChannel (ChannelID, Name) values (2, 'Line 2')")
        Dim tLast As Date = Now.AddHours(-1)
        OfficeDb.Run(cs, "insert into OfflineCallInfo_1403 values ('a', 1, " & PersianStamp(tLast) & ", 3725); insert into OfflineCallInfo_1403 values ('b', 1, " & PersianStamp(Now.AddHours(-30)) & ", 10)")
        OfficeDb.Run(cs, "insert into OfflineCallInfo_1403 values ('c', 2, " & PersianStamp(Now.AddHours(-20)) & ", 0)")
        Assert.Equal("", New clsGarvaRen().Main(cs, 1, "select * from OfflineCallInfo_1403 where Duration > 0"))

        Dim f As New frmReport
        f.Show()
        Dim dgv As DataGridView = OfficeDb.Ctl(f, "dgv")
        Dim t As Date = Now.AddSeconds(20)
        While CType(OfficeDb.Ctl(f, "PicWait"), PictureBox).Visible AndAlso Now < t
            Application.DoEvents()
        End While
        Assert.Equal(2, dgv.Rows.Count)
        Assert.Equal({"Line 1", "Recording...", "01:02:15"}, {dgv.Rows(0).Cells(0).Value, dgv.Rows(0).Cells(2).Value, dgv.Rows(0).Cells(5).Value})
        Assert.Equal(tLast.ToString("HH:mm"), Left(Trim(dgv.Rows(0).Cells(4).Value), 5))
        Assert.Contains("20:", dgv.Rows(1).Cells(2).Value)
        Assert.Equal("Not Save", dgv.Rows(1).Cells(5).Value)
        f.Close()
    End Sub
End Class
