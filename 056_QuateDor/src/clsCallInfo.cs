/*
 * Holds one call row's identifier and file path for the encryption worker.
 */
namespace QuateDor
{
    class clsCallInfo
    {
        public string m_strTF_Id = "";
        public string m_strPath = "";
    }
}
