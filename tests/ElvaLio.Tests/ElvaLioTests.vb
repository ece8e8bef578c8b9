Imports ElvaLio
Imports Xunit

Public Class ElvaLioTests
    Implements IClassFixture(Of OfficeDb)

    Public Sub New(ByVal d As OfficeDb)
    End Sub

    <Fact>
    Public Sub Main_OpensVersionListNewestFirst_WrongPasswordRefused()
        OfficeDb.Run("insert into tblIMS_Version (chProjectName,chVersion,chNewVerPath,chMsg,chUserName,chFilePath) values ('BravoVio','Version 2.0','','grid fix','admin','')")
        Dim iShown As Integer
        OfficeDb.WithMessages(Function() New clsElvaLio().Main(OfficeDb.Cs, 1, "bad"), iShown)
        Assert.Equal(1, iShown)
        Assert.Empty(OfficeDb.OpenOf(Of repVersion)())

        Call New clsElvaLio().Main(OfficeDb.Cs, 1, "pw")
        Dim f As repVersion = OfficeDb.OpenOf(Of repVersion)().Single()
        Dim dg = OfficeDb.Ctl(f, "dg")
        Assert.True(OfficeDb.WaitFor(Function() dg.DataSource IsNot Nothing))
        Assert.Equal(2, dg.DataSource.Rows.Count)
        Assert.Equal("Version 2.0", dg.Rows(0).Cells(0).Value)
        Assert.Equal("grid fix", dg.Rows(0).Cells(1).Value)
        OfficeDb.Fire(f, "btnExit_Click")
        Assert.True(f.IsDisposed)
    End Sub
End Class
