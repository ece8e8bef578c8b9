using System.ServiceProcess;

namespace TelsaServer
{
    /// <summary>
    /// Entry point that registers TelsaServer with the service control manager.
    /// </summary>
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        static void Main()
        {
            ServiceBase[] ServicesToRun;
            ServicesToRun = new ServiceBase[]
            {
                new TelsaServer()
            };
            // Blocks until the service control manager stops every listed service; fails if
            // started from a console.
            ServiceBase.Run(ServicesToRun);
        }
    }
}
