Imports Xunit

Partial Public Class MelbeRaTests
    ' Choosing "date" as the period opens the date pickers (on today); a range then filters the meetings.
    <Fact>
    Public Sub Refresh_DatePeriodFiltersByTheChosenRange()
        Dim f As New repMeeting(OfficeDb.Cs, 1, "")
        f.Show()
        OfficeDb.Ctl(f, "cmbTerm").SelectedIndex = 1
        Dim y As String = Left(New DalteZa.clsSQL().SQLDateP(1, OfficeDb.Cs), 4)
        Assert.True(OfficeDb.Ctl(f, "grpAzTa").Enabled And OfficeDb.Ctl(f, "fdpAz").Visible)
        Assert.StartsWith(y & "/", OfficeDb.Ctl(f, "fdpTa").Text)
        OfficeDb.Ctl(f, "fdpAz").Text = y & "/03/01"
        OfficeDb.Ctl(f, "fdpTa").Text = y & "/03/31"
        Dim dg = Refresh(f)
        Assert.Equal({"Omid", "Nima"}, {dg.Rows(0).Cells(7).Value, dg.Rows(1).Cells(7).Value})
        Assert.Equal(2, dg.Rows.Count - 1)
        f.Close()
    End Sub
End Class
