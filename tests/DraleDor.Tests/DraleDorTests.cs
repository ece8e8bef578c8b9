using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using DraleDor;
using ZennoLin;
using Xunit;

/// <summary>DraleDor and ZennoLin (one assembly) against the SQL Server stand-in, on a database made from DraleDor.sql.</summary>
public class DraleDorTests
{
    const string Pointer = "e082801a-4104-47f4-aeec-9110f7a6848d";
    readonly string m_strConn;

    public DraleDorTests()
    {
        m_strConn = SettingDb.Create("Dra");
    }

    [Fact]
    public void GeneralSettingStoresUpdatesAndReadsValues()
    {
        clsGeneralSetting gs = new clsGeneralSetting(m_strConn);
        Assert.True(gs.NewStrSetting_WithoutEncription(Pointer, "0098", 1));
        Assert.True(gs.IfExistUpdateElseInsertStrValue_WithoutEncription(Pointer, "00", 1));
        Assert.True(gs.IfExistUpdateElseInsertIntValue(Pointer, 7, 2));
        Assert.Equal("00", gs.GetStrValue_WithoutEncription(Pointer, 1));
        Assert.Equal(7, gs.GetIntValue(Pointer, 2));
        Assert.Equal(2, gs.GetLastSequence(Pointer));
        Assert.Equal(2, gs.GetAllValue(Pointer).Count);
        Assert.True(gs.DeleteSetting(Pointer, 1));
        Assert.False(gs.IsExistStrValue(Pointer, 1));
    }

    [Fact]
    public void EncryptedSettingIsStoredCipheredAndReadPlain()
    {
        clsGeneralSetting gs = new clsGeneralSetting(m_strConn);
        Assert.True(gs.NewStrSetting_WithEncription(Pointer, "secret", "rec1", 1));
        int iSequence = 0;
        Assert.NotEqual("secret", gs.GetStrValue_WithoutEncription(Pointer, "rec1", ref iSequence));
        Assert.Equal("secret", gs.GetStrValue_WithEncription(Pointer, "rec1", ref iSequence));
        Assert.Equal(1, iSequence);
    }

    static string NewNode(clsTelsaFramWork tf, string strTable, string strData, string strMaster, int iOrder, string strProperty = "", string strId = null)
    {
        string strLog = "";
        strId = strId ?? Guid.NewGuid().ToString();
        Assert.True(tf.InsertIntoTelsaFrameWork(strTable, new clsTelsaFramWork.clsRow(strId, strData, strMaster, strProperty, "", iOrder, false, true, ""), ref strLog), strLog);
        return strId;
    }

    [Fact]
    public void FrameWorkRowsAreReadAndDeletedWithTheirChildren()
    {
        clsTelsaFramWork tf = new clsTelsaFramWork(m_strConn);
        string strRoot = NewNode(tf, "TelsaFrameWork", "root", "", 1);
        string strChild = NewNode(tf, "TelsaFrameWork", "child", strRoot, 1);
        string strGrandChild = NewNode(tf, "TelsaFrameWork", "grand'child", strChild, 1);
        string strLog = "";
        clsTelsaFramWork.clsRow r = tf.GetRow("TelsaFrameWork", strGrandChild, ref strLog);
        Assert.Equal("grand'child", r.m_strData);
        Assert.Equal(strChild, r.m_strMasterPointer, StringComparer.OrdinalIgnoreCase);

        Assert.True(tf.DeleteFromTelsaFrameWork("TelsaFrameWork", strRoot, ref strLog), strLog);
        Assert.Equal("", tf.GetRow("TelsaFrameWork", strGrandChild, ref strLog).m_strID);
    }

    [Fact]
    public void MainFuncAnswersIntersectsAndCachesCommands()
    {
        clsNorvivexFramWork tf = new clsNorvivexFramWork(m_strConn);
        string strRoot = NewNode(tf, "TelsaFrameWork", "root", "", 1);
        string strA = NewNode(tf, "TelsaFrameWork", "a", strRoot, 2);
        string strB = NewNode(tf, "TelsaFrameWork", "b", strRoot, 1);
        string strX = NewNode(tf, "TelsaFrameWork", "x", strA, 1);

        MainClass mc = new MainClass(m_strConn);
        Collection<sTelsaFrameWorkInputs> inputs = new Collection<sTelsaFrameWorkInputs> { new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF, strRoot, "") };
        List<clsSharedColumnTelsaFrameWork_CacheRow> list = mc.MainFunc(inputs);
        Assert.Equal(new[] { "b", "a" }, list.ConvertAll(x => x.m_strData).ToArray());
        Assert.Equal(3, mc.GetNewChildOrder("TelsaFrameWork", strRoot));

        // The second answer comes from TF_TFCache, so a row added since is not in it.
        NewNode(tf, "TelsaFrameWork", "c", strRoot, 3);
        Assert.Equal(2, mc.MainFunc(inputs).Count);
        string strLog = "";
        Assert.True(new clsTFCache(m_strConn).DeletAllInTF_TFCache(ref strLog), strLog);
        Assert.Equal(3, mc.MainFunc(inputs).Count);

        // Two inputs intersect: the details of root that also are masters of x.
        inputs.Add(new sTelsaFrameWorkInputs(eCommandType.MASTER_OF, strX, ""));
        Assert.Equal(strA, Assert.Single(mc.MainFunc(inputs)).m_strId, StringComparer.OrdinalIgnoreCase);
    }

    [Fact]
    public void VirtualsOfFollowsTheWholeMainChain()
    {
        clsTelsaFramWork tf = new clsTelsaFramWork(m_strConn);
        string strLog = "", strRoot = NewNode(tf, "TelsaFrameWork", "root", "", 1), strMain = strRoot;
        foreach (string strData in new[] { "v1", "v2", "v3" })
        {
            string strId = Guid.NewGuid().ToString();
            Assert.True(tf.InsertIntoTelsaFrameWork("TelsaFrameWork", new clsTelsaFramWork.clsRow(strId, strData, "", "", strMain, 1, false, true, ""), ref strLog), strLog);
            strMain = strId;
        }
        Collection<sTelsaFrameWorkInputs> inputs = new Collection<sTelsaFrameWorkInputs> { new sTelsaFrameWorkInputs(eCommandType.VIRTUALS_OF, strRoot, "") };
        Assert.Equal(new[] { "v1", "v2", "v3" }, new MainClass(m_strConn).MainFunc(inputs).ConvertAll(x => x.m_strData).OrderBy(x => x));
    }

    [Fact]
    public void DatabaseConceptReadsADatabaseDesignFromTheGraph()
    {
        const string T = "TelsaFrameWork";
        clsNorvivexFramWork tf = new clsNorvivexFramWork(m_strConn);
        string strPk = NewNode(tf, T, "PK", "", 1, "", "F0D888A4-968B-4027-BF47-8C28A93B1ABD");
        string strInt = NewNode(tf, T, "int", "", 2, "", "544F23DA-ACD9-4819-9FAF-7791360A2209");
        string strDb = NewNode(tf, T, "Shop", "", 1);
        string strDbProperty = NewNode(tf, T, "", strDb, 1, "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3");
        string strTables = NewNode(tf, T, "", strDb, 2, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3");
        string strTable = NewNode(tf, T, "Item", strTables, 1);
        string strColumn = NewNode(tf, T, "Id", NewNode(tf, T, "", strTable, 1, "5C49E033-53AE-4A9B-8751-A6709846E2F4"), 1);
        NewNode(tf, T, "", strColumn, 1, strPk);
        NewNode(tf, T, "", strColumn, 2, strInt);

        MainClass mc = new MainClass(m_strConn);
        Assert.Equal(eColor.eBlack, mc.GetColor(T, strDb));
        Assert.Equal(eColor.eBlue, mc.GetColor(T, strDbProperty));
        Assert.Equal(eColor.eRed, mc.GetColor(T, strTables));

        BRADATEC.clsDatabase db = Assert.Single(new clsDatabaseConcept(m_strConn).ReadAllDatabases(T));
        Assert.Equal("Shop", db.m_strName);
        BRADATEC.clsColumn c = Assert.Single(Assert.Single(db.m_arrTable, t => t.m_strName == "Item").m_arrColumn);
        Assert.Equal("Id", c.m_strName);
        Assert.True(c.m_bPrimeryKey);
        Assert.Equal("Int", c.m_structDataType.m_strName);
    }

    [Fact]
    public void AlarmsReachTheirUserUntilSeen()
    {
        clsAlarm alarm = new clsAlarm(m_strConn);
        string strLog = "";
        Assert.True(alarm.NewAlarm("p1", "p2", "to seven", "7", false, "", ref strLog), strLog);
        Assert.True(alarm.NewAlarm("p1", "p3", "to all", "", true, "", ref strLog), strLog);
        Assert.Single(alarm.GetAllAlarmNotSeenForUserId("8", ref strLog));
        List<clsAlarm.clsRow> list = alarm.GetAllAlarmNotSeenForUserIdAndReceiverProjectId("7", "p2", ref strLog);
        Assert.Equal("to seven", Assert.Single(list).m_strMessage);
        Assert.True(alarm.IsSeen(list[0].m_strId, ref strLog), strLog);
        Assert.Equal("to all", Assert.Single(alarm.GetAllAlarmNotSeenForUserId("7", ref strLog)).m_strMessage);
        Assert.Equal(2, alarm.GetAllAlarmForUserId("7", ref strLog).Count);
    }

    [Fact]
    public void CallInfoQueryUnitesEveryPartitionTable()
    {
        string err = "";
        foreach (string t in new[] { "offlinecallinfo_1", "offlinecallinfo_2" })
        {
            Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, "create table " + t + " (iId int)", ref err), err);
            Assert.True(clsGeneralTools.ExecuteCommand(m_strConn, "insert into " + t + " values (" + t.Substring(16) + ")", ref err), err);
        }
        string strQuery = clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConn, "select iId from offlinecallinfo", " order by iId");
        System.Data.DataTable dt = new System.Data.DataTable();
        Assert.True(clsGeneralTools.FillDataTable(m_strConn, strQuery, ref dt, ref err), err + strQuery);
        Assert.Equal(2, dt.Rows.Count);
    }
}
