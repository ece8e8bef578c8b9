Imports BrideVia
Imports Xunit

Public Class BrideViaTests
    Implements IClassFixture(Of OfficeDb)

    Public Sub New(ByVal d As OfficeDb)
    End Sub

    ' mdiMain's Timer2 hands today's due timed reminders to clsNorvivex4AlarmTime.Main once each.
    <Fact>
    Public Sub MainTimer_ShowsDueTimedRemindersOnceWithCountAndLastTime()
        Dim m As Type = GetType(BravoVio.mdiMain).Assembly.GetType("BravoVio.mdlBravoVio")
        m.GetField("sConnect").SetValue(Nothing, OfficeDb.Cs)
        m.GetField("iUserId").SetValue(Nothing, 1)
        Dim iDate As Integer = Val(Replace(New DalteZa.clsSQL().SQLDateP(1, OfficeDb.Cs), "/", ""))
        m.GetField("iFarsiDate").SetValue(Nothing, iDate)
        Dim sToday As String = iDate.ToString("####/##/##")
        OfficeDb.Run("insert into tblIMS_Work (iId,iRow,iUserId,iPId,iCPId,chDes,chAlarmDate,chAlarmTime,bDelete,bAlarmSee) values " & _
            "(1,1,1,1,1,'call bank','" & sToday & "','00:00',0,0),(2,1,1,1,1,'pay rent','" & sToday & "','00:01',0,0),(3,1,1,1,1,'later','" & sToday & "','23:59',0,0),(4,1,1,1,1,'no time','" & sToday & "','',0,0)")
        Dim mdi As New BravoVio.mdiMain
        OfficeDb.Fire(mdi, "Timer2_AlarmTime")
        Dim f As frmAlarmTime = OfficeDb.OpenOf(Of frmAlarmTime)().Single()
        Assert.Equal("Ali Ahmadi" & vbCrLf & "call bank" & vbCrLf & "Ali Ahmadi" & vbCrLf & "pay rent" & vbCrLf, OfficeDb.Ctl(f, "lbl").Text)
        Assert.Equal("یادآوری:2 _ 00:01", f.Text)
        Assert.Equal(200, f.Top)
        OfficeDb.Fire(f, "Label1_Click")
        Assert.True(f.IsDisposed)
        OfficeDb.Fire(mdi, "Timer2_AlarmTime")
        Assert.Empty(OfficeDb.OpenOf(Of frmAlarmTime)())
        Assert.Equal(2, OfficeDb.Run("select count(*) from tblIMS_Work where bAlarmSee=0"))
    End Sub
End Class
