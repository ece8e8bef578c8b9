using System;
using VelraTor;
using Xunit;

/// <summary>The PBX message decoder over the patterns kept in CallCenterFormat.</summary>
public class VelraTorTests
{
    const string Link = "11111111-1111-1111-1111-111111111111", Other = "22222222-2222-2222-2222-222222222222";
    readonly clsMain m_Decoder;
    readonly RecorderDb m_Db = new RecorderDb("Vel");

    public VelraTorTests()
    {
        RecorderDb db = m_Db;
        db.CallCenter("CallCenterMessage_140309");
        // The link's default pattern (no keyword), its outgoing pattern (keyword OUT, end times), and a link whose pattern has no format.
        Pattern(db, Link, "Default", "", ":DATE_mdy:,:TIME_S:,:EXT:,:CO:,:CALLNUM:,:DURATION:", "TR", 0);
        Pattern(db, Link, "Out", "OUT", "4:DATE_dmy:12,:TIME_E:,:EXT:,:CO:,:CALLNUM:,:DURATION:", "", 1);
        Pattern(db, Other, "Empty", "", "", "", 0);
        m_Decoder = new clsMain(new MSILog.clsLog("VelraTorTests", false), db.m_strConn);
    }

    static void Pattern(RecorderDb db, string strLink, string strName, string strKey, string strFormat, string strTransfer, int iDirection)
    {
        db.Exec(string.Format("insert into CallCenterFormat (TF_Id, PhysicalLayerId, chPatternName, chPatternKey, chPatternFormat, chFilter, chTransfer, chInternal, chIsNotAnswer, chRowSpliter, iDirection) "
            + "values ('{0}', '{1}', '{2}', '{3}', '{4}', 'T*', '{5}', 'INT', 'NA', '|', {6})", Guid.NewGuid(), strLink, strName, strKey, strFormat, strTransfer, iDirection));
    }

    [Fact]
    public void DecodesARawLineByThePatternOfItsLink()
    {
        clsDecodedMessage m = m_Decoder.Decode("03/15/24|10:30PM  101 05 02188776655T3 00:01:30 TR", Link);
        Assert.Equal(1, m.m_iStatus);
        Assert.Equal(20240315, m.m_iStartDate);
        Assert.Equal(223000, m.m_iStartTime);
        Assert.Equal("101", m.m_strExt);
        Assert.Equal("05", m.m_strCo);
        Assert.Equal("02188776655", m.m_strCallNumber);
        Assert.Equal(90, m.m_iDuration);
        Assert.True(m.m_bIsTransfer);
        Assert.False(m.m_bIsInternal);
        Assert.Equal(0, m.m_iDirection);

        // The keyword picks the outgoing pattern: fixed-position date, and an end time turned back into the start.
        m = m_Decoder.Decode("OUT 15/03/24 10:30AM 102 06 0912 00:01:30", Link);
        Assert.Equal(1, m.m_iStatus);
        Assert.Equal(20240315, m.m_iStartDate);
        Assert.Equal(102830, m.m_iStartTime);
        Assert.Equal(1, m.m_iDirection);
        Assert.False(m.m_bIsTransfer);
    }

    [Fact]
    public void ALineStartingWithSpacesIsDecoded()
    {
        clsDecodedMessage m = m_Decoder.Decode("  03/15/24|10:30PM  101 05 02188776655 00:01:30", Link);
        Assert.Equal(1, m.m_iStatus);
        Assert.Equal(20240315, m.m_iStartDate);
        Assert.Equal("101", m.m_strExt);
    }

    [Fact]
    public void LinesWithoutFormatOrFieldsAreNotDecoded()
    {
        Assert.Equal(2, m_Decoder.Decode("03/15/24 10:30PM 101", Other).m_iStatus);
        // No date: incomplete.
        Assert.Equal(4, m_Decoder.Decode("10:30PM 101 05", Link).m_iStatus);
    }

    [Fact]
    public void RawLinesGoIntoTheMonthTableAndWaitThereForDecoding()
    {
        m_Db.Exec("insert into CallCenterPhysicalLayer (TF_Id, PortType, Port) values ('" + Link + "', 'Tcp', '5000')");
        clsDatabase database = new clsDatabase(m_Db.m_strConn);
        Assert.True(database.InsertRawMessage(14030915, Link, "O'Neil 101"));
        System.Data.DataTable dt = new System.Data.DataTable();
        string err = "";
        Assert.True(database.GetRawMessage("CallCenterMessage_140309", ref dt, ref err), err);
        Assert.Equal("O'Neil 101|Tcp|5000", dt.Rows[0]["RawMessage"] + "|" + dt.Rows[0]["PortType"] + "|" + dt.Rows[0]["Port"]);
        Assert.True(database.UpdateStatus("CallCenterMessage_140309", dt.Rows[0]["TF_Id"].ToString(), 3));
        dt = new System.Data.DataTable();
        Assert.True(database.GetRawMessage("CallCenterMessage_140309", ref dt, ref err), err);
        Assert.Empty(dt.Rows);
    }
}
