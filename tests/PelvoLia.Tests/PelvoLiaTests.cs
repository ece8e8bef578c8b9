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
}
