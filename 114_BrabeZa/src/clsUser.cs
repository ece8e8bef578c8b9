/*
 * Holds the logged-in user's id string, numeric id and password, which clsMng keeps statically for
 * settings and extension lookups.
 */
namespace BrabeZa
{
    public class clsUser
    {
        public string m_strUserTF_Id;
        public int m_iId;
        public string m_strPassword;
        public clsUser(string strUserTF_Id, int iId, string strPass)
        {
            m_strUserTF_Id = strUserTF_Id;
            m_iId = iId;
            m_strPassword = strPass;
        }
    }
}
