using System.IO;
using BribeVo;
using Xunit;

public partial class BribeVoTests
{
    [Fact]
    public void WriteReplacesTheFileAndReadGetsTheConnectionStringsBack()
    {
        string file = Path.GetTempFileName();
        File.WriteAllText(file, "old content");
        var config = new CXmlStruct.XmlConfigurationStruct();
        config.ConnectionString.ListAdd.Add(new CXmlStruct.XmlAddStruct { Name = "Main", ConncetionString = "server=.;database=A", ProviderName = "System.Data.SqlClient" });
        config.ConnectionString.ListAdd.Add(new CXmlStruct.XmlAddStruct { Name = "Log", ConncetionString = "server=.;database=B" });
        Assert.True(CXmlStruct.Write(file, config));

        CXmlStruct.XmlConfigurationStruct back = null;
        Assert.True(CXmlStruct.Read(file, ref back));
        Assert.Equal(2, back.ConnectionString.ListAdd.Count);
        Assert.Equal("server=.;database=A", back.ConnectionString.ListAdd[0].ConncetionString);
        Assert.Equal("System.Data.SqlClient", back.ConnectionString.ListAdd[0].ProviderName);
        Assert.Equal("Log", back.ConnectionString.ListAdd[1].Name);
    }

    [Fact]
    public void ReadTakesAnAppConfigAndFailsOnlyForAMissingFile()
    {
        string file = Path.GetTempFileName();
        File.WriteAllText(file, "<?xml version=\"1.0\"?><configuration><configSections>none</configSections><connectionStrings>" +
            "<add name=\"X\" connectionString=\"Data Source=127.0.0.1\" providerName=\"System.Data.SqlClient\" /></connectionStrings></configuration>");
        CXmlStruct.XmlConfigurationStruct config = null;
        Assert.True(CXmlStruct.Read(file, ref config));
        Assert.Equal("none", config.Sections);
        Assert.Equal("Data Source=127.0.0.1", config.ConnectionString.ListAdd[0].ConncetionString);

        Assert.False(CXmlStruct.Read(file + ".missing", ref config));
        Assert.Equal("X", config.ConnectionString.ListAdd[0].Name);
    }

    [Fact]
    public void TheStoreConfigFormSavesTheEditedConnectionString()
    {
        string file = Path.GetTempFileName();
        var config = new CXmlStruct.XmlConfigurationStruct();
        config.ConnectionString.ListAdd.Add(new CXmlStruct.XmlAddStruct { Name = "Store", ConncetionString = "Data Source=old" });
        CXmlStruct.Write(file, config);

        var f = new frmStoreNorvivexFrameConfig();
        f.LoadFile(file);
        f.dgConnections.Rows[0].Cells[1].Value = "Data Source=127.0.0.1";
        var t = new System.Windows.Forms.Timer { Interval = 200 };
        t.Tick += (s, e) => { foreach (System.Windows.Forms.Form m in System.Windows.Forms.Application.OpenForms) if (m.Modal) { m.Close(); break; } };
        t.Start();
        f.btnSave_Click(null, System.EventArgs.Empty);
        t.Stop();

        CXmlStruct.Read(file, ref config);
        Assert.Equal("Data Source=127.0.0.1", config.ConnectionString.ListAdd[0].ConncetionString);
        Assert.Equal("Store", config.ConnectionString.ListAdd[0].Name);
    }
}
