/*
 * Creates the shared log before anything that writes to it, then starts a convertor with the first
 * argument as connection string, or logs an error without one.
 */
namespace NorlaTor
{
    class clsMain
    {
        public static MSILog.clsLog g_LogMng;

        static void Main(string[] args)
        {
            g_LogMng = new MSILog.clsLog("NorlaTor", false, 0);
            if (args.Length != 0)
            {
                string strConnectionString = @"" + args[0];

                clsConvertor  vClsConvertor = new clsConvertor(strConnectionString);
                // Main returns here; the started foreground thread keeps the process running.
                vClsConvertor.Start();
            }
            else
            {
                g_LogMng.AddErrorLog("Error in calling the program, arguments is not correct", 1, 3);
            }

        }
    }
}
