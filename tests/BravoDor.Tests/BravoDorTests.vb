Imports System.Windows.Forms
Imports BravoDor
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class BravoDorTests
    Shared ReadOnly Cs As String = OfficeDb.Create("BravoDorTest")

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw1", False, "frmQuarantine|3")
        OfficeDb.AddUser(Cs, 2, "pw2", False, "frmQuarantine|2")
        OfficeDb.Run(Cs, "insert into tblIMS_Options (iQDateNoCT0,iQDateNoCT1,iQDateNoCT2,iQDateNoCT3,iMaxQNo,sQAdminUserId,iMaxFixQNo) values (10,20,30,40,1,'',0)")
        For i As Integer = 1 To 12
            OfficeDb.Run(Cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,iCType) values (1," & i & ",'N" & i & "','F'," & i Mod 4 & ")")
        Next
    End Sub

    Shared Function Open(ByVal iUser As Integer, ByVal sPass As String, ByVal iCP As Integer) As frmQuarantine
        OfficeDb.WithMessages(Sub() Call New clsBravoDor().Main(Cs, iUser, sPass, iCP))
        Return Application.OpenForms.OfType(Of frmQuarantine).LastOrDefault()
    End Function

    Shared Function Owner(ByVal iCP As Integer) As String
        Return OfficeDb.Run(Cs, "select iPId from tblIMS_Quarantine where iQ<>0 and iCPId=" & iCP) & "|" & OfficeDb.Run(Cs, "select iDateNoBase from tblIMS_Quarantine where iQ<>0 and iCPId=" & iCP)
    End Function

    <Fact>
    Public Sub Save_MakesUserOwnerForTypeDays_OthersAndOverLimitRefused()
        Assert.Null(Open(1, "bad", 11))
        Dim f As frmQuarantine = Open(1, "pw1", 11)
        OfficeDb.Ctl(f, "btnSave").PerformClick()
        Assert.Equal("1|40", Owner(11))
        Assert.Contains("N1 F", OfficeDb.Ctl(f, "lblQ").Text)
        f.Close()
        f = Open(2, "pw2", 11)
        Assert.Equal(1, OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnSave").PerformClick()))
        Assert.Equal("1|40", Owner(11))
        f.Close()
        f = Open(1, "pw1", 10)
        Assert.Equal(1, OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnSave").PerformClick()))
        Assert.Equal("|", Owner(10))
        f.Close()
    End Sub

    <Fact>
    Public Sub Delete_NeedsLevel3_ThenEndsOwnership()
        Dim f As frmQuarantine = Open(2, "pw2", 5)
        OfficeDb.Ctl(f, "btnSave").PerformClick()
        Assert.Equal(1, OfficeDb.WithMessages(Sub() OfficeDb.Ctl(f, "btnDelete").PerformClick()))
        Assert.Equal("2|20", Owner(5))
        f.Close()
        f = Open(1, "pw1", 5)
        OfficeDb.Ctl(f, "btnDelete").PerformClick()
        Assert.Equal("|", Owner(5))
        Assert.Equal("", OfficeDb.Ctl(f, "lblQ").Text)
        f.Close()
    End Sub
End Class
