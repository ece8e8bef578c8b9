using System.ServiceProcess;

namespace BeltaTia
{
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
				new FaxService()
			};
			ServiceBase.Run(ServicesToRun);
        }

    }
}
