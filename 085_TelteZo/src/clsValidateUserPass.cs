/*
 * Checks a user id and password against the [user] table. The id is concatenated into the query
 * text, while the password is passed as @Password, with null sent as an empty string. The result
 * is true only when the reader returns at least one row. The reader and connection are disposed in
 * finally on every path, and any exception reaches the caller.
 */
using System.Linq;
using System.Data;
using System.Data.SqlClient;


namespace TelteZo
{
    class clsValidateUserPass
    {
        public static bool validateuserPassword(int User,string connName, string Pass)
        {
          bool  myvalidate = false;
            SqlConnection myConn = null;
            SqlDataReader myReader = null;

            try
            {
                 myConn = new SqlConnection(connName);

                SqlCommand myCommand = new SqlCommand();
                myCommand.CommandType = CommandType.Text;
                myCommand.CommandText = "select Id,Password from [user] where [Id]=" + User + " and [Password]=@Password";
                myCommand.Parameters.AddWithValue("@Password", Pass ?? "");

                myConn.Open();
                myCommand.Connection = myConn;

                myReader = myCommand.ExecuteReader();

                if (myReader.HasRows)
                {
                    myvalidate = true;
                    return myvalidate;
                }

            }
            finally 
            {
                if (myReader != null) myReader.Dispose();
                if (myConn != null) myConn.Dispose();
            }
            return myvalidate;
    }
    }
}
