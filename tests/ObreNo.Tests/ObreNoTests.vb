Imports ObreNo
Imports Xunit

Public Class ObreNoTests
    Implements IClassFixture(Of OfficeDb)

    Public Sub New(ByVal d As OfficeDb)
    End Sub

    Function Open() As frmMeeting
        Dim f As New frmMeeting(OfficeDb.Cs, 1, "")
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Save_StoresMeetingWithEndTimeAndClearsForm()
        Dim f As frmMeeting = Open()
        Dim cmbU = OfficeDb.Ctl(f, "cmbU")
        Assert.Equal("Ali Ahmadi", cmbU.Items(1))
        cmbU.SelectedIndex = 1
        Dim t As DateTime = Now
        OfficeDb.Ctl(f, "h3").Text = "1"
        OfficeDb.Ctl(f, "m3").Text = "59"
        Dim iEnd As Integer = t.Hour * 60 + t.Minute + 119
        Assert.Equal(((iEnd \ 60) Mod 24) & ":" & (iEnd Mod 60), OfficeDb.Ctl(f, "h2").Text & ":" & OfficeDb.Ctl(f, "m2").Text)
        OfficeDb.Ctl(f, "txtName").Text = "Sara"
        OfficeDb.Ctl(f, "txtSubject").Text = "budget"
        Dim iShown As Integer
        OfficeDb.WithMessages(Function() OfficeDb.Fire(f, "btnSave_Click"), iShown)
        Assert.Equal(1, iShown)
        Assert.Equal("1|Sara|budget|1:59|" & t.Hour & ":" & t.Minute & "|" & New DalteZa.clsSQL().SQLDateP(1, OfficeDb.Cs), OfficeDb.Run("select cast(iPId as varchar) + '|' + chName + '|' + chSubject + '|' + chDef + '|' + chIn + '|' + chDate from tblIMS_Meeting"))
        Assert.Equal("", OfficeDb.Ctl(f, "txtName").Text)
        Assert.Equal("", cmbU.Text)
        f.Close()
    End Sub

    ' A meeting that runs past midnight ends at the next day's clock time, which the timer can meet.
    <Fact>
    Public Sub EndTime_PastMidnightIsTheNextDaysClockTime()
        Dim f As frmMeeting = Open()
        Dim t As DateTime = Now.AddMinutes(23 * 60 + 59)
        OfficeDb.Ctl(f, "h3").Text = "23"
        OfficeDb.Ctl(f, "m3").Text = "59"
        Assert.Equal(t.Hour & ":" & t.Minute, OfficeDb.Ctl(f, "h2").Text & ":" & OfficeDb.Ctl(f, "m2").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Timer_ShowsFinishPanelOnceAtEndTime()
        Dim f As frmMeeting = Open()
        OfficeDb.Ctl(f, "h2").Text = Now.Hour
        OfficeDb.Ctl(f, "m2").Text = Now.Minute
        OfficeDb.Fire(f, "Timer1_Tick")
        Assert.True(OfficeDb.Ctl(f, "grpFinish").Visible)
        Assert.False(OfficeDb.Ctl(f, "Timer1").Enabled)
        OfficeDb.Fire(f, "btnReturn_Click")
        Assert.False(OfficeDb.Ctl(f, "grpFinish").Visible)
        f.Close()
    End Sub
End Class
