using System;
using System.Linq;
using DraleDor;
using Xunit;

/// <summary>Framework rows for the TFUIIDEApp and TelsaTcpManagerClient tests, written to both framework tables
/// (rows are read from TelsaFrameWork, queries run on NorvivexFrameWork).</summary>
static class Tf
{
    public static string Node(string strConn, string strData, string strMaster, int iOrder = 1, string strProperty = "", string strId = null, string strMain = "")
    {
        string strLog = "";
        strId = strId ?? Guid.NewGuid().ToString();
        foreach (string t in new[] { "TelsaFrameWork", "NorvivexFrameWork" })
            Assert.True(new clsTelsaFramWork(strConn).InsertIntoTelsaFrameWork(t, new clsTelsaFramWork.clsRow(strId, strData, strMaster, strProperty, strMain, iOrder, false, strMain.Length == 0, ""), ref strLog), strLog);
        return strId;
    }

    /// <summary>Gives strOwner the property strProperty with the values arrValues; returns their ids.</summary>
    public static string[] Property(string strConn, string strOwner, string strProperty, params string[] arrValues)
    {
        string strRow = Node(strConn, "", strOwner, 1, strProperty);
        return arrValues.Select((v, i) => Node(strConn, v, strRow, i + 1)).ToArray();
    }
}
