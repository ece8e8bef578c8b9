using RenraDex.Model;
using System;
using System.Drawing;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Windows.Forms;

namespace RenraDex
{
    /// <summary>
    /// Shows one stream of the service (a channel, a buffer or a card's read I/O): the service
    /// sends the A-law bytes as hex text on its dump port, each byte as two hex digits padded with
    /// spaces (Generals' ToHexStr); each frame is plotted, dumped as text
    /// and written to ShowSignal\&lt;time&gt;_&lt;name&gt;.txt.
    /// </summary>
    public class frmShowSignal : Form
    {
        private readonly ucVoiceSignalPlotter m_plotter = new ucVoiceSignalPlotter { Dock = DockStyle.Fill };
        private readonly ucVoiceSignalStreamDump m_dump = new ucVoiceSignalStreamDump { Dock = DockStyle.Bottom, Height = 250 };
        private readonly clsFileShowSignal m_file;
        private readonly string m_strServer;
        private readonly int m_iPort, m_iFrameSize;
        private volatile bool m_bRun = true;

        public frmShowSignal(string strServer, int iPort, string strName, int iFrameSize)
        {
            m_strServer = strServer;
            m_iPort = iPort;
            m_iFrameSize = iFrameSize;
            Text = strName + " - " + strServer + ":" + iPort;
            Size = new Size(700, 600);
            Controls.Add(m_plotter);
            Controls.Add(m_dump);
            m_plotter.Init(iFrameSize, ByteType.Linear);
            m_dump.IsLinear = true;
            m_file = new clsFileShowSignal("", strName.Replace(' ', '_'));
            Load += (s, e) => new Thread(Receive) { IsBackground = true }.Start();
            FormClosed += (s, e) => { m_bRun = false; m_file.Close(); };
        }

        public ucVoiceSignalPlotter Plotter { get { return m_plotter; } }

        private void Receive()
        {
            TcpClient client = null;
            // The service opens its dump port about a second after the show command.
            for (int i = 0; i < 20 && m_bRun && client == null; i++)
            {
                try { client = new TcpClient(m_strServer, m_iPort); }
                catch (SocketException) { Thread.Sleep(250); }
            }
            if (client == null) return;
            using (client)
            {
                NetworkStream stream = client.GetStream();
                byte[] buf = new byte[65536], frame = new byte[m_iFrameSize];
                string strHex = "";
                int iCount = 0, iRead;
                while (m_bRun && (iRead = stream.Read(buf, 0, buf.Length)) > 0)
                {
                    strHex += Encoding.UTF8.GetString(buf, 0, iRead).Replace(" ", "");
                    int i = 0;
                    for (; i + 1 < strHex.Length; i += 2)
                    {
                        byte b = Convert.ToByte(strHex.Substring(i, 2), 16);
                        m_file.AddItem(b.ToString("X2"));
                        m_dump.AddValue(b);
                        frame[iCount++] = b;
                        if (iCount == m_iFrameSize)
                        {
                            byte[] full = frame;
                            frame = new byte[m_iFrameSize];
                            iCount = 0;
                            BeginInvoke(new Action(() => m_plotter.AddValue(full)));
                            m_dump.PrintBytes();
                        }
                    }
                    strHex = strHex.Substring(i);
                }
            }
        }
    }
}
