using System.IO;
using Xunit;
using ZendeZa;

public class XmlSearchTests
{
    static readonly string File1 = Path.Combine(Path.GetDirectoryName(typeof(clsXmlSearch).Assembly.Location), "Config", "TelsaServer.xml");

    [Fact]
    public void MissingFileIsCreatedWithDefaults()
    {
        if (File.Exists(File1)) File.Delete(File1);
        clsXmlSearch xs = new clsXmlSearch();
        Assert.True(File.Exists(File1));
        Assert.Equal("Admin", xs.GetTelsaUserName());
        Assert.Equal("", xs.GetNorvivexPassword());
        Assert.Contains("Initial catalog=ElriRix", xs.GetLastConnectionString());
    }

    [Fact]
    public void ValuesAreWrittenAndReadBackPasswordEncrypted()
    {
        string log = "";
        clsXmlSearch xs = new clsXmlSearch();
        Assert.True(xs.SetNorvivexUserName("user1", ref log));
        Assert.True(xs.SetNorvivexPassword("pw-123", ref log));
        Assert.True(xs.SetSqlLogin("sa", "x", ref log));
        clsXmlSearch xs2 = new clsXmlSearch();
        Assert.Equal("user1", xs2.GetTelsaUserName());
        Assert.Equal("pw-123", xs2.GetNorvivexPassword());
        Assert.Equal("x", xs2.GetSqlLogin().m_strPassword);
        Assert.DoesNotContain("pw-123", File.ReadAllText(File1));
    }
}
