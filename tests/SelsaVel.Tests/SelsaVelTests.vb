Imports System.Windows.Forms
Imports SelsaVel
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class SelsaVelTests
    Shared ReadOnly Cs As String = OfficeDb.Create("SelsaVelTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.AddUser(Cs, 2, "pw2", False, "frmOptions|1")
        OfficeDb.AddUser(Cs, 3, "pw3", False)
        OfficeDb.Run(Cs, "insert into tblIMS_GroupComponentProduct (iId,chName,iParentId,iType,bActive,DollarPrice) values (1,'P',0,1,1,50000)")
    End Sub

    ' Opens the options through Main as user iUser; act runs on the open form.
    Shared Function Open(ByVal iUser As Integer, ByVal sPass As String, ByVal act As Action(Of Form)) As List(Of String)
        Return Shown.Run(Sub() Call New clsSelsaVel().Main(Cs, iUser, sPass), Sub(f) If TypeOf f Is frmOptions Then act(f))
    End Function

    <Fact>
    Public Sub Main_SavesOptionsAndVersion_WhichTheNextOpeningShows()
        Assert.Equal({"Form"}, Open(1, "bad", Nothing))
        Assert.DoesNotContain("frmOptions", Open(3, "pw3", Nothing))
        Open(1, "pw", Sub(f)
                          OfficeDb.Ctl(f, "nMaxQNo").Value = 7
                          OfficeDb.Ctl(f, "txtLate").Text = "late text"
                          OfficeDb.Ctl(f, "btnSave").PerformClick()
                          OfficeDb.Ctl(f, "ssTab").SelectedIndex = 2
                          OfficeDb.Ctl(f, "txtVersion").Text = "3.2"
                          OfficeDb.Ctl(f, "btnSave2").PerformClick()
                      End Sub)
        Assert.Equal("7", Split(New DalteZa.clsOptions().Load(1, Cs), "|")(5))
        Dim s() As String = Nothing
        Open(1, "pw", Sub(f) s = {OfficeDb.Ctl(f, "nMaxQNo").Value.ToString, OfficeDb.Ctl(f, "txtLate").Text, OfficeDb.Ctl(f, "txtVersion").Text})
        Assert.Equal({"7", "late text", "3.2"}, s)
    End Sub

    <Fact>
    Public Sub Save_RefusedForViewOnlyUser()
        Dim n As Integer = OfficeDb.Run(Cs, "select count(*) from tblIMS_Options")
        Open(2, "pw2", Sub(f)
                           OfficeDb.Ctl(f, "nMaxQNo").Value = 9
                           OfficeDb.Ctl(f, "btnSave").PerformClick()
                       End Sub)
        Assert.Equal(n, OfficeDb.Run(Cs, "select count(*) from tblIMS_Options"))
    End Sub
End Class
