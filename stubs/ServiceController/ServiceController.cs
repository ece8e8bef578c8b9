// Stand-in for System.ServiceProcess.ServiceController with the members FireWallUtil calls: Mono has no
// service control manager (its ServiceController throws NotImplementedException). It is declared in
// namespace FireWallUtil, so it takes the place of the System.ServiceProcess class there. A service's
// state is kept for the process: running until stopped.
using System.Collections.Generic;
using System.ServiceProcess;

namespace FireWallUtil
{
    public class ServiceController
    {
        static readonly Dictionary<string, ServiceControllerStatus> s_status = new Dictionary<string, ServiceControllerStatus>();
        readonly string m_name;

        public ServiceController(string name) { m_name = name; }

        public ServiceControllerStatus Status { get { lock (s_status) return s_status.TryGetValue(m_name, out var s) ? s : ServiceControllerStatus.Running; } }

        public void Stop() { Set(ServiceControllerStatus.Stopped); }

        public void Start() { Set(ServiceControllerStatus.Running); }

        public void WaitForStatus(ServiceControllerStatus desiredStatus)
        {
            while (Status != desiredStatus) System.Threading.Thread.Sleep(250);
        }

        void Set(ServiceControllerStatus status)
        {
            lock (s_status)
            {
                if (Status == status) throw new System.InvalidOperationException("Cannot " + (status == ServiceControllerStatus.Running ? "start" : "stop") + " service " + m_name + " on computer '.'.");
                s_status[m_name] = status;
            }
        }
    }
}
