using System.ServiceProcess;

namespace JalvoVex
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        static void Main()
        {
            ServiceBase[] ServicesToRun = 
            { 
                new svrNorvivexCallCenterPhsicalLayer() 
            };
            ServiceBase.Run(ServicesToRun);
        }
    }
}
