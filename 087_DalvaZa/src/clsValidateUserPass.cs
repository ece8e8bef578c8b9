/*
 * Checks a numeric user id and a password against the user table and reports whether any row
 * matches.
 */
namespace DalvaZa
{
    using System.Data;
    using System.Data.SqlClient;

    internal class clsValidateUserPass
    {
        /// <summary>
        /// Opens a connection from connName and selects rows whose Id equals User and whose
        /// Password equals Pass, sending a null Pass as an empty string. Returns true when the
        /// reader has any row. Exceptions reach the caller, and the using blocks close the reader
        /// and the connection on every exit.
        /// </summary>
        public static bool ValidateUserPassword(string connName, int User, string Pass)
        {
            bool flag = false;
            try
            {
                using (SqlConnection connection = new SqlConnection(connName))
                {
                SqlCommand command = new SqlCommand {
                    Connection = connection,
                    CommandType = CommandType.Text,
                    CommandText = "select Id,Password from [user] where [Id]=" + User + " and [Password]=@Pass"
                };
                command.Parameters.AddWithValue("@Pass", Pass ?? "");
                connection.Open();
                using (SqlDataReader reader = command.ExecuteReader())
                {
                    if (reader.HasRows)
                    {
                        flag = true;
                        return flag;
                    }
                }
                }
            }
            finally
            {
            }
            return flag;
        }
    }
}
