/*
 * Keeps one log file for each card and channel pair. The channel number is stored one-based, but
 * the file name uses the card in hex and the zero-based channel.
 */
using MSILog;
using LanriLio;

namespace BrabeZa
{
    public class clsChannelLog
    {
       
        public ulong  m_iCardNumber = 0;
        public int m_iChannelNumber = 0;
        public clsLog m_LogFile;
        public clsChannelLog( ulong iCard, int iChannel)
        {
            
            m_iCardNumber = iCard;
            m_iChannelNumber = iChannel + 1;
            m_LogFile = new clsLog("BrabeZa\\PerChannelLog\\Card" + CGeneral.ConvertToHex(iCard) + "Channel" + iChannel.ToString(),false,0);
        }
    }
}
