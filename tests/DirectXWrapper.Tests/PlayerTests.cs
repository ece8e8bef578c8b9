using System;
using DirectXWrapper;
using Xunit;

public class PlayerTests
{
    [Fact]
    public void AddStreamsBlocksAndRetunesByBacklog()
    {
        var p = new Player(16, 1, 8000, IntPtr.Zero);
        Assert.False(p.Play());
        Assert.Equal(1, p.iStart);
        Assert.Equal(7500, p.playbackBuffer.Frequency);
        int read = 0;
        foreach (var (size, freq) in new[] { (1200, 7400), (400, 7700), (500, 7850), (100, 7950) })
        {
            var block = new byte[size];
            int before = p.iStart;
            p.Add(ref block, true, ref read);
            Assert.Equal(freq, p.playbackBuffer.Frequency);
            Assert.Equal(before + size, p.iStart);
            Assert.Empty(block);
        }
    }

    [Fact]
    public void PauseKeepsBlocksUntilPlay()
    {
        var p = new Player(16, 1, 8000, IntPtr.Zero);
        p.Play();
        p.Pause();
        var block = new byte[600]; int read = 0;
        p.Add(ref block, true, ref read);
        Assert.Equal(1, p.iStart);
        Assert.Equal(600, block.Length);
        p.Play();
        p.Add(ref block, true, ref read);
        Assert.Equal(601, p.iStart);
    }
}
