using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

public class TelraLixTests
{
    // An install folder holding a copy of TelraLix.exe, its staged tmp\ and the services' folder (TMPDIR).
    static string Install()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(Path.Combine(dir, "tmp"));
        Directory.CreateDirectory(Path.Combine(dir, "svc"));
        File.Copy(typeof(TelraLix.CLog).Assembly.Location, Path.Combine(dir, "TelraLix.exe"));
        return dir;
    }

    // A service that mono-service would run: writes its pid to the lock and counts its starts.
    static int Service(string dir, string name, string mode)
    {
        string svc = Path.Combine(dir, "svc", name);
        string cmd = "echo $$ > " + svc + ".lock; echo x >> " + svc + ".starts; exec sleep 60 >/dev/null 2>&1";
        File.WriteAllLines(svc + ".service", new[] { mode, cmd });
        Process.Start(new ProcessStartInfo("/bin/sh", "-c \"" + cmd + "\"") { UseShellExecute = false });
        while (!File.Exists(svc + ".lock") || File.ReadAllText(svc + ".lock").Trim() == "") System.Threading.Thread.Sleep(50);
        return int.Parse(File.ReadAllText(svc + ".lock"));
    }

    static bool Alive(int pid) { try { return !Process.GetProcessById(pid).HasExited; } catch { return false; } }

    static void Run(string dir)
    {
        var psi = new ProcessStartInfo(Path.Combine(dir, "TelraLix.exe")) { UseShellExecute = false };
        psi.EnvironmentVariables["TMPDIR"] = Path.Combine(dir, "svc");
        psi.EnvironmentVariables["MONO_IOMAP"] = "all";
        using (Process p = Process.Start(psi)) if (!p.WaitForExit(90000)) p.Kill();
    }

    [Fact]
    public void ReplacesFilesAndRestartsServicesThatAreNotDisabled()
    {
        string dir = Install();
        File.WriteAllText(Path.Combine(dir, "a.txt"), "old");
        File.WriteAllText(Path.Combine(dir, "tmp", "a.txt"), "new");
        Directory.CreateDirectory(Path.Combine(dir, "tmp", "sub"));
        File.WriteAllText(Path.Combine(dir, "tmp", "sub", "b.txt"), "b");
        int hw = Service(dir, "NorvivexHW64", "Auto");
        int server = Service(dir, "NorvivexServer", "Disabled");

        Run(dir);

        Assert.Equal("new", File.ReadAllText(Path.Combine(dir, "a.txt")));
        Assert.Equal("b", File.ReadAllText(Path.Combine(dir, "sub", "b.txt")));
        Assert.False(Directory.Exists(Path.Combine(dir, "tmp")));
        int hwNow = int.Parse(File.ReadAllText(Path.Combine(dir, "svc", "NorvivexHW64.lock")));
        Assert.False(Alive(hw));
        Assert.True(Alive(hwNow));
        Assert.Equal(2, File.ReadAllLines(Path.Combine(dir, "svc", "NorvivexHW64.starts")).Length);
        Assert.True(Alive(server));
        Assert.Single(File.ReadAllLines(Path.Combine(dir, "svc", "NorvivexServer.starts")));
        string log = File.ReadAllText(Directory.GetFiles(Path.Combine(dir, "Log"), "*.log", SearchOption.AllDirectories).Single());
        Assert.Contains("Stop NorvivexHW service.|", log);
        Assert.Contains("Start NorvivexHW service.|", log);
        Assert.Contains("Stop AltaNix service, Not found", log);
        Process.GetProcessById(hwNow).Kill();
        Process.GetProcessById(server).Kill();
    }

    // A service that dies as it starts again is logged, and the next one is started all the same.
    [Fact]
    public void ServiceThatFailsToStartDoesNotHoldUpTheNext()
    {
        string dir = Install();
        File.WriteAllText(Path.Combine(dir, "tmp", "a.txt"), "new");
        Service(dir, "NorvivexHW64", "Auto");
        Service(dir, "NorvivexServer", "Auto");
        File.WriteAllLines(Path.Combine(dir, "svc", "NorvivexHW64.service"), new[] { "Auto", "exit 1" });

        Run(dir);

        Assert.Equal(2, File.ReadAllLines(Path.Combine(dir, "svc", "NorvivexServer.starts")).Length);
        Process.GetProcessById(int.Parse(File.ReadAllText(Path.Combine(dir, "svc", "NorvivexServer.lock")))).Kill();
    }

    [Fact]
    public void LoneAltaNixXmlIsNoUpdate()
    {
        string dir = Install();
        File.WriteAllText(Path.Combine(dir, "tmp", "AltaNix.xml"), "<AltaNix />");
        int hw = Service(dir, "NorvivexHW64", "Auto");

        Run(dir);

        Assert.False(File.Exists(Path.Combine(dir, "AltaNix.xml")));
        Assert.False(Directory.Exists(Path.Combine(dir, "tmp")));
        Assert.True(Alive(hw));
        Process.GetProcessById(hw).Kill();
    }

    [Fact]
    public void MissingTmpFolderIsNoUpdate()
    {
        string dir = Install();
        Directory.Delete(Path.Combine(dir, "tmp"));
        int hw = Service(dir, "NorvivexHW64", "Auto");

        Run(dir);

        Assert.True(Alive(hw));
        Assert.Single(File.ReadAllLines(Path.Combine(dir, "svc", "NorvivexHW64.starts")));
        Process.GetProcessById(hw).Kill();
    }
}
