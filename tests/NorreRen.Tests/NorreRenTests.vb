Imports System.Windows.Forms
Imports NorreRen
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class NorreRenTests
    Shared ReadOnly Cs As String = Prepare()

    Shared Function Prepare() As String
        Dim s As String = OfficeDb.Create("NorreRenTest")
        OfficeDb.Run(s, "CREATE TABLE CallCenterMessage (MessageID int, RawMessage nvarchar(200), Status int, ServerName nvarchar(50), StartDate int, StartTime int, Ext nvarchar(10), Co nvarchar(10), Direction int, CallNumber nvarchar(20), CallerID nvarchar(20), Ring int, Duration int, IsInternal bit, IsTransfer bit, IsNotAnswer bit, IsDeleted bit, PhoneBookId int, PhoneBookName nvarchar(50), RelatedID int, CallID int, Pals nvarchar(20), Comment nvarchar(100))")
        OfficeDb.Run(s, "insert into CallCenterMessage (MessageID,RawMessage,ServerName,StartDate,StartTime,Ext,Co,Direction,CallNumber,CallerID,Ring,Duration,IsInternal,IsTransfer,IsNotAnswer,Pals,Comment) values (2,'raw','srv',20240320,93005,'101','3',1,'0215551234','0215551234',4,65,0,1,0,'12','old')")
        Return s
    End Function

    <Fact>
    Public Sub Init_ShowsTheMessage_AndSaveCommentStoresIt()
        Dim c As New clNorreRen()
        Assert.True(c.Init(Cs, 1, "", "select MessageId from CallCenterMessage where MessageId=2"))
        Dim f As frmMessageInfo = c.MessageInfo
        f.Show()
        Assert.Equal("1403/01/01", CType(OfficeDb.Ctl(f, "lblPStartDate"), Label).Text)
        Assert.Equal("2024/03/20", CType(OfficeDb.Ctl(f, "lblstartDate"), Label).Text)
        Assert.Equal("09:30:05", CType(OfficeDb.Ctl(f, "lblStartTime"), Label).Text)
        Assert.Equal("OutGoing", CType(OfficeDb.Ctl(f, "lblDirection"), Label).Text)
        Assert.True(CType(OfficeDb.Ctl(f, "chkIsTransefered"), CheckBox).Checked)
        CType(OfficeDb.Ctl(f, "txtComment"), TextBox).Text = "called back"
        Assert.Equal(1, OfficeDb.WithMessages(Sub() CType(OfficeDb.Ctl(f, "btnSaveComment"), Button).PerformClick()))
        Assert.Equal("called back", OfficeDb.Run(Cs, "select Comment from CallCenterMessage where MessageID=2"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Init_UnknownMessage_SaysNotFound()
        Dim c As New clNorreRen()
        Assert.Equal(1, OfficeDb.WithMessages(Sub() Assert.False(c.Init(Cs, 1, "", "select 99"))))
        ' Main shows only that box, not an empty message dialog after it.
        Assert.Equal(1, OfficeDb.WithMessages(Sub() c.Main(Cs, 1, "", "select 99")))
    End Sub
End Class
