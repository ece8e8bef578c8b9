/*
 * Plain holder for a decoded licence: the machine code it is bound to, descriptive fields, and
 * module entries (id, date string, count), which clsCheck searches by case-insensitive id.
 */
namespace TFLicenceGeneralTools
{
    public class clsLicenceDS
    {
        public class clsLicenceModuleInfo
        {
            public string m_strModuleId;
            public string m_strDate;
            /// <summary>
            /// CheckLicence compares this count with the requested number; GetNumber casts it to
            /// int.
            /// </summary>
            public decimal m_iNumber;
            public clsLicenceModuleInfo(string strModuleId, string strDate, decimal iNumber)
            {
                m_strModuleId = strModuleId;
                m_strDate = strDate;
                m_iNumber = iNumber;
            }
        }
        public string m_strMachineCode;
        public string m_strDescription;
        public string m_strCompanyPersonId;
        public string m_strFactorId;
        public System.Collections.Generic.List<clsLicenceModuleInfo> m_arrModule = new System.Collections.Generic.List<clsLicenceModuleInfo>();
    }
}
