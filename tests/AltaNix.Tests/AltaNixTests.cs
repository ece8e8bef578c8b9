using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Xunit;

public class AltaNixTests
{
    [Fact]
    public void ProgramListsTheFolderInAltaNixXml()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(Path.Combine(dir, "sub"));
        File.WriteAllText(Path.Combine(dir, "a.txt"), "hi");
        File.WriteAllText(Path.Combine(dir, "sub", "b.dat"), "12345");
        File.WriteAllText(Path.Combine(dir, "AltaNix.xml"), "old");
        string exe = typeof(AltaNixXml.CFileCreator).Assembly.Location;
        var p = Process.Start(new ProcessStartInfo(exe) { WorkingDirectory = dir, UseShellExecute = false, RedirectStandardInput = true, RedirectStandardOutput = true });
        p.StandardInput.WriteLine();
        string output = p.StandardOutput.ReadToEnd();
        p.WaitForExit();
        Assert.StartsWith("Xml file Create Successfully.", output);

        var files = XDocument.Load(Path.Combine(dir, "AltaNix.xml")).Root.Elements("File")
            .ToDictionary(f => (string)f.Attribute("Name"), f => (string)f.Attribute("Size"));
        Assert.Equal(2, files.Count);
        Assert.Equal("2", files["a.txt"]);
        Assert.Equal("5", files[Path.Combine("sub", "b.dat")]);
    }
}
