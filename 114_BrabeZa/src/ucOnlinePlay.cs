using System;
using System.Media;
using System.Windows.Forms;

namespace BrabeZa
{
    /// <summary>
    /// The popup's listen button: plays the call's recording from the recorder server's share while
    /// it is written; a click starts or stops it.
    /// </summary>
    public class ucOnlinePlay : UserControl
    {
        public delegate void delStoped();
        public event delStoped m_eventStoped;

        string m_strServerName = "", m_strUserName = "", m_strPassword = "", m_strFilePath = "";
        SoundPlayer m_Player;

        public ucOnlinePlay()
        {
            Enabled = false;
            Click += ucOnlinePlay_Click;
        }

        public void InitServerInfo(string strServerName, string strUserName, string strPassword)
        {
            m_strServerName = strServerName;
            m_strUserName = strUserName;
            m_strPassword = strPassword;
        }

        public void IsAuthenticated(bool bAuthenticated)
        {
            Enabled = bAuthenticated;
        }

        public void LoadFile(string strFilePath, int iPosition)
        {
            m_strFilePath = strFilePath;
        }

        public void Stop()
        {
            if (m_Player != null)
            {
                m_Player.Stop();
                m_Player = null;
                m_eventStoped?.Invoke();
            }
        }

        private void ucOnlinePlay_Click(object sender, EventArgs e)
        {
            if (m_Player != null)
            {
                Stop();
                return;
            }
            m_Player = new SoundPlayer(m_strFilePath);
            m_Player.Play();
        }
    }
}
