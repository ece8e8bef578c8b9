using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Threading;
using LanriLio;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class MsgPacketTests
{
    // A channel subject with a big-endian INT16, a HEXBYTE4 with a named value and a variable CHAR list.
    const string Schema = "<LanriLioTest><Group name='Rec'><Code name='2'/><Subject name='Gain'><Code>5</Code><Index name='Channel'/>" +
        "<Data name='Level'><DataType name='INT16'/></Data>" +
        "<Data name='Mode'><DataType name='HEXBYTE4'/><ValidData name='Auto'><Value>0x10203</Value></ValidData><DefaultValue>Auto</DefaultValue></Data>" +
        "<Data name='Label' nVariable='true'><DataType name='CHAR'/></Data></Subject></Group></LanriLioTest>";

    internal static CXmlStructure.SubjectXmlDoc Read(string name, string xml)
    {
        if (xml != null) File.WriteAllText(CGeneral.GetTarget() + "Xml\\" + name + ".xml", xml);
        string log = "";
        var doc = new CXmlStructure.SubjectXmlDoc();
        Assert.True(CMsgXmlReader.Read(ref log, ref doc, name), log);
        return doc;
    }

    [Fact]
    public void PacketRoundTripsThroughTextAndBinary()
    {
        var doc = Read("LanriLioTest", Schema);
        var data = doc.GroupList[0].SubjectList[0].DataList;
        Assert.Equal("0x10203", data[1].DefaultValue);
        Assert.Equal(4, data[1].DataTypeSize);

        var list = new List<CDataStructure> { new CDataStructure("Level", "-2", ""), new CDataStructure("Mode", "0x10203", "Auto"),
            new CDataStructure("Label", "h", ""), new CDataStructure("Label", "i", "") };
        var p = new CMsgPacket(null, CMsgPacket.eTypeProject.eServer, CMsgPacket.eTypeProject.eClient, doc.GroupList, 2, 5, 0x1A, 3, false, list);
        Assert.True(p.m_bValid);
        Assert.Equal("Card:0x1a | Channel:4 | Rec | Gain | Level: -2 | Mode: Auto | Label: hi", p.m_TextPacket);
        Assert.Equal(new byte[] { 2, 5, 0xFF, 0xFE, 0, 1, 2, 3, 2, (byte)'h', (byte)'i', 3 }, p.m_BinaryPacket);

        bool decode = false;
        var fromBinary = new CMsgPacket(null, CMsgPacket.eTypeProject.eCard, CMsgPacket.eTypeProject.eServer, doc.GroupList, p.m_BinaryPacket, 0x1A, ref decode);
        Assert.True(decode);
        Assert.Equal(p.m_TextPacket, fromBinary.m_TextPacket);
        Assert.Equal("Auto", fromBinary.m_listData[1].m_strValueName);

        var fromText = new CMsgPacket(null, CMsgPacket.eTypeProject.eClient, CMsgPacket.eTypeProject.eServer, doc.GroupList, p.m_TextPacket + ".");
        Assert.Equal(3, fromText.m_iIndexValue);
        Assert.Equal(p.m_BinaryPacket, fromText.m_BinaryPacket);
    }

    [Fact]
    public void QuestionSetsTheHighBitOfTheSubject()
    {
        var doc = Read("LanriLioTest", Schema);
        bool decode = false;
        var q = new CMsgPacket(null, CMsgPacket.eTypeProject.eCard, CMsgPacket.eTypeProject.eServer, doc.GroupList, new byte[] { 2, 0x85, 0 }, 1, ref decode);
        Assert.True(q.m_bIsQuestion);
        Assert.Equal("Card:0x1 | Channel:1 | Rec | Gain | ?", q.m_TextPacket);
    }

    [Fact]
    public void BadPacketsAndSchemasAreRejected()
    {
        var doc = Read("LanriLioTest", Schema);
        Assert.False(new CMsgPacket(null, CMsgPacket.eTypeProject.eClient, CMsgPacket.eTypeProject.eServer, doc.GroupList, "Card:0x1 | Channel:1 | Rec").m_bValid);
        Assert.False(new CMsgPacket(null, CMsgPacket.eTypeProject.eServer, CMsgPacket.eTypeProject.eClient, doc.GroupList, 9, 5, 1, 0, true, new List<CDataStructure>()).m_bValid);

        File.WriteAllText(CGeneral.GetTarget() + "Xml\\LanriLioBad.xml", Schema.Replace("LanriLioTest", "LanriLioBad").Replace("<DataType name='INT16'/>", ""));
        string log = "";
        var bad = new CXmlStructure.SubjectXmlDoc();
        Assert.False(CMsgXmlReader.Read(ref log, ref bad, "LanriLioBad"));
        Assert.Contains("'Level'", log);
        Assert.False(CMsgXmlReader.Read(ref log, ref bad, "NoSuchFile"));
    }
}

public class AlarmTests
{
    [Fact]
    public void ErrorBlinksBetweenItsTwoPhases()
    {
        var seen = new List<string>();
        var alarm = new CAlarm();
        alarm.m_evtTick += l => { lock (seen) seen.Add(l.Single().m_strValueName); };
        alarm.SetStatus(CAlarm.eFlag.Abnormal);
        Thread.Sleep(4500);
        alarm.Close();
        lock (seen) Assert.Equal(new[] { "Err1", "Err2" }, seen.Take(2));
    }
}

public class ConfigTests
{
    [Fact]
    public void EmptyCardStructIsNotStored()
    {
        var c = new CConfig();
        try
        {
            Func<string, List<CDataStructure>> card = rd => new List<CDataStructure> { new CDataStructure("CardJumper", "1", ""),
                new CDataStructure("RdVoiceChNumbers", rd, ""), new CDataStructure("RdDataChNumbers", "0", ""), new CDataStructure("WrVoiceChNumbers", "0", "") };
            var read = new List<CDataStructure>();
            Assert.True(c.WriteToXml("CardStruct", 1, -1, card("0")));
            Assert.False(c.ReadFromXml("CardStruct", 1, -1, ref read));
            Assert.True(c.WriteToXml("CardStruct", 1, -1, card("8")));
            Assert.True(c.ReadFromXml("CardStruct", 1, -1, ref read));
            Assert.Equal("8", read[1].m_strValue);
        }
        finally { c.Close(); }
    }
}

public class HeaderTests
{
    [Fact]
    public void ShortFileWithoutMarkerHasNo64BitHeader()
    {
        string strFile = Path.GetTempFileName();
        File.WriteAllLines(strFile, new[] { "RIFF", "data" });
        try
        {
            Assert.False(CGeneral.IsTHW64BitHeader(strFile));
            Assert.Empty(CGeneral.GetTHW64BitHeader(strFile));
        }
        finally { File.Delete(strFile); }
    }
}

// These use the SQL Server stand-in on 127.0.0.1:1433, named through the program's own setting.
public class SqlTests : IDisposable
{
    readonly string m_strOld = new ZendeZa.clsXmlSearch().GetLastConnectionString();

    const string Master = "Data Source=127.0.0.1;Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false";
    readonly string m_strDb = "LanriLio" + DateTime.Now.Ticks;

    public void Dispose()
    {
        string log = "";
        new ZendeZa.clsXmlSearch().SetLastConnectionString(m_strOld, ref log);
        SqlConnection.ClearAllPools();
        try { Query(Master, "drop database " + m_strDb); } catch (SqlException) { }
    }

    string UseNewDatabase()
    {
        Query(Master, "create database " + m_strDb);
        string cs = Master.Replace("master", m_strDb);
        string log = "";
        Assert.True(new ZendeZa.clsXmlSearch().SetLastConnectionString(cs, ref log), log);
        return cs;
    }

    static DataTable Query(string cs, string sql, params SqlParameter[] ps)
    {
        var dt = new DataTable();
        var sda = new SqlDataAdapter(sql, cs);
        sda.SelectCommand.Parameters.AddRange(ps);
        sda.Fill(dt);
        return dt;
    }

    [Fact]
    public void ProjectStatusWritesStartUpdateAndStopRows()
    {
        string cs = UseNewDatabase();
        var p = new CProjectPresentation();
        p.ProjectStatus(null, CProjectPresentation.eProjects.eTelsaServer, CProjectPresentation.eProjectStatus.Start);
        p.ProjectStatus(null, CProjectPresentation.eProjects.eTelsaServer, CProjectPresentation.eProjectStatus.eNone);
        var rows = Query(cs, "select TextPacket from tblHW64Log").Rows.Cast<DataRow>().Select(r => (string)r[0]).ToList();
        Assert.Equal(3, rows.Count);
        foreach (string s in new[] { "Start", "Update", "Stop" })
            Assert.Contains("Card:- | Service:- | General | ProjectStatus | ProjectName: TelsaServer | Status: " + s, rows);
    }

    [Fact]
    public void ConfigIsSyncedToSqlAndSeededBack()
    {
        string cs = UseNewDatabase();
        Query(cs, "create table OfflineRecordServers (TF_Id int, ServerName nvarchar(100)); " +
                  "create table tblHW64Config (TF_Id int identity(1,1) primary key, RecorderServerPointer int, SubjectName nvarchar(100), CardJumper nvarchar(30), " +
                  "IndexNum nvarchar(10), DataName nvarchar(100), DataValue nvarchar(100), DataValueName nvarchar(100)); " +
                  "insert into OfflineRecordServers (TF_Id, ServerName) values (7, @Name); " +
                  "insert into tblHW64Config (RecorderServerPointer, SubjectName, CardJumper, IndexNum, DataName, DataValue, DataValueName) values (7, 'Seed', '5', '3', 'Level', '1', ''), (8, 'Other', '5', '3', 'Level', '2', '')", new SqlParameter("@Name", Environment.MachineName));
        File.Delete(CGeneral.GetTarget() + "Config\\THW64\\THW64MessageConfig.xml");
        var c = new CConfig();
        var c2 = new CConfig();
        try
        {
            var seeded = new List<CDataStructure>();
            Assert.True(c.ReadFromXml("Seed", 5, 3, ref seeded));
            Thread.Sleep(2000);
            Assert.True(c.WriteToXml("Gain", 5, 2, new List<CDataStructure> { new CDataStructure("Level", "7", "") }));
            Assert.True(c.LoadXml2Sql());
            Assert.True(c.WriteToXml("Gain", 5, 2, new List<CDataStructure> { new CDataStructure("Level", "9", "High") }));
            Assert.True(c.LoadXml2Sql());
            Assert.Single(Query(cs, "select * from tblHW64Config where SubjectName = 'Gain'").Rows.Cast<DataRow>());

            Assert.True(c2.LoadSql2Xml());
            var read = new List<CDataStructure>();
            Assert.True(c2.ReadFromXml("Gain", 5, 2, ref read));
            Assert.Equal("High", read.Single().m_strValueName);

            Assert.True(c.WriteToXml("Note", 5, 2, new List<CDataStructure> { new CDataStructure("Text", null) }));
            Assert.True(c.LoadXml2Sql());
            Assert.True(c.ClearSql());
            Assert.Equal("Other", Query(cs, "select SubjectName from tblHW64Config").Rows.Cast<DataRow>().Single()[0]);
        }
        finally { c.Close(); c2.Close(); }
    }

    [Fact]
    public void ConfigSyncWhileSubjectsAreAddedDoesNotThrow()
    {
        string log = "";
        new ZendeZa.clsXmlSearch().SetLastConnectionString("", ref log);
        var c = new CConfig();
        try
        {
            Func<int, bool> add = i => c.WriteToXml("S" + i, 1, 0, new List<CDataStructure> { new CDataStructure("D", "1", "") });
            add(-1);
            var adder = new Thread(() => { for (int i = 0; i < 2000; i++) add(i); });
            adder.Start();
            while (adder.IsAlive) c.LoadXml2Sql();
        }
        finally { c.Close(); }
    }
}
