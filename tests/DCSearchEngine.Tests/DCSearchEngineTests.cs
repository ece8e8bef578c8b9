using System.Collections.Generic;
using System.Linq;
using DCSearchEngine;
using Xunit;

public class DCSearchEngineTests
{
    // DC2: 16-byte MSP blocks of channel number (1..8) and its DC byte; the 255 form puts 0xFF before each 129 bytes.
    static byte[] Dc2(int frames, bool ff)
    {
        var l = new List<byte>();
        for (int f = 0; f < frames; f++)
        {
            if (ff) l.Add(0xFF);
            for (int b = 0; b < 8; b++)
                for (int c = 1; c <= 8; c++) { l.Add((byte)c); l.Add((byte)(0x40 + b * 8 + c)); }
        }
        return l.ToArray();
    }

    static CDC2 Engine()
    {
        var e = new CDC2 { nChannelsCount = 8 };
        Assert.Equal(0, e.initalize());
        return e;
    }

    [Fact]
    public void Dc2DecodesChannelBlocks()
    {
        var buf = Dc2(3, false); var dc = new short[200]; var r = TCompileResult.crCantCompile;
        Assert.Equal(0, Engine().CompileData3(buf, buf.Length, ref r, ref dc));
        Assert.Equal(TCompileResult.crCompiledSuccessfully, r);
        Assert.Equal(Enumerable.Range(0x41, 64).Select(x => (short)x), dc.Take(64));
    }

    [Fact]
    public void Dc2With255HeadersSkipsTheFrameTrailer()
    {
        var buf = Dc2(3, true); var dc = new short[200]; var r = TCompileResult.crCantCompile;
        Assert.Equal(1, Engine().CompileData255(ref buf, buf.Length, ref r, ref dc));
        Assert.Equal(TCompileResult.crCompiledSuccessfully, r);
        Assert.Equal(Enumerable.Range(0x41, 56).Concat(Enumerable.Range(0x41, 8)).Select(x => (short)x), dc.Take(64));
        // Frames found well into the buffer, after as much noise as data, are decoded the same.
        buf = Enumerable.Repeat((byte)0x55, buf.Length).Concat(Dc2(3, true)).ToArray(); dc = new short[200];
        Engine().CompileData255(ref buf, buf.Length, ref r, ref dc);
        Assert.Equal(Enumerable.Range(0x41, 56).Concat(Enumerable.Range(0x41, 8)).Select(x => (short)x), dc.Take(64));
    }

    [Fact]
    public void Dc2RefusesNoChannelsAndNoise()
    {
        Assert.Equal(-1, new CDC2().initalize());
        Assert.True(new CDC2 { nChannelsCount = 33 }.initalize() < 0);
        var buf = Enumerable.Repeat((byte)0x55, 300).ToArray(); var dc = new short[200]; var r = TCompileResult.crCompiledSuccessfully;
        Assert.Equal(-1, Engine().CompileData3(buf, buf.Length, ref r, ref dc));
        Assert.Equal(TCompileResult.crCantCompile, r);
        // The search of the 255 form finds no header in noise either.
        int lSize = buf.Length, lsig = 0; r = TCompileResult.crCompiledSuccessfully;
        Assert.Equal(1, Engine().CompileData2554(buf, ref lSize, ref lsig, ref r));
        Assert.Equal(TCompileResult.crCantCompile, r);
    }

    // DC3: 16 FPGA header bytes 0xAA, then 4 MSP parts of 4 x 0xBB and 8 data bytes.
    static byte[] Dc3Frame(byte first, bool badMsp = false)
    {
        var l = Enumerable.Repeat((byte)0xAA, 16).ToList();
        for (int m = 0; m < 4; m++)
        {
            l.AddRange(Enumerable.Repeat((byte)(badMsp && m == 1 ? 0x11 : 0xBB), 4));
            for (int i = 0; i < 8; i++) l.Add((byte)(first + m * 8 + i));
        }
        return l.ToArray();
    }

    [Fact]
    public void Dc3DecodesFramesAcrossCalls()
    {
        var e = new CDC3(); var dc = new short[100]; var r = TCompileResult.crCantCompile;
        var all = Dc3Frame(0).Concat(Dc3Frame(100)).ToArray();
        var head = all.Take(100).ToArray(); var tail = all.Skip(100).ToArray();
        // Even MSP parts drop their first byte: 7 + 8 + 7 + 8 values a frame.
        var one = new[] { 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31 };
        Assert.Equal(1, e.CompileData(ref head, head.Length, ref r, ref dc));
        Assert.Equal(one.Select(x => (short)x), dc.Take(30));
        // The rest of the second frame completes it; each call's frames start at dc[0], 30 apart.
        Assert.Equal(0, e.CompileData(ref tail, tail.Length, ref r, ref dc));
        Assert.Equal(TCompileResult.crCompiledSuccessfully, r);
        Assert.Equal(one.Select(x => (short)(x + 100)), dc.Take(30));
        var two = Dc3Frame(0).Concat(Dc3Frame(100)).ToArray();
        Assert.Equal(0, e.CompileData(ref two, two.Length, ref r, ref dc));
        Assert.Equal(one.Select(x => (short)(x + 100)), dc.Skip(30).Take(30));
    }

    [Fact]
    public void Dc3ReportsBrokenMspPart()
    {
        var e = new CDC3(); var dc = new short[100]; var r = TCompileResult.crCantCompile;
        var buf = Dc3Frame(0, true);
        Assert.Equal(0, e.CompileData(ref buf, buf.Length, ref r, ref dc));
        Assert.Equal(TCompileResult.crCompiledWithErrors, r);
    }
}
