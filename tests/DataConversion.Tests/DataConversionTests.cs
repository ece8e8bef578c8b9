using System;
using System.IO;
using System.Linq;
using System.Text;
using DataConversion;
using NAudio.Wave;
using Xunit;

/// <summary>The MP3 encoding (through the LAME stand-in), the ACM conversions (through the Msacm32 stand-in)
/// and the in-place header fixes.</summary>
public class DataConversionTests
{
    readonly string m_strBase = Path.Combine(Path.GetTempPath(), "DCv" + Guid.NewGuid().ToString("N"));

    string Wav(WaveFormat format, int iBytes)
    {
        return Wav(format, Enumerable.Range(0, iBytes).Select(i => (byte)(i * 7)).ToArray());
    }

    string Wav(WaveFormat format, byte[] data)
    {
        using (WaveFileWriter w = new WaveFileWriter(m_strBase + ".wav", format))
            w.Write(data, 0, data.Length);
        return m_strBase + ".wav";
    }

    static byte[] Data(string strFile, WaveFormat expected)
    {
        using (WaveFileReader r = new WaveFileReader(strFile))
        {
            Assert.Equal(expected, r.WaveFormat);
            byte[] data = new byte[r.Length];
            r.Read(data, 0, data.Length);
            return data;
        }
    }

    static byte[] Pcm(params short[] samples)
    {
        return samples.SelectMany(BitConverter.GetBytes).ToArray();
    }

    [Fact]
    public void AlawCallIsDecodedToPcm16()
    {
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL,
            WaveConverter.ConvertAlawToPcm16(Wav(WaveFormat.CreateALawFormat(8000, 1), new byte[] { 0xD5, 0xAA, 0x2A }), m_strBase + ".out", 1));
        Assert.Equal(Pcm(8, 32256, -32256), Data(m_strBase + ".out", new WaveFormat(8000, 16, 1)));
    }

    [Fact]
    public void StereoAlawCallIsMixedToMonoPcm16()
    {
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL,
            WaveConverter.StereoToMono(Wav(WaveFormat.CreateALawFormat(8000, 2), new byte[] { 0xAA, 0x2A, 0xAA, 0xAA }), m_strBase + ".out"));
        Assert.Equal(Pcm(0, 32256), Data(m_strBase + ".out", new WaveFormat(8000, 16, 1)));
    }

    [Fact]
    public void Pcm16IsEncodedToAlawOfItsOwnChannelCountOnly()
    {
        string strPcm = Wav(new WaveFormat(8000, 16, 1), Pcm(8, 32256, -32256));
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL, WaveConverter.ConvertPcm16ToAlaw(strPcm, m_strBase + ".alaw", 1));
        Assert.Equal(new byte[] { 0xD5, 0xAA, 0x2A }, Data(m_strBase + ".alaw", WaveFormat.CreateALawFormat(8000, 1)));
        Assert.Equal(TDataConversionDLLRetVal.ERROR_IN_CONVERSION, WaveConverter.ConvertPcm16ToAlaw(strPcm, m_strBase + ".alaw2", 2));
        Assert.Contains("AcmNotPossible", WaveConverter.ErrorMessage);
    }

    [Fact]
    public void Mp3IsDecodedToAlawOfTheSameLength()
    {
        short[] tone = Enumerable.Range(0, 8000).Select(i => (short)(16000 * Math.Sin(i * 2 * Math.PI * 440 / 8000))).ToArray();
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL, WaveConverter.ConvertPcm16ToMp3(Wav(new WaveFormat(8000, 16, 1), Pcm(tone)), m_strBase + ".mp3"));
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL, WaveConverter.ConvertMp3ToAlaw(m_strBase + ".mp3", m_strBase + ".alaw", 1));
        Assert.Equal(8000, Data(m_strBase + ".alaw", WaveFormat.CreateALawFormat(8000, 1)).Length);
        WaveConverter.ConvertAlawToPcm16(m_strBase + ".alaw", m_strBase + ".out", 1);
        byte[] decoded = Data(m_strBase + ".out", new WaveFormat(8000, 16, 1));
        Assert.InRange(Enumerable.Range(0, 8000).Max(i => BitConverter.ToInt16(decoded, 2 * i)), 12000, 20000);
    }

    [Fact]
    public void Pcm16IsEncodedToTaggedMp3()
    {
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL,
            WaveConverter.ConvertPcm16ToMp3(Wav(new WaveFormat(8000, 16, 1), 32000), Path.GetDirectoryName(m_strBase) + "\\" + Path.GetFileName(m_strBase) + ".mp3", "", "Caller 21"));
        byte[] mp3 = File.ReadAllBytes(m_strBase + ".mp3");
        Assert.Equal("ID3", Encoding.ASCII.GetString(mp3, 0, 3));
        Assert.Contains("Caller 21", Encoding.ASCII.GetString(mp3));
        Assert.True(mp3.Length > 1000);
    }

    [Fact]
    public void NonPcmInputOrNullTagIsAConversionError()
    {
        Assert.Equal(TDataConversionDLLRetVal.dllRetVal_Failed,
            WaveConverter.ConvertPcm16ToMp3(Wav(WaveFormat.CreateALawFormat(8000, 1), 800), m_strBase + ".mp3"));
        Assert.Equal(TDataConversionDLLRetVal.ERROR_IN_CONVERSION,
            WaveConverter.ConvertPcm16ToMp3(Wav(new WaveFormat(8000, 16, 1), 800), m_strBase + ".mp3", null));
        Assert.False(File.Exists(m_strBase + ".mp3"));
    }

    [Fact]
    public void FixWavHeaderWritesAnALawHeaderBeforeTheData()
    {
        byte[] data = Enumerable.Range(0, 1058).Select(i => (byte)i).ToArray();
        File.WriteAllBytes(m_strBase, data);
        Assert.True(WaveConverter.FixWavHeader(m_strBase, true));
        byte[] fixedFile = File.ReadAllBytes(m_strBase);
        Assert.Equal(1050, BitConverter.ToInt32(fixedFile, 4));
        Assert.Equal(6, BitConverter.ToInt16(fixedFile, 20));
        Assert.Equal(1000, BitConverter.ToInt32(fixedFile, 54));
        Assert.Equal(data.Skip(58), fixedFile.Skip(58));
        Assert.True(WaveConverter.IsStereo(m_strBase));
        Assert.True(WaveConverter.FixWavHeader(m_strBase, false));
        Assert.False(WaveConverter.IsStereo(m_strBase));
    }

    [Fact]
    public void FixMp3HeaderReplacesOnlyTheFrameHeader()
    {
        File.WriteAllBytes(m_strBase, new byte[] { 1, 2, 3, 4, 5, 6 });
        Assert.True(WaveConverter.FixMp3Header(m_strBase, false));
        Assert.Equal(new byte[] { 255, 227, 136, 196, 5, 6 }, File.ReadAllBytes(m_strBase));
    }
}
