using System;
using System.IO;
using System.Linq;
using System.Text;
using DataConversion;
using NAudio.Wave;
using Xunit;

/// <summary>The MP3 encoding (through the LAME stand-in) and the in-place header fixes.
/// The A-law/PCM/MP3-decoding conversions go through NAudio's ACM (msacm32.dll), which Mono lacks.</summary>
public class DataConversionTests
{
    readonly string m_strBase = Path.Combine(Path.GetTempPath(), "DCv" + Guid.NewGuid().ToString("N"));

    string Wav(WaveFormat format, int iBytes)
    {
        using (WaveFileWriter w = new WaveFileWriter(m_strBase + ".wav", format))
            w.Write(Enumerable.Range(0, iBytes).Select(i => (byte)(i * 7)).ToArray(), 0, iBytes);
        return m_strBase + ".wav";
    }

    [Fact]
    public void Pcm16IsEncodedToTaggedMp3()
    {
        Assert.Equal(TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL,
            WaveConverter.ConvertPcm16ToMp3(Wav(new WaveFormat(8000, 16, 1), 32000), m_strBase + ".mp3", "", "Caller 21"));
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
