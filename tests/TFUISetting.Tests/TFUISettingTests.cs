using System;
using System.Linq;
using Xunit;

/// <summary>The setting screen on the general-setting table that the framework tree describes, on the SQL Server stand-in.</summary>
public class TFUISettingTests
{
    [Fact]
    public void CreateSettingShowsTheGeneralSettingRowsAtTheAskedSize()
    {
        FrameWorkDb db = new FrameWorkDb("TFUISetting");
        string strDbId, strId = db.DescribeTable("TF_GeneralSetting", out strDbId, "TF_Id", "strValue");
        db.Execute("update TelsaFrameWork set TF_Id='67f03aee-d8a3-40f1-917d-7109442e69d3' where TF_Id='" + strId + "';"
                + "update TelsaFrameWork set MasterPointer='67f03aee-d8a3-40f1-917d-7109442e69d3' where MasterPointer='" + strId + "'");
        db.Execute("insert into TF_GeneralSetting (TF_Id, strValue, TFPointer, Sequence) values ('" + Guid.NewGuid() + "', 'COM3', '" + Guid.NewGuid() + "', 1)");

        TFUITable.ucTable uc = new TFUISetting.clsMain(db.m_strConn).CreateSetting(Guid.NewGuid().ToString(), 300, 200);
        Assert.Equal(new System.Drawing.Size(300, 200), uc.Size);
        Assert.Equal("COM3", uc.m_dt.Rows.Cast<System.Data.DataRow>().Single()["strValue"]);
    }
}
