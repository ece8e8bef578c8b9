using System;
using System.IO;
using Generals;
using Xunit;

public class GeneralsTests
{
    [Fact]
    public void TxtLogWritesLinesAndKeepsOnlyNewestFiles()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        var log = new CTxtLog();
        Assert.True(log.Init(Path.Combine(dir, "app"), 10, 2));
        for (int i = 1; i <= 4; i++)
            Assert.True(log.Log(new DateTime(2020, 1, 2, 3, 4, 5), CLogType.LogType.Warning, "src", "line" + i));
        log.Done();

        Assert.False(File.Exists(dir + "\\app_1.txt"));
        Assert.False(File.Exists(dir + "\\app_2.txt"));
        Assert.Equal("2020/01/02 03:04:05 WARNING src   line4", File.ReadAllText(dir + "\\app_4.txt").TrimEnd());
        Directory.Delete(dir, true);
    }

    [Fact]
    public void TxtLogWritesAgainAfterARolloverFails()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        var log = new CTxtLog();
        Assert.True(log.Init(Path.Combine(dir, "app"), 10, 5));
        Assert.True(log.Log("first line!"));
        Directory.CreateDirectory(dir + "\\app_2.txt");
        Assert.False(log.Log("second line"));
        Directory.Delete(dir + "\\app_2.txt");
        Assert.True(log.Log("third line"));
        log.Done();

        Assert.Equal("third line", File.ReadAllText(dir + "\\app_2.txt").TrimEnd());
        Directory.Delete(dir, true);
    }

    [Fact]
    public void ByteRingBufferReadsAcrossTheWrap()
    {
        var writer = new CWriteBuffer();
        writer.Init(8);
        CReadBuffer reader = writer.CreateReader();
        reader.Init();
        var buf = new byte[5];
        writer.Push(new byte[] { 1, 2, 3, 4, 5 }, 5);
        reader.Pop(ref buf, 5);
        writer.Push(new byte[] { 6, 7, 8, 9, 10 }, 5);
        Assert.Equal(5, reader.Count());
        Assert.Equal(CWriteBuffer.QUEUE_NOERROR, reader.Pop(ref buf, 5));
        Assert.Equal(new byte[] { 6, 7, 8, 9, 10 }, buf);
        Assert.Equal(CWriteBuffer.QUEUE_EMPTY, reader.Pop(ref buf, 5));
    }

    [Fact]
    public void EncryptedStringDecryptsOnlyWithItsPassphrase()
    {
        string secret = CGeneralDef.EncryptString("user=sa;pwd=x", "pass");
        Assert.NotEqual("user=sa;pwd=x", secret);
        Assert.Equal("user=sa;pwd=x", CGeneralDef.DecryptString(secret, "pass"));
        Assert.ThrowsAny<Exception>(() => CGeneralDef.DecryptString(secret, "other"));
    }

    [Fact]
    public void AlawBytesDecodeToLinearSamples()
    {
        var table = new CustomByteConverter().Alaw2Linear;
        Assert.Equal(8, table[0xD5]);
        Assert.Equal(-8, table[0x55]);
        Assert.Equal(32256, table[0xAA]);
        Assert.Equal(-32256, table[0x2A]);
    }
}
