Imports System.Windows.Forms
Imports ObmeTro
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class ObmeTroTests
    Shared ReadOnly Cs As String = OfficeDb.Create("ObmeTroTest")

    Shared Function Stored(ByVal iId As Integer) As String
        Return OfficeDb.Run(Cs, "select Password from [User] where Id=" & iId)
    End Function

    ' Opens the form as mdiMain does, types the entries and presses Save; gives the messages shown.
    Shared Function Change(ByVal iId As Integer, ByVal iOld As Integer, ByVal sOld As String, ByVal sNew1 As String, ByVal sNew2 As String) As Integer
        Call New clsObmeTro().Main(Cs, iId, "", iOld)
        Dim f As frmChangePass = OfficeDb.Opened(Of frmChangePass)()
        OfficeDb.Ctl(f, "txtOld").Text = sOld
        OfficeDb.Ctl(f, "txtNew1").Text = sNew1
        OfficeDb.Ctl(f, "txtNew2").Text = sNew2
        Change = OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnSave").PerformClick())
        f.Close()
    End Function

    <Fact>
    Public Sub Save_ChecksOldHashThenStoresNewHash()
        OfficeDb.AddUser(Cs, 1, clsHSA.ComputeHash("old", "SHA256", Nothing), False)
        Assert.Equal(1, Change(1, 1, "old", "new1", "new1"))
        Assert.True(clsHSA.VerifyHash("new1", "SHA256", Stored(1)))
    End Sub

    <Fact>
    Public Sub Save_RefusesWrongOldOrUnequalNew_AdminResetNeedsNoOld()
        OfficeDb.AddUser(Cs, 2, clsHSA.ComputeHash("old", "SHA256", Nothing), False)
        Dim sBefore As String = Stored(2)
        Assert.Equal(1, Change(2, 1, "wrong", "x", "x"))
        Assert.Equal(1, Change(2, 1, "old", "x", "y"))
        Assert.Equal(sBefore, Stored(2))
        Assert.Equal(1, Change(2, 0, "", "reset", "reset"))
        Assert.True(clsHSA.VerifyHash("reset", "SHA256", Stored(2)))
    End Sub
End Class
