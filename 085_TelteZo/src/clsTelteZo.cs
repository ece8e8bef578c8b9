/*
 * Shows the comments form without waiting for it and returns 0 straight away.
 */
using TelteZo;


namespace TelteZo
{
    public class clsTelteZo
    {
        public int Main(string sConnectionString, int iUsreID, string sPassword)
        {
            FormDynamicComments myForm = new FormDynamicComments(sConnectionString,iUsreID,sPassword);
           myForm.Show();
            return 0;
        }
    }
}
