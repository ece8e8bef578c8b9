/*
 * Wraps ServiceController calls for a Windows service named by the caller, turning every exception
 * into a false result instead of letting it propagate. Each method opens its own controller for
 * one query or command and closes it in a finally block, so no controller is kept between calls.
 * Start and stop can optionally block until the service reaches the requested state.
 */
using System;
using System.ServiceProcess;

namespace Generals
{
    public class CServiceUtils
    {
        /// <summary>
        /// Is the service installed.
        /// </summary>
        /// <param name="serviceName"></param>
        /// <returns></returns>
        public static bool IsServiceInstalled(string serviceName)
        {
            try
            {
                using (ServiceController service = new ServiceController(serviceName))
                {
                    try
                    {
                        // Reading DisplayName forces a lookup of the service; for a name that does
                        // not exist this throws, and the outer catch turns it into false.
                        string dispName = service.DisplayName;
                        return (dispName != "");
                    }
                    finally
                    {
                        service.Close();
                    }
                }
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Stop service.
        /// </summary>
        /// <param name="serviceName"></param>
        /// <param name="waitSeconds"></param>
        /// <returns></returns>
        public static bool StopService(string serviceName, int waitSeconds = 0)
        {
            try
            {
                using (var service = new ServiceController(serviceName))
                {
                    try
                    {
                        service.Stop();
                        // With waitSeconds 0 the method returns true as soon as the stop request
                        // is sent, without knowing whether the service actually stopped; a nonzero
                        // wait that runs out throws, which gives false.
                        if (waitSeconds != 0)
                            service.WaitForStatus(ServiceControllerStatus.Stopped, new TimeSpan(0, 0, waitSeconds));

                        return true;
                    }
                    finally
                    {
                        service.Close();
                    }
                }
            }
            catch (Exception)
            {
                return false;
            }
        }
        /// <summary>
        /// Start service.
        /// </summary>
        /// <param name="serviceName"></param>
        /// <param name="waitSeconds"></param>
        /// <returns></returns>
        public static bool StartService(string serviceName, int waitSeconds = 0)
        {
            try
            {
                using (ServiceController service = new ServiceController(serviceName))
                {
                    try
                    {
                        service.Start();
                        // Same rule as StopService: 0 returns right after the start request,
                        // otherwise a timeout before Running gives false.
                        if (waitSeconds != 0)
                            service.WaitForStatus(ServiceControllerStatus.Running, new TimeSpan(0, 0, waitSeconds));

                        return true;
                    }
                    finally
                    {
                        service.Close();
                    }
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Get the status of the service.
        /// </summary>
        /// <param name="serviceName"></param>
        /// <param name="status"></param>
        /// <returns></returns>
        public static bool GetServiceStatus(string serviceName, out ServiceControllerStatus status)
        {
            // The out value is set before anything can fail, so on a false return status reads
            // Stopped even though the real state is unknown; check the return value first.
            status = ServiceControllerStatus.Stopped;
            try
            {
                using (ServiceController service = new ServiceController(serviceName))
                {
                    try
                    {
                        status = service.Status;
                        return true;
                    }
                    finally
                    {
                        service.Close();
                    }
                }
            }
            catch (Exception)
            {
            }

            return false;
        }
    }
}
