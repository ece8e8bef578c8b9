using System;
using System.Diagnostics;
using Xunit;

/// <summary>The phone-book matcher started with its connection string, on a call table and a call-centre message table.</summary>
public class BelteLixTests
{
    [Fact]
    public void MatchesCallsAndMessagesToThePhoneBook()
    {
        RecorderDb db = new RecorderDb("Bel");
        db.CallInfo("OfflineCallInfo_140501");
        db.CallCenter("CallCenterMessage_140501");
        string strColumns = "TF_Id, iId, chPFName, chName, bDelete, chFax, chTel1, chTel2, chTel3, chTel4, chTel5, chTel6, chTel7, chTel8, chTel9, chTel10, chMobile";
        db.Exec("create table tblIMS_CompanyPerson (TF_Id nvarchar(50), iId int, chPFName nvarchar(50), chName nvarchar(50), bDelete bit, chFax nvarchar(20), chTel1 nvarchar(20), chTel2 nvarchar(20), "
           + "chTel3 nvarchar(20), chTel4 nvarchar(20), chTel5 nvarchar(20), chTel6 nvarchar(20), chTel7 nvarchar(20), chTel8 nvarchar(20), chTel9 nvarchar(20), chTel10 nvarchar(20), chMobile nvarchar(20))");
        db.Exec("insert into tblIMS_CompanyPerson (" + strColumns + ") values ('p1', 7, 'Ali', 'Rezaei', 0, '', '02188776655', '', '', '', '', '', '', '', '', '', '09121234567')");
        // Caller ID empty: the offline caller ID is tried next. The second call matches nobody.
        db.Exec("insert into OfflineCallInfo_140501 (TF_Id, CallerID, OfflineCid, PersianStartSaveDateTime) values ('" + Guid.NewGuid() + "', '', '02188776655', '1405/01/01')");
        db.Exec("insert into OfflineCallInfo_140501 (TF_Id, CallerID, CallNumbers, PersianStartSaveDateTime) values ('" + Guid.NewGuid() + "', '0311111', '0411111', '1405/01/02')");
        db.Exec("insert into CallCenterMessage_140501 (TF_Id, Status, CallerID, CallNumber, IsInternal) values ('" + Guid.NewGuid() + "', 1, '', '09121234567', 0)");
        db.Exec("insert into CallCenterMessage_140501 (TF_Id, Status, CallerID, CallNumber, IsInternal) values ('" + Guid.NewGuid() + "', 1, '09121234567', '', 1)");

        Process p = db.Start("BelteLix");
        try
        {
            Assert.True(RecorderDb.WaitFor(() => db.Scalar("select count(*) from OfflineCallInfo_140501 where PhoneBookID is null").ToString() == "0"
                                              && db.Scalar("select count(*) from CallCenterMessage_140501 where PhoneBookId is null").ToString() == "0"));
            Assert.Equal("-1|7 Ali Rezaei 100", string.Join("|", db.Fill("select PhoneBookID, PhoneBookName, PhoneBookPercent from OfflineCallInfo_140501 order by PersianStartSaveDateTime desc").Rows[0].ItemArray[0],
                string.Join(" ", db.Fill("select PhoneBookID, PhoneBookName, PhoneBookPercent from OfflineCallInfo_140501 where PhoneBookID > 0").Rows[0].ItemArray)));
            Assert.Equal("7 Ali Rezaei|-1", string.Join(" ", db.Fill("select PhoneBookId, PhoneBookName from CallCenterMessage_140501 where IsInternal = 0").Rows[0].ItemArray)
                + "|" + db.Scalar("select PhoneBookId from CallCenterMessage_140501 where IsInternal = 1"));
            Assert.Contains("cs?              : Get ConnectionString", RecorderDb.Console(2026, new[] { "?" }));
        }
        finally { p.Kill(); p.WaitForExit(); }
    }
}
