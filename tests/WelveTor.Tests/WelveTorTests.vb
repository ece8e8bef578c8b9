Imports System.Windows.Forms
Imports WelveTor
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class WelveTorTests
    Shared ReadOnly Cs As String = RecorderDb.Create("WelveTorTest")

    Shared Function Shown(ByVal iUserId As Integer) As frmHelp
        Dim f As New frmHelp("srv", Cs, iUserId)
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Help_HidesThePortAndCableHelp_FromAUserWithoutTheirRights()
        Dim so As New LordeNix.clsSecurityObjects
        so.Save(LordeNix.clsSecurityManager.SERVICEMONITORING, 2, 5)
        so.Save(LordeNix.clsSecurityManager.RECORDREPORT, 2, 5)
        Dim f As frmHelp = Shown(5)
        Assert.Equal(f.m_UnAccessedSize, f.Size)
        Assert.False(CType(OfficeDb.Ctl(f, "lblGPortHelp"), Label).Visible)
        Assert.False(CType(OfficeDb.Ctl(f, "lblRS232Cable"), LinkLabel).Visible)
        f.Close()

        so.Save(LordeNix.clsSecurityManager.RECORDREPORT, 1, 6)
        f = Shown(6)
        Assert.NotEqual(f.m_UnAccessedSize, f.Size)
        Assert.True(CType(OfficeDb.Ctl(f, "lblGPortHelp"), Label).Visible)
        Assert.True(CType(OfficeDb.Ctl(f, "lblRS232Cable"), LinkLabel).Visible)
        f.Close()
    End Sub
End Class
