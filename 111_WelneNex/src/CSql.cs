using System.Data.SqlClient;

namespace WelneNex
{
    /// <summary>
    /// Holds no state or behaviour.
    /// </summary>
    public class CSql
    {
        public CSql()
        {
        }
    }
}
