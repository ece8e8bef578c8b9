/*
 * Starts the application with a fixed connection string and user. Also holds the credential check
 * that the form's constructor calls before it builds its controls.
 */
using System;
using System.Windows.Forms;

namespace GarveRen
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            // Fixed connection settings and user credentials, passed straight to the form
            // constructor.
            string sCnn = "server = sqlserver; uid = sa; pwd =<db-password>; Database = ElriRix";
            int iUsr = 39955;
            string sPassword = "<user-password>";

            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            FormStoreIOTypes syst = new FormStoreIOTypes(sCnn,iUsr  ,sPassword);
            // A failed credential check closes the form inside its constructor, which disposes it
            // because no window exists yet, so the message loop runs only for a form that passed.
            if (!syst.IsDisposed)
            {
                Application.Run(syst); 
            }
        }
    }

    class clsValidateUserPass
    {
        /// <summary>
        /// Returns true only when a row in [user] matches both the ID and the password; a null
        /// password is sent as an empty string. The finally block disposes the reader, command and
        /// connection whether the query succeeds or throws, and any exception still reaches the
        /// caller.
        /// </summary>
        public static bool validateuserPassword(string connName,int User,string Pass)
        {
            bool ReturnValue = false;
            System.Data.SqlClient.SqlConnection db = null;
            System.Data.SqlClient.SqlCommand cmd = null;
            System.Data.SqlClient.SqlDataReader dr = null;
            try
            {
                db = new System.Data.SqlClient.SqlConnection(connName);
                cmd = new System.Data.SqlClient.SqlCommand();
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.CommandText = "select Id,Password from [user] where [Id]=@Id and [Password]=@Password";
                cmd.Parameters.AddWithValue("@Id", User);
                cmd.Parameters.AddWithValue("@Password", (object)Pass ?? "");
                db.Open();
                cmd.Connection = db;
                dr = cmd.ExecuteReader();
                if (dr.HasRows == true)
                {
                    ReturnValue = true;
                    return ReturnValue;
                }
            }
            finally
            {
                if (dr != null) dr.Dispose();
                if (cmd != null) cmd.Dispose();
                if (db != null) db.Dispose();
            }
            return ReturnValue;
        }
    }
}
