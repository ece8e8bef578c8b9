/*
 * Validates credentials by querying the user table for a row matching both Id and Password, and
 * returns true if any row comes back.
 */
using System.Linq;
using System.Data;
using System.Data.SqlClient;

namespace NordaVex
{
    public class clsValidateUserPass
    {
        public static bool ValidateUserPassword(string connName, int User, string Pass)
        {
            bool Result = false;
            SqlConnection con = null;
            SqlDataReader dr = null;
            try
            {
                con = new SqlConnection(connName);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.CommandText = "select Id,Password from [user] where [Id]=@Id and [Password]=@Password";
                cmd.Parameters.AddWithValue("@Id", User);
                // A null Pass is sent as an empty string, so it matches only users whose stored
                // password is empty.
                cmd.Parameters.AddWithValue("@Password", Pass ?? "");
                con.Open();
                cmd.Connection = con;
                dr = cmd.ExecuteReader();
                if (dr.HasRows)
                {
                    Result = true;
                    return Result;
                }
            }
            finally
            {
                // The reader and the connection are disposed on the early return, the normal
                // return and any exception. Exceptions from opening the connection or running the
                // query still reach the caller.
                if (dr != null) dr.Dispose();
                if (con != null) con.Dispose();
            }
            return Result;
        }
    }
}
