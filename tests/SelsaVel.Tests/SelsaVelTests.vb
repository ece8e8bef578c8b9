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

    ' The example seed's options row (112_BravoVio/example/seed.cs, as the seed writes it) loads whole: every field, the
    ' checked owner admins too, shows its stored value and no error is logged.
    <Fact>
    Public Sub Main_ShowsEveryFieldOfTheExampleSeedsOptionsRow()
        Dim sSeed As String = IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetDirectoryName(GetType(SelsaVelTests).Assembly.Location)), "112_BravoVio", "example", "seed.cs")).First(Function(l) l.Contains("insert into tblIMS_Options"))
        OfficeDb.Run(Cs, Split(Split(sSeed, "run(""")(1), """, new object")(0))
        OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,1,'Ali','Ahmadi',0)")
        OfficeDb.Run(Cs, "insert into tblIMS_PersonnelAccess (iUserId,iRow,iFormId,iAccessType) select 1,0,iId,3 from tblIMS_Tables where chEFormName='frmQuarantine'")
        Dim nErrors As Integer = OfficeDb.Run(Cs, "select count(*) from tblIMS_Error")
        Dim s() As String = Nothing
        Open(1, "pw", Sub(f) s = Split("nCType0 nCType1 nCType2 nCType3 nCType4 nMaxQNo nQAddDateNo lvCompanuUnit txtLate nLateNo txtEnd txtParticular txtKartSub txtLateSub txtWorkRepSub txtWorkHour txtWorkHourSub txtInsuranceHour txtInsurancePrice nMaxFixQNo").Select(
                           Function(n) As String
                               Dim c As Object = OfficeDb.Ctl(f, n)
                               If TypeOf c Is ListView Then Return String.Concat(CType(c, ListView).CheckedItems.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & ","))
                               Return If(TypeOf c Is NumericUpDown, c.Value.ToString, c.Text)
                           End Function).ToArray())
        Assert.Equal(Split(New DalteZa.clsOptions().Load(1, Cs), "|"), s)
        Assert.Equal(nErrors, OfficeDb.Run(Cs, "select count(*) from tblIMS_Error"))
    End Sub

    ' Unticking owner admin 12 leaves admin 112 in the saved list.
    <Fact>
    Public Sub Save_UntickedAdminLeavesTheOtherAdminsInTheList()
        For Each i As Integer In {12, 112}
            OfficeDb.AddUser(Cs, i, "pw" & i, False, "frmQuarantine|2")
            OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1," & i & ",'Admin','" & i & "',0)")
        Next
        Open(1, "pw", Sub(f)
                          Dim lv As ListView = OfficeDb.Ctl(f, "lvCompanuUnit")
                          For Each it As ListViewItem In lv.Items
                              it.Checked = False
                          Next
                          Dim Admin = Function(sId As String) lv.Items.Cast(Of ListViewItem).First(Function(it) it.SubItems(1).Text = sId)
                          Admin("12").Checked = True
                          Admin("112").Checked = True
                          Admin("12").Checked = False
                          OfficeDb.Ctl(f, "btnSave").PerformClick()
                      End Sub)
        Assert.Equal("112,", Split(New DalteZa.clsOptions().Load(1, Cs), "|")(7))
    End Sub

    ' Form1's button opens the settings through Main, whose password check refuses its user on a server that doesn't know it.
    <Fact>
    Public Sub Form1_OpensNoSettingsWithoutThePasswordCheck()
        Assert.DoesNotContain("frmOptions", Shown.Run(Sub() OfficeDb.Fire(New Form1(), "Button1_Click")))
    End Sub

    <Fact>
    Public Sub Save_RefusedForViewOnlyUser()
        Dim n As Integer = OfficeDb.Run(Cs, "select count(*) from tblIMS_Options")
        Open(2, "pw2", Sub(f)
                           OfficeDb.Ctl(f, "nMaxQNo").Value = 9
                           OfficeDb.Ctl(f, "btnSave").PerformClick()
                           OfficeDb.Ctl(f, "txtBoxDollerPrice").Text = "60000"
                           OfficeDb.Fire(f, "btnDollorPrice_Click")
                       End Sub)
        Assert.Equal(n, OfficeDb.Run(Cs, "select count(*) from tblIMS_Options"))
        Assert.Equal(50000, OfficeDb.Run(Cs, "select DollarPrice from tblIMS_GroupComponentProduct where iId=1"))
    End Sub
End Class
