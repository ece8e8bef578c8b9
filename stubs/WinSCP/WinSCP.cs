// Stand-in for the WinSCP .NET assembly (WinSCPnet.dll, which drives the WinSCP program): the members the
// project calls. The SSH work is handed on to SSH.NET: Open logs in over SSH (SCP or SFTP) with the user's
// password, GetFiles downloads over SFTP.
using System;
using System.IO;
using Renci.SshNet;

namespace WinSCP
{
    public enum Protocol { Sftp, Scp }

    public enum OverwriteMode { Overwrite }

    public class SessionOptions
    {
        public Protocol Protocol { get; set; }
        public string HostName { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
        /// <summary>SSH.NET takes any host key unless told otherwise, so this only keeps the caller's wish.</summary>
        public bool GiveUpSecurityAndAcceptAnySshHostKey { get; set; }
    }

    public class TransferOptions
    {
        public OverwriteMode OverwriteMode { get; set; }
    }

    public class TransferOperationResult
    {
        private readonly Exception m_failure;

        internal TransferOperationResult(Exception failure) { m_failure = failure; }

        public void Check()
        {
            if (m_failure != null) throw m_failure;
        }
    }

    public class Session : IDisposable
    {
        private BaseClient m_client;

        public void Open(SessionOptions sessionOptions)
        {
            if (sessionOptions.Protocol == Protocol.Scp)
                m_client = new ScpClient(sessionOptions.HostName, sessionOptions.UserName, sessionOptions.Password);
            else
                m_client = new SftpClient(sessionOptions.HostName, sessionOptions.UserName, sessionOptions.Password);
            m_client.Connect();
        }

        /// <summary>Downloads the remote file to localPath (into it, when it is a folder), overwriting, then
        /// removes the remote file when remove is set. As in WinSCP, a failed transfer does not throw here: it
        /// is kept in the result, whose Check throws it.</summary>
        public TransferOperationResult GetFiles(string remotePath, string localPath, bool remove = false, TransferOptions options = null)
        {
            SftpClient sftp = m_client as SftpClient;
            if (sftp == null) throw new InvalidOperationException("GetFiles needs an SFTP session");
            if (Directory.Exists(localPath) || localPath.EndsWith("\\") || localPath.EndsWith("/"))
                localPath = Path.Combine(localPath, Path.GetFileName(remotePath));
            try
            {
                using (FileStream fs = new FileStream(localPath, FileMode.Create))
                    sftp.DownloadFile(remotePath, fs);
                if (remove) sftp.DeleteFile(remotePath);
            }
            catch (Exception ex)
            {
                return new TransferOperationResult(ex);
            }
            return new TransferOperationResult(null);
        }

        public void Close()
        {
            if (m_client != null && m_client.IsConnected) m_client.Disconnect();
        }

        public void Dispose()
        {
            Close();
            if (m_client != null) m_client.Dispose();
        }
    }
}
