using System;
using System.Linq;
using DraleDor;
using Xunit;

/// <summary>Framework properties for the TFUIIDEApp and TelsaTcpManagerClient tests.</summary>
static class Tf
{
    /// <summary>Gives strOwner the property strProperty with the values arrValues; returns their ids.</summary>
    public static string[] Property(string strConn, string strOwner, string strProperty, params string[] arrValues)
    {
        string strRow = FrameWorkDb.Node(strConn, "", strOwner, 1, strProperty);
        return arrValues.Select((v, i) => FrameWorkDb.Node(strConn, v, strRow, i + 1)).ToArray();
    }
}
