// Stand-in for the remote licence server that TFLicenceGeneralTools.clsTcp talks to (TCP port 1999,
// address from general setting 09763f8f-...). It serves no licence, trial or data: every line a
// client sends ("QUERY>", "NONQUERY>", "GetTrial>" ...) is answered with a refusal in the reply
// format clsTcp reads ("<kind>@<source>@<message>", sealed with the code's own cipher and its
// placeholder key). Start: mono bin/LicenceServer.exe [port]  (listens on 127.0.0.1).
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace LicenceServer
{
    public class clsLicenceServer
    {
        public const string c_strRefusal = "Error@LicenceServer@Refused: no licence is served here.";
        private TcpListener m_listener;

        public void Start(int iPort)
        {
            m_listener = new TcpListener(IPAddress.Loopback, iPort);
            m_listener.Start();
            new Thread(() =>
            {
                try
                {
                    while (true)
                    {
                        TcpClient c = m_listener.AcceptTcpClient();
                        new Thread(() => Serve(c)) { IsBackground = true }.Start();
                    }
                }
                catch (SocketException) { }
                catch (ObjectDisposedException) { }
            }) { IsBackground = true }.Start();
        }

        public void Stop()
        {
            m_listener.Stop();
        }

        private static void Serve(TcpClient c)
        {
            using (c)
            {
                StreamReader r = new StreamReader(c.GetStream(), Encoding.UTF8);
                byte[] reply = Encoding.UTF8.GetBytes(MSIEncryption.clsStringCipher.Encrypt(c_strRefusal, "YOUR_CIPHER_KEY") + "\r\n");
                try
                {
                    string strLine;
                    while ((strLine = r.ReadLine()) != null)
                        if (strLine.Length > 0 && strLine != "PACKET_FOR_CHECK_CONNECTION")
                            c.GetStream().Write(reply, 0, reply.Length);
                }
                catch (IOException) { }
            }
        }

        public static void Main(string[] args)
        {
            int iPort = args.Length > 0 ? int.Parse(args[0]) : 1999;
            new clsLicenceServer().Start(iPort);
            Console.WriteLine("Licence server stand-in on 127.0.0.1:" + iPort + " (refuses every request)");
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
