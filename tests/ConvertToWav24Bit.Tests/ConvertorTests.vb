Imports System.IO
Imports System.Linq
Imports System.Text
Imports ConvertToWav24Bit
Imports Xunit

Public Class ConvertorTests
    ' Samples 0, 600, -1200 as raw 16-bit little-endian.
    Private Shared Function Raw() As String
        Dim p = Path.Combine(Path.GetTempPath(), "cvt" & Guid.NewGuid().ToString("N") & ".raw")
        File.WriteAllBytes(p, New Byte() {0, 0, &H58, 2, &H50, &HFB})
        Return p
    End Function

    Private Shared Function Int32At(b As Byte(), i As Integer) As Integer
        Return BitConverter.ToInt32(b, i)
    End Function

    <Fact>
    Public Sub WritesPlain16BitWav()
        Dim raw1 = Raw(), outp = raw1 & ".wav"
        Assert.Equal(0, New CConvertor().ConverWavFormat(raw1, outp, TPcmType.Pcm16Bit, 8000))
        Dim w = File.ReadAllBytes(outp)
        Assert.Equal(50, w.Length)
        Assert.Equal("RIFF", Encoding.ASCII.GetString(w, 0, 4))
        Assert.Equal(42, Int32At(w, 4))
        Assert.Equal("WAVEfmt ", Encoding.ASCII.GetString(w, 8, 8))
        Assert.Equal({16, 65537, 8000, 16000, 1048578}, {Int32At(w, 16), Int32At(w, 20), Int32At(w, 24), Int32At(w, 28), Int32At(w, 32)})
        Assert.Equal("data", Encoding.ASCII.GetString(w, 36, 4))
        Assert.Equal(6, Int32At(w, 40))
        Assert.Equal(File.ReadAllBytes(raw1), w.Skip(44).ToArray())
    End Sub

    <Fact>
    Public Sub Writes24BitWavBesideInputAt8000()
        Dim raw1 = Raw(), outp = ""
        Assert.Equal(0, New CConvertor().ConverWavFormat(raw1, outp, TPcmType.Pcm24Bit, 8000))
        Assert.Equal(raw1.Substring(0, raw1.Length - 3) & "wav", outp)
        Dim w = File.ReadAllBytes(outp)
        Assert.Equal(9 + 80, w.Length)
        Assert.Equal(w.Length - 8, Int32At(w, 4))
        Assert.Equal({40, &HFFFE, 1, 8000, 24000, 3, 24}, {Int32At(w, 16), BitConverter.ToUInt16(w, 20), BitConverter.ToUInt16(w, 22), Int32At(w, 24), Int32At(w, 28), BitConverter.ToUInt16(w, 32), BitConverter.ToUInt16(w, 34)})
        Assert.Equal("data", Encoding.ASCII.GetString(w, 60, 4))
        Assert.Equal(9, Int32At(w, 64))
        Assert.Equal(New Byte() {0, 0, 0, 0, &H58, 2, 0, &H50, &HFB}, w.Skip(68).Take(9).ToArray())
        Assert.Equal("fact", Encoding.ASCII.GetString(w, 77, 4))
        Assert.Equal(3, Int32At(w, 85))
    End Sub

    <Fact>
    Public Sub Upsamples24BitTo48000WithFactAfterData()
        Dim raw1 = Raw(), outp = ""
        Assert.Equal(0, New CConvertor().ConverWavFormat(raw1, outp, TPcmType.Pcm24Bit, 48000))
        Dim w = File.ReadAllBytes(outp)
        Assert.Equal({48000, 144000, 39}, {Int32At(w, 24), Int32At(w, 28), Int32At(w, 64)})
        Dim samples = Enumerable.Range(0, 13).Select(Function(k) CInt(BitConverter.ToInt16(w, 68 + 3 * k + 1))).ToArray()
        Assert.Equal({0, 100, 200, 300, 400, 500, 600, 300, 0, -300, -600, -900, -1200}, samples)
        Assert.Equal("fact", Encoding.ASCII.GetString(w, 68 + 39, 4))
        Assert.Equal(13, Int32At(w, 68 + 39 + 8))
        Assert.Equal(w.Length, 68 + 39 + 12)
    End Sub

    ' Each conversion replaces a longer file left at the output path by an earlier one.
    <Fact>
    Public Sub RewritesALongerOutputWhole()
        Dim raw1 = Raw(), outp = ""
        Assert.Equal(0, New CConvertor().ConverWavFormat(raw1, outp, TPcmType.Pcm24Bit, 48000))
        Assert.Equal(0, New CConvertor().ConverWavFormat(raw1, outp, TPcmType.Pcm24Bit, 8000))
        Assert.Equal(9 + 80, New FileInfo(outp).Length)
        Assert.Equal(0, New CConvertor().ConverWavFormat(raw1, outp, TPcmType.Pcm16Bit, 8000))
        Assert.Equal(50, New FileInfo(outp).Length)
    End Sub

    ' A rate other than 8000 or 48000, and a raw file cut inside a sample, are reported as failed.
    <Fact>
    Public Sub ReportsUnsupportedRateAndOddLengthAsFailed()
        Assert.Equal(1, New CConvertor().ConverWavFormat(Raw(), "", TPcmType.Pcm24Bit, 44100))
        Dim odd = Raw()
        File.WriteAllBytes(odd, New Byte() {0, 0, &H58, 2, &H50})
        Assert.Equal(1, New CConvertor().ConverWavFormat(odd, "", TPcmType.Pcm24Bit, 48000))
    End Sub

    <Fact>
    Public Sub ReportsMissingInput()
        Assert.Equal(2, New CConvertor().ConverWavFormat("/nonexistent/x.raw", "", TPcmType.Pcm16Bit, 8000))
    End Sub
End Class
