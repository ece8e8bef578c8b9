using TFUITable;

namespace TFUISetting
{
    public class clsMain
    {
        private clsTFTools m_TF;
        private string m_strConnectionString;
        private const string c_GeneralSettingTableId = "67f03aee-d8a3-40f1-917d-7109442e69d3";        

        /// <summary>
        /// Both the stored connection string and the tools object use the same connection.
        /// </summary>
        public clsMain(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_TF = new clsTFTools(strConnectionString);
        }

        /// <summary>
        /// Always returns null; the id and size arguments are not used.
        /// </summary>
        public ucTable CreateSetting(string strSettingTF_Id, int iWidth ,int iHeight)
        {
            return null;
        }
    }
}
