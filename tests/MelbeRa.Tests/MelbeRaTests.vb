Imports MelbeRa
Imports Xunit

Public Class MelbeRaTests
    Implements IClassFixture(Of OfficeDb)
    Shared bSeeded As Boolean

    ' Meetings as frmMeeting saves them (clsMeeting.Save): two of Ali (user 1), one of Reza (user 2).
    Public Sub New(ByVal d As OfficeDb)
        If bSeeded Then Exit Sub
        bSeeded = True
        OfficeDb.AddUser(2, "reza", "pw2", "Reza", "Rezaei", 0)
        Dim m As New DalteZa.clsMeeting
        Dim y As String = Left(New DalteZa.clsSQL().SQLDateP(1, OfficeDb.Cs), 4)
        Assert.Equal("Z", m.Save(1, OfficeDb.Cs, y & "0105", 1, "Monday", y & "/01/05", "9:0", "10:0", "1:0", "Sara", "Acme", "budget", ""))
        Assert.Equal("Z", m.Save(1, OfficeDb.Cs, y & "0310", 1, "Sunday", y & "/03/10", "9:0", "9:30", "0:30", "Omid", "Beta", "contract", ""))
        Assert.Equal("Z", m.Save(1, OfficeDb.Cs, y & "0311", 2, "Monday", y & "/03/11", "8:0", "9:0", "1:0", "Nima", "Gamma", "support", ""))
    End Sub

    Function Refresh(ByVal f As repMeeting) As Object
        OfficeDb.Fire(f, "btnRefresh_Click")
        Assert.True(OfficeDb.WaitFor(Function() Not OfficeDb.Ctl(f, "grpWait").Visible))
        Return OfficeDb.Ctl(f, "dgMeeting")
    End Function

    <Fact>
    Public Sub Refresh_ListsMeetingsOfChosenStaffAndMonths()
        Dim f As New repMeeting(OfficeDb.Cs, 1, "")
        f.Show()
        Dim dg = Refresh(f)
        Assert.Equal(3, dg.Rows.Count - 1)
        OfficeDb.Ctl(f, "cmbU").SelectedItem = "Ali Ahmadi"
        dg = Refresh(f)
        Assert.Equal(2, dg.Rows.Count - 1)
        Assert.Equal({"Ali", "/01/05", "Sara", "Acme", "budget"}, {dg.Rows(0).Cells(1).Value, Right(dg.Rows(0).Cells(3).Value, 6), dg.Rows(0).Cells(7).Value, dg.Rows(0).Cells(8).Value, dg.Rows(0).Cells(9).Value})
        OfficeDb.Ctl(f, "cmbTerm").SelectedIndex = 2
        OfficeDb.Ctl(f, "cmbAz").SelectedIndex = 2
        OfficeDb.Ctl(f, "cmbTa").SelectedIndex = 2
        dg = Refresh(f)
        Assert.Equal(1, dg.Rows.Count - 1)
        Assert.Equal("Omid", dg.Rows(0).Cells(7).Value)
        OfficeDb.Fire(f, "btnExit_Click")
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Refresh_DateRangeWithoutDatesIsRefused()
        Dim f As New repMeeting(OfficeDb.Cs, 1, "")
        f.Show()
        OfficeDb.Ctl(f, "cmbTerm").SelectedIndex = 1
        OfficeDb.Ctl(f, "fdpAz").Text = "" : OfficeDb.Ctl(f, "fdpTa").Text = ""
        Dim iShown As Integer
        OfficeDb.WithMessages(Function() OfficeDb.Fire(f, "btnRefresh_Click"), iShown)
        Assert.Equal(1, iShown)
        Assert.False(OfficeDb.Ctl(f, "bwRefresh").IsBusy)
        OfficeDb.Ctl(f, "fdpAz").Text = Left(New DalteZa.clsSQL().SQLDateP(1, OfficeDb.Cs), 4) & "/03/01"
        Dim dg = Refresh(f)
        Assert.Equal({"Omid", "Nima"}, {dg.Rows(0).Cells(7).Value, dg.Rows(1).Cells(7).Value})
        f.Close()
    End Sub
End Class
