/*
 * Checks whether a user id and password pair exists in the [user] table, returning true when the
 * query yields any row. An empty password matches only a row whose Password is NULL, while a
 * non-empty one is compared through a parameter. The reader and connection are disposed in the
 * finally block. Exceptions, such as a failed Open or a null Pass, are not caught and reach the
 * caller.
 */
namespace NorreMex
{
    using System.Data;
    using System.Data.SqlClient;
    using System.Runtime.CompilerServices;

    internal class clsValidateUserPass
    {
        public static bool ValidateUserPassword(string connName, int User, string Pass)
        {
            bool flag = false;
            SqlConnection connection = null;
            SqlDataReader reader = null;
            try
            {
                connection = new SqlConnection(connName);
                SqlCommand command = new SqlCommand();
                command.Connection = connection;
                command.CommandType = CommandType.Text;
                if (Pass.Length == 0)
                {
                    command.CommandText = "select Id,Password from [user] where [Id]=" + User.ToString() + " and [Password] is null";
                }
                else
                {
                    command.CommandText = "select Id,Password from [user] where [Id]=" + User.ToString() + " and [Password]=@Password";
                    command.Parameters.AddWithValue("@Password", Pass);
                }
                connection.Open();
                reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    flag = true;
                }
            }
            finally
            {
                if (reader != null)
                {
                    reader.Dispose();
                }
                if (connection != null)
                {
                    connection.Dispose();
                }
            }
            return flag;
        }
    }
}
