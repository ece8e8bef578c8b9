/*
 * Builds a sized ucTable control that shows the general-setting table filtered to one setting's
 * rows. The filter text comes from clsTFTools.GetConditionOnSetting, and the constructor's
 * connection string goes both to that helper and to each table.
 */
using TFUITable;

namespace TFUISetting
{
    public class clsMain
    {
        private clsTFTools m_TF;
        private string m_strConnectionString;
        /// <summary>
        /// Table id passed to each ucTable this class creates.
        /// </summary>
        private const string c_GeneralSettingTableId = "67f03aee-d8a3-40f1-917d-7109442e69d3";        

        public clsMain(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_TF = new clsTFTools(strConnectionString);
        }

        /// <summary>
        /// The general-setting table, limited to the rows of this setting, at the given size.
        /// </summary>
        public ucTable CreateSetting(string strSettingTF_Id, int iWidth ,int iHeight)
        {
            ucTable c = new ucTable(m_strConnectionString, new clsInput(c_GeneralSettingTableId, m_TF.GetConditionOnSetting(strSettingTF_Id)));
            c.Size = new System.Drawing.Size(iWidth, iHeight);
            return c;
        }
    }
}
