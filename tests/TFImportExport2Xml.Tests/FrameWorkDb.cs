using System;
using System.IO;
using DraleDor;
using Xunit;

/// <summary>A fresh database on the SQL Server stand-in, made from DraleDor.sql, with the framework description of one table.</summary>
public class FrameWorkDb
{
    static readonly string Server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433")
        + ";Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false;";
    public readonly string m_strName, m_strConn;
    public string m_strDbId;
    public readonly System.Collections.Generic.Dictionary<string, string> m_dicColumnId = new System.Collections.Generic.Dictionary<string, string>();

    public FrameWorkDb(string strPrefix)
    {
        string err = "";
        m_strName = strPrefix + Guid.NewGuid().ToString("N").Substring(0, 8);
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(Server, "CREATE DATABASE " + m_strName, ref err, "master"), err);
        m_strConn = Server.Replace("master", m_strName);
        string strSchema = File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(clsGeneralSetting).Assembly.Location), "DraleDor.sql"));
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, strSchema, ref err), err);
    }

    public void Execute(string strSql)
    {
        string err = "";
        Assert.True(BRADATEC.clsGeneralTools.ExecuteCommand(m_strConn, strSql, ref err), err);
    }

    public string Node(string strData, string strMaster, int iOrder, string strProperty = "", string strId = null, string strMain = "")
    {
        return Node(m_strConn, strData, strMaster, iOrder, strProperty, strId, strMain);
    }

    // One node in the framework table.
    public static string Node(string strConn, string strData, string strMaster, int iOrder = 1, string strProperty = "", string strId = null, string strMain = "")
    {
        string strLog = "";
        strId = strId ?? Guid.NewGuid().ToString();
        clsTelsaFramWork tf = new clsTelsaFramWork(strConn);
        Assert.True(tf.InsertIntoTelsaFrameWork("TelsaFrameWork", new clsTelsaFramWork.clsRow(strId, strData, strMaster, strProperty, strMain, iOrder, false, strMain.Length == 0, ""), ref strLog), strLog);
        return strId;
    }

    /// <summary>Describes this database with table strTable (int columns; the first is the key); returns the table's id.</summary>
    public string DescribeTable(string strTable, out string strDbId, params string[] arrColumns)
    {
        string strPk = "F0D888A4-968B-4027-BF47-8C28A93B1ABD", strInt = "544F23DA-ACD9-4819-9FAF-7791360A2209";
        if (m_strDbId == null)
        {
            Node("PK", "", 1, "", strPk);
            Node("int", "", 2, "", strInt);
            m_strDbId = Node(m_strName, "", 1);
            Node("", m_strDbId, 1, "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3");
        }
        strDbId = m_strDbId;
        string strTableId = Node(strTable, Node("", strDbId, 2, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"), 1);
        string strColumns = Node("", strTableId, 1, "5C49E033-53AE-4A9B-8751-A6709846E2F4");
        for (int i = 0; i < arrColumns.Length; i++)
        {
            string strColumn = m_dicColumnId[strTable + "." + arrColumns[i]] = Node(arrColumns[i], strColumns, i + 1);
            if (i == 0)
                Node("", strColumn, 1, strPk);
            Node("", strColumn, 2, strInt);
        }
        return strTableId;
    }

    /// <summary>Column strFrom (Table.Column) refers to column strTo.</summary>
    public void DescribeForeignKey(string strFrom, string strTo)
    {
        Node("", Node("", m_dicColumnId[strFrom], 3, "F140AA61-F803-404F-A88F-EFD6FED8E67F"), 1, "", null, m_dicColumnId[strTo]);
    }
}
