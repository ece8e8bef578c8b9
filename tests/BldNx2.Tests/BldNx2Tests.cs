using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using BldNx2;
using Xunit;

public class BldNx2Tests
{
    static object Field(Form1 f, string name) =>
        typeof(Form1).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);

    // Presses Build File and answers each message box with the button whose text holds `answer`.
    static string Build(Form1 f, string answer)
    {
        string seen = null;
        using var t = new Timer { Interval = 200 };
        t.Tick += (s, e) =>
        {
            foreach (Form box in Application.OpenForms.Cast<Form>().Where(x => x.GetType().Name == "MessageBoxForm").ToList())
            {
                seen += box.Text + ";";
                var b = box.Controls.OfType<Button>().FirstOrDefault(x => x.Text.Contains(answer));
                if (b != null) b.PerformClick(); else box.Close();
            }
        };
        t.Start();
        typeof(Form1).GetMethod("BldBtn_Click", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, new object[] { f, EventArgs.Empty });
        return seen;
    }

    static string Temp(string text)
    {
        string p = Path.GetTempFileName();
        File.WriteAllText(p, text);
        return p;
    }

    [Fact]
    public void BuildWritesBothImagesLineByLine()
    {
        var f = new Form1();
        string outFile = Path.GetTempFileName();
        ((TextBox)Field(f, "FileNm512Box")).Text = Temp(":10000000A<B\n:00000001FF\n");
        ((TextBox)Field(f, "Ver512Box")).Text = "1.2";
        ((CheckBox)Field(f, "Enable2kFw")).Checked = true;
        ((TextBox)Field(f, "FileNm2KBox")).Text = Temp(":00000001FF\n");
        ((TextBox)Field(f, "Ver2KBox")).Text = "3.4";
        ((TextBox)Field(f, "FileNmNx2Box")).Text = outFile;
        File.SetAttributes(outFile, FileAttributes.ReadOnly);

        Assert.Equal("Insufficient File Permission;Success!;", Build(f, "Yes"));

        var doc = new XmlDocument();
        doc.Load(outFile);
        Assert.Equal("1.2", doc.SelectSingleNode("/NX2LP_IMAGE_DB/IMAGE_512/@version").Value);
        Assert.Equal(new[] { ":10000000A<B", ":00000001FF" },
            doc.SelectNodes("/NX2LP_IMAGE_DB/IMAGE_512/LINE").Cast<XmlNode>().Select(n => n.InnerText));
        Assert.Equal("3.4", doc.SelectSingleNode("/NX2LP_IMAGE_DB/IMAGE_2K/@version").Value);
        Assert.Single(doc.SelectNodes("/NX2LP_IMAGE_DB/IMAGE_2K/LINE"));
    }

    [Fact]
    public void UncheckedTwoKFileIsIgnoredAndMissingInputWritesNothing()
    {
        var f = new Form1();
        string outFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".nx2");
        ((TextBox)Field(f, "FileNm2KBox")).Text = "/no/such.hex";
        ((TextBox)Field(f, "FileNm512Box")).Text = "/no/such512.hex";
        ((TextBox)Field(f, "FileNmNx2Box")).Text = outFile;
        Assert.Equal("File Error;", Build(f, "OK"));
        Assert.False(File.Exists(outFile));

        ((TextBox)Field(f, "FileNm512Box")).Text = Temp(":00000001FF\n");
        Assert.Equal("Success!;", Build(f, "OK"));
        var doc = new XmlDocument();
        doc.Load(outFile);
        Assert.Null(doc.SelectSingleNode("//IMAGE_2K"));
    }
}
