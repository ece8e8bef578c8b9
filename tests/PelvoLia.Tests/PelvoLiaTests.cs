using System.IO;
using Xunit;

/// <summary>MDC detection behind its licence, which refuses on this machine.</summary>
public class PelvoLiaTests
{
    [Fact]
    public void WithoutTheMdcLicenceNoCodeIsRead()
    {
        RecorderDb db = new RecorderDb("Pel");
        string strFile = Path.GetTempFileName(), strMdc;
        PelvoLia.MdcDetectionWrapper mdc = new PelvoLia.MdcDetectionWrapper(db.m_strConn);
        Assert.Equal(2, mdc.GetMdc(strFile, out strMdc));
        Assert.Equal("No Licence|", mdc.ErrorMessage + "|" + strMdc);
        File.Delete(strFile);
    }

    [Fact]
    public void EachCodeByteGivesTwoHexDigits()
    {
        // Bytes 0x01 0x10 and 0x11 0x00 are different codes and must not read alike.
        Assert.Equal("0110000000000000", PelvoLia.MdcDetectionWrapper.ByteArrayToString(new byte[] { 0x01, 0x10, 0, 0, 0, 0, 0, 0 }));
        Assert.Equal("1100000000000000", PelvoLia.MdcDetectionWrapper.ByteArrayToString(new byte[] { 0x11, 0x00, 0, 0, 0, 0, 0, 0 }));
    }
}
