Imports System.IO
Imports System.Windows.Forms
Imports ElneNo
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run); paths are written as the recorder stores
' them, with backslashes (MONO_IOMAP=all).
Public Class ElneNoTests
    Shared ReadOnly Cs As String = Prepare()
    Shared ReadOnly Src As String = Path.Combine(Path.GetTempPath(), "ElneNoSrc")

    Shared Function Prepare() As String
        Dim s As String = RecorderDb.Create("ElneNoTest")
        OfficeDb.Run(s, "insert into TF_GeneralSetting (strValue, TFPointer, Sequence) values ('(LOCAL)', '5c8c059c-b815-4c0b-9fc2-8f2d67289dbb', 1)")
        OfficeDb.Run(s, "insert into [User] (Id,NickName,Password,iLevel) values (1,'admin','',2); insert into [User] (Id,NickName,Password,iLevel) values (2,'op','',1)")
        Return s
    End Function

    ' Grid rows and call rows for the files named; a name ending in "!" is a locked call, "?" has no file.
    Shared Function Calls(ByVal ParamArray sNames() As String) As DataRow()
        Directory.CreateDirectory(Src)
        Dim t As New DataTable
        For Each c As String In {"Path", "CallId", "SecurityCartablId", "Lock"}
            t.Columns.Add(c)
        Next
        For Each n As String In sNames
            Dim sId As String = n.TrimEnd("!"c, "?"c)
            If Not n.EndsWith("?") Then File.WriteAllText(Path.Combine(Src, sId & ".wav"), sId)
            t.Rows.Add(Src.Replace("/", "\") & "\" & sId & ".wav", sId, 3, If(n.EndsWith("!"), 1, 0))
            OfficeDb.Run(Cs, "insert into OfflineCallInfo (TF_Id, CallId, SecurityCartablID, IsArchived, IsDeleted) values (newid(), '" & sId & "', 3, 0, 0)")
        Next
        Return t.Select()
    End Function

    Shared Function Grid(ByVal n As Integer) As DataGridView
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        g.Columns.Add("c", "c")
        If n > 0 Then g.Rows.Add(n)
        Return g
    End Function

    <Fact>
    Public Sub Archive_CopiesTheCalls_LogsThem_AndDeletesTheUnlockedOnes()
        Dim ar() As DataRow = Calls("a1", "a2!", "a3?")
        Dim c As New clsElneNo
        c.Init(Cs, 1, "", Grid(3), ar, New ArrayList, False)
        Dim f As frmArchive = c.ArchiveForm
        f.Show()
        Dim sTarget As String = Path.Combine(Path.GetTempPath(), "ElneNoArchive")
        Directory.CreateDirectory(sTarget)
        For Each s As String In Directory.GetFiles(sTarget)
            File.Delete(s)
        Next
        CType(OfficeDb.Ctl(f, "txtPath"), TextBox).Text = sTarget
        Dim chkDel As CheckBox = OfficeDb.Ctl(f, "chkDel")
        Assert.True(chkDel.Visible)
        chkDel.Checked = True
        Dim btn As Button = OfficeDb.Ctl(f, "btnArchive")
        Assert.Equal(2, Shown.Run(Sub()
                                      btn.PerformClick()
                                      Dim t As Date = Now.AddSeconds(30)
                                      While Not btn.Enabled AndAlso Now < t
                                          Application.DoEvents()
                                      End While
                                  End Sub, Sub(m) m.DialogResult = DialogResult.Yes).Count)
        Assert.Equal({"a1", "a2"}, Directory.GetFiles(sTarget).Select(Function(s) File.ReadAllText(s)).OrderBy(Function(s) s).ToArray())
        Assert.Equal("a1,1,1|a2,1,1|a3,0,0", String.Join("|", From r As DataRow In Fill("select CallId, IsArchived, IsDeleted from OfflineCallInfo order by CallId").Rows Select String.Join(",", r.ItemArray)))
        Assert.Equal(2, CInt(OfficeDb.Run(Cs, "select count(*) from tblPlayLog where iType = 1 and iUserId = 1")))
        Assert.False(File.Exists(Path.Combine(Src, "a1.wav")))
        Assert.True(File.Exists(Path.Combine(Src, "a2.wav")))
        Dim lv As ListView = OfficeDb.Ctl(f, "lv")
        Assert.Equal("Locked", lv.Items(5).SubItems(1).Text)
        Assert.Equal(Drawing.Color.Red, lv.Items(6).ForeColor)
        f.Close()
    End Sub

    ' Deleting is confirmed at the start: ticking it while the run goes on deletes nothing.
    <Fact>
    Public Sub Archive_DeletesNothing_WhenDeletingIsTickedAfterTheStart()
        Try
            Dim c As New clsElneNo
            c.Init(Cs, 1, "", Grid(1), Calls("d1"), New ArrayList, False)
            Dim f As frmArchive = c.ArchiveForm
            f.Show()
            Dim sTarget As String = Path.Combine(Path.GetTempPath(), "ElneNoArchive2")
            Directory.CreateDirectory(sTarget)
            For Each s As String In Directory.GetFiles(sTarget)
                File.Delete(s)
            Next
            CType(OfficeDb.Ctl(f, "txtPath"), TextBox).Text = sTarget
            Dim chkDel As CheckBox = OfficeDb.Ctl(f, "chkDel")
            Dim btn As Button = OfficeDb.Ctl(f, "btnArchive")
            Assert.Equal(1, Shown.Run(Sub()
                                          btn.PerformClick()
                                          chkDel.Checked = True
                                          Dim t As Date = Now.AddSeconds(30)
                                          While Not btn.Enabled AndAlso Now < t
                                              Application.DoEvents()
                                          End While
                                      End Sub).Count)
            Assert.Equal("d1,1,0", String.Join("|", From r As DataRow In Fill("select CallId, IsArchived, IsDeleted from OfflineCallInfo where CallId = 'd1'").Rows Select String.Join(",", r.ItemArray)))
            Assert.True(File.Exists(Path.Combine(Src, "d1.wav")))
            f.Close()
        Finally
            OfficeDb.Run(Cs, "delete from OfflineCallInfo where CallId = 'd1'; delete from tblPlayLog where CallId = 'd1'")
        End Try
    End Sub

    ' A user whose rights cannot be loaded (9 is in no [User] row) is refused deleting too.
    <Fact>
    Public Sub Init_HidesDeleting_FromAUserWhoMayNotDelete()
        For Each iUser As Integer In {2, 9}
            Dim c As New clsElneNo
            OfficeDb.WithMessages(Sub() c.Init(Cs, iUser, "", Grid(0), Calls(), New ArrayList, False))
            Dim f As frmArchive = c.ArchiveForm
            f.Show()
            Assert.False(CType(OfficeDb.Ctl(f, "chkDel"), CheckBox).Visible)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub Main_ShowsOnlyTheArchive_ForAUserWithCartables()
        OfficeDb.Run(Cs, "insert into [User] (Id,NickName,Password,iLevel) values (3,'c','',3)")
        Call New LordeNix.clsSecurityObjects().Save("CARTABLS", 0, 3, "3~True~True~True~True")
        Assert.Equal({"frmArchive"}, Shown.Run(Sub() Call New clsElneNo().Main(Cs, 3, "", Grid(0), Calls(), False)))
    End Sub

    <Fact>
    Public Sub CheckPassword_RefusesAWrongOne()
        Dim c As New clsElneNo
        c.Init(Cs, 2, "", Grid(0), Calls(), New ArrayList, False)
        OfficeDb.Run(Cs, "update [User] set Password = 'pw' where Id = 2")
        Assert.True(c.CheckPassword("pw", ""))
        Assert.Equal(1, OfficeDb.WithMessages(Sub() Assert.False(c.CheckPassword("px", ""))))
    End Sub

    Shared Function Fill(ByVal sSQL As String) As DataTable
        Dim t As New DataTable
        Call New SqlClient.SqlDataAdapter(sSQL, Cs).Fill(t)
        Return t
    End Function
End Class
