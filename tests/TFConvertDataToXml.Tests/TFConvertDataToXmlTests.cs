using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using TFConvertDataToXml;
using Xunit;

/// <summary>XML exports of a framework node's sub-tree, on the SQL Server stand-in.</summary>
public class TFConvertDataToXmlTests
{
    static readonly FrameWorkDb s_Db = new FrameWorkDb("TFConvertDataToXml");
    static readonly string s_strBook = MakeTree();

    static string Node(string strData, string strMaster, string strProperty = "", string strId = null)
    {
        return s_Db.Node(strData, strMaster, 1, strProperty, strId);
    }

    /// <summary>Book, with the property Hardcover, the relation Written By holding two writers, and the single relation Title holding one.</summary>
    static string MakeTree()
    {
        string strHard = Node("Hardcover", ""), strAuthor = Node("Written By", ""), strTitle = Node("Title", "");
        Node("", strTitle, Node("Single", "", "", "0c5d6491-c942-4173-8856-45ade25631bd"));
        string strBook = Node("Book", "");
        Node("", strBook, strHard);
        string strAuthors = Node("", strBook, strAuthor);
        Node("Tolkien", strAuthors);
        Node("Lewis", strAuthors);
        Node("Hobbit", Node("", strBook, strTitle));
        return strBook;
    }

    delegate bool delConvert(string strConnectionString, string strTFNodeId, string strXmlFilePath, ref string strLog);

    static XElement Convert(delConvert convert, string strNodeId = null)
    {
        string strLog = "", strPath = Path.Combine(Path.GetTempPath(), "tfxml" + Guid.NewGuid().ToString("N") + ".xml");
        Assert.True(convert(s_Db.m_strConn, strNodeId ?? s_strBook, strPath, ref strLog), strLog);
        return XElement.Load(strPath);
    }

    [Fact]
    public void ConvertTFDataToXmlWritesPropertiesAsAttributesAndRelationsAsElements()
    {
        XElement x = Convert(clsMain.ConvertTFDataToXml);
        Assert.Equal("true", (string)x.Attribute("Hardcover"));
        Assert.Equal(new[] { "Tolkien", "Lewis" }, x.Elements("Written_By").Select(e => (string)e.Attribute("name")));
        Assert.Equal("Hobbit", (string)x.Element("Title"));
    }

    [Fact]
    public void ConvertRawDataToXmlWritesTheWholeTreeUnderTheNode()
    {
        string strShelf = Node("Shelf", "");
        Node("Tolkien", Node("", strShelf, Node("Author", "")));
        XElement x = Convert(clsMain.ConvertRawDataToXml, strShelf);
        Assert.Equal("<Shelf><Author><Tolkien /></Author></Shelf>", x.ToString(SaveOptions.DisableFormatting));
    }
}
