// Stand-in for the Windows service control manager as TelraLix calls it: System.ServiceProcess.ServiceController
// (Stop, Start, WaitForStatus) and the WMI class Win32_Service through System.Management.ManagementObject (Get,
// ["StartMode"]). Mono has neither (both throw NotImplementedException). Declared in namespace TelraLix, so they take
// the place of the framework classes there without a change to Program.cs.
// A service is what mono-service runs: "<temp folder>/<Name>.service" holds its start mode (Auto, Manual, Disabled) on
// line 1 and the shell command that starts it on line 2; "<temp folder>/<Name>.lock" is mono-service's lock file with
// the process id of the running service (mono-service -l:<that file> ...). Stop sends it SIGTERM, as mono-service asks.
using System;
using System.Diagnostics;
using System.IO;
using System.ServiceProcess;
using System.Threading;

namespace TelraLix
{
    public class ServiceController
    {
        readonly string m_name;

        public ServiceController(string name) { m_name = name; }

        static string Registry(string name, string ext) { return Path.Combine(Path.GetTempPath(), name + ext); }

        int Pid()
        {
            try { return int.Parse(File.ReadAllText(Registry(m_name, ".lock")).Trim()); }
            catch { return -1; }
        }

        public ServiceControllerStatus Status
        {
            get
            {
                try { return Process.GetProcessById(Pid()).HasExited ? ServiceControllerStatus.Stopped : ServiceControllerStatus.Running; }
                catch { return ServiceControllerStatus.Stopped; }
            }
        }

        public void Stop()
        {
            if (Status != ServiceControllerStatus.Running) throw new InvalidOperationException("Cannot stop " + m_name + " service on computer '.'.");
            Process.Start("kill", Pid().ToString()).WaitForExit();
        }

        public void Start()
        {
            if (Status == ServiceControllerStatus.Running) throw new InvalidOperationException("Cannot start service " + m_name + " on computer '.'.");
            string[] lines = File.ReadAllLines(Registry(m_name, ".service"));
            Process.Start(new ProcessStartInfo("/bin/sh", "-c \"" + lines[1].Replace("\"", "\\\"") + "\"") { UseShellExecute = false });
        }

        public void WaitForStatus(ServiceControllerStatus desiredStatus)
        {
            while (Status != desiredStatus) Thread.Sleep(250);
        }

        public void WaitForStatus(ServiceControllerStatus desiredStatus, TimeSpan timeout)
        {
            DateTime end = DateTime.Now + timeout;
            while (Status != desiredStatus)
            {
                if (DateTime.Now > end) throw new System.ServiceProcess.TimeoutException("Time out has expired and the operation has not been completed.");
                Thread.Sleep(250);
            }
        }
    }

    public class ManagementObject
    {
        readonly string m_name;
        string m_startMode;

        // path: Win32_Service.Name='<Name>'
        public ManagementObject(string path) { m_name = path.Split('\'')[1]; }

        public void Get()
        {
            string file = Path.Combine(Path.GetTempPath(), m_name + ".service");
            if (!File.Exists(file)) throw new InvalidOperationException("Not found ");
            m_startMode = File.ReadAllLines(file)[0].Trim();
        }

        public object this[string propertyName]
        {
            get { return propertyName == "StartMode" ? m_startMode : null; }
        }
    }
}
