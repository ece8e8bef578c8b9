/*
 * Installer that install tools run; InitializeComponent adds a LocalSystem, auto-start service
 * entry.
 */
using System.ComponentModel;
using System.Configuration.Install;

namespace JalvoVex
{
    [RunInstaller(true)]
    public partial class ProjectInstaller : Installer
    {
        public ProjectInstaller()
        {
            InitializeComponent();
        }
    }
}
