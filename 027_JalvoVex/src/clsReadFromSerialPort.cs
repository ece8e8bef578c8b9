/*
 * Reads call records from a serial port one line at a time and pushes each through decode, a
 * database insert under today's Persian date and the same broadcasts as the other readers.
 * SetSetting keeps the raw codes, maps them onto the SerialPort and starts a file reader for this
 * port's folder. OpenPort then opens the port and starts ReceiveData on a new thread. A receive
 * thread keeps running only while m_bContinu is true and m_thrReceive still names it. ClosePort
 * stops the file reader and the receive loop and closes the port.
 */
using System;
using System.IO.Ports;
using System.Threading;
using VelraTor;

namespace JalvoVex
{
    internal class clsReadFromSerialPort
    {
        /// <summary>
        /// Its folder name ends in SerialPort_ plus the port name.
        /// </summary>
        clsReadFromFile m_ReadFromFile;
        /// <summary>
        /// Raw codes as given to SetSetting; the getters return these, not the mapped SerialPort
        /// values.
        /// </summary>
        int m_iBaudRate, m_iDataBit, m_iHandShake, m_iParity, m_iStopBit, m_iDtr, m_iRts;
        SerialPort m_SerialPort = new SerialPort();
        clsMain m_CallCenterDecoderEngine;
        string m_strPhysicalLayerId = "";
        bool m_bContinu = true;
        string m_strPortName = "";
        /// <summary>
        /// The one receive thread allowed to run; ReceiveData compares the current thread with it
        /// on every turn.
        /// </summary>
        Thread m_thrReceive;

        public clsReadFromSerialPort()
        {
            m_CallCenterDecoderEngine = new clsMain(svrTelsaCallCenterPhsicalLayer.m_Log, svrTelsaCallCenterPhsicalLayer.m_strConnectionString);
        }

        /// <summary>
        /// Call while the port is closed, because SerialPort refuses a new PortName on an open
        /// port. A code outside a switch's cases leaves that SerialPort property as it was. Each
        /// call also creates a new file reader.
        /// </summary>
        public void SetSetting(string strPhysicalLayerId, string strPortName, int iBaudRate, int iDataBit, int iHandShake, int iParity,
                                                                                 int iStopBit, int iDtr, int iRts)
        {
            m_ReadFromFile = new clsReadFromFile("SerialPort", strPhysicalLayerId, strPortName);

            m_strPhysicalLayerId = strPhysicalLayerId;
            m_strPortName = strPortName;
            m_iBaudRate = iBaudRate;
            m_iDataBit = iDataBit;
            m_iHandShake = iHandShake;
            m_iParity = iParity;
            m_iStopBit = iStopBit;
            m_iDtr = iDtr;
            m_iRts = iRts;

            // Any non-zero code enables the line; only 0 disables it.
            m_SerialPort.RtsEnable = iRts != 0;
            m_SerialPort.DtrEnable = iDtr != 0;

            m_SerialPort.PortName = strPortName;
            m_SerialPort.BaudRate = iBaudRate;
            m_SerialPort.DataBits = iDataBit;
            switch (iHandShake)
            {
                case 0:
                    m_SerialPort.Handshake = Handshake.None;
                    break;
                case 1:
                    m_SerialPort.Handshake = Handshake.RequestToSend;
                    break;
                case 2:
                    m_SerialPort.Handshake = Handshake.RequestToSendXOnXOff;
                    break;
                case 3:
                    m_SerialPort.Handshake = Handshake.XOnXOff;
                    break;
            }

            switch (iParity)
            {
                case 0:
                    m_SerialPort.Parity = Parity.Even;
                    break;
                case 1:
                    m_SerialPort.Parity = Parity.Mark;
                    break;
                case 2:
                    m_SerialPort.Parity = Parity.None;
                    break;
                case 3:
                    m_SerialPort.Parity = Parity.Odd;
                    break;
                case 4:
                    m_SerialPort.Parity = Parity.Space;
                    break;
            }

            switch (iStopBit)
            {
                // Codes 0 and 1 both give one stop bit; 2 gives one and a half and 3 gives two.
                case 0:
                    m_SerialPort.StopBits = System.IO.Ports.StopBits.One;
                    break;
                case 1:
                    m_SerialPort.StopBits = System.IO.Ports.StopBits.One;
                    break;
                case 2:
                    m_SerialPort.StopBits = System.IO.Ports.StopBits.OnePointFive;
                    break;
                case 3:
                    m_SerialPort.StopBits = System.IO.Ports.StopBits.Two;
                    break;
            }
        }

        /// <summary>
        /// Returns true only when the port opened and a new receive thread started. The 1 s pause
        /// runs on every call, including each retry from ReceiveData. If the port is already open,
        /// Open throws, false is returned and m_thrReceive is left as it was.
        /// </summary>
        public bool OpenPort()
        {
            // Clearing the flag and waiting 1 s gives an earlier ReceiveData loop a chance to see
            // false before a new reader thread starts; a loop still waiting for a character then
            // stops at its next turn, as it is no longer the current reader.
            m_bContinu = false;
            Thread.Sleep(1000);
            m_bContinu = true;
            try
            {
                m_SerialPort.Open();
                svrTelsaCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Open Port " + m_SerialPort.PortName, PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);

                // Assigned before Start, so the new thread finds itself current on its first
                // check.
                m_thrReceive = new Thread(new ThreadStart(ReceiveData));
                m_thrReceive.Start();
                return true;
            }
            catch (Exception ex)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog("Open Port " + m_SerialPort.PortName + ". ex: " + ex.Message,
                                                 PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                return false;
            }
        }
        /// <summary>
        /// The flag is cleared before the port closes, so a receive thread that fails on the closed
        /// port ends its loop instead of reaching the branch that reopens the port.
        /// </summary>
        public bool ClosePort()
        {
            if (m_ReadFromFile != null)
                m_ReadFromFile.Close();
            m_bContinu = false;
            try
            {
                m_SerialPort.Close();
                svrTelsaCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Close Port " + m_SerialPort.PortName,
                                                                        PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                return true;
            }
            catch (Exception ex)
            {
                svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog("Close Port " + m_SerialPort.PortName + ". ex: " + ex.Message,
                                                     PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                return false;
            }
        }
        public bool IsOpen()
        {
            return m_SerialPort.IsOpen;
        }

        /// <summary>
        /// A stop-bit code of 0 reads back as 0 even though the port uses one stop bit.
        /// </summary>
        public string GetPortNameAsSetting()
        {
            return m_strPortName;
        }
        public int GetBaudRateAsSetting()
        {
            return m_iBaudRate;
        }
        public int GetDataBitAsSetting()
        {
            return m_iDataBit;
        }
        public int GetHandShakeAsSetting()
        {
            return m_iHandShake;
        }
        public int GetParityAsSetting()
        {
            return m_iParity;
        }
        public int GetStopBitAsSetting()
        {
            return m_iStopBit;
        }
        public int GetDtrAsSetting()
        {
            return m_iDtr;
        }
        public int GetRtsAsSetting()
        {
            return m_iRts;
        }

        /// <summary>
        /// Packs the local Persian-calendar date as year×10000 + month×100 + day: month 4 and day
        /// 10 add 410, so month and day always take two digits each.
        /// </summary>
        private int GetTodayDate()
        {
            DateTime dtNow = DateTime.Now;
            System.Globalization.PersianCalendar pc = new System.Globalization.PersianCalendar();
            return pc.GetYear(dtNow) * 10000 + pc.GetMonth(dtNow) * 100 + pc.GetDayOfMonth(dtNow);
        }

        /// <summary>
        /// ReadChar blocks until a character arrives, under SerialPort's default infinite timeout,
        /// so the flag and thread checks run only between characters.
        /// </summary>
        void ReceiveData()
        {
            string strLine = "";
            while (m_bContinu && m_thrReceive == Thread.CurrentThread)
            {
                try
                {
                    if (IsOpen())
                    {
                        int i = m_SerialPort.ReadChar();
                        strLine += ((char)i).ToString();
                        // A CR or LF ends a record only once the buffer holds more than two
                        // characters. For "AB\r\n", at \r the buffer "AB\r" has 3 and is sent as
                        // "AB"; the \n then sits alone, too short to send, and is trimmed off the
                        // front of the next record. "A\r\n" is sent at the \n.
                        if (((i == 13) || (i == 10)) && strLine.Length > 2)
                        {
                            strLine = strLine.Trim();
                            svrTelsaCallCenterPhsicalLayer.m_Log.AddSuccessfullyLog("Read data from SerialPort : " + m_strPortName + " : " + strLine,
                                                                                    PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                            clsDecodedMessage objDecodedMessage = m_CallCenterDecoderEngine.Decode(strLine.Replace("'", ":"), m_strPhysicalLayerId);
                            // The stored date is the day the line arrived, while the file reader
                            // takes it from folder names.
                            svrTelsaCallCenterPhsicalLayer.m_Database.InsertDecodedMsg(GetTodayDate(), m_strPhysicalLayerId, strLine.Replace("'", ":"),
                                                                        objDecodedMessage.m_iStatus,
                                                                        objDecodedMessage.m_iStartDate, objDecodedMessage.m_iStartTime,
                                                                        objDecodedMessage.m_strExt, objDecodedMessage.m_strCo, objDecodedMessage.m_iDirection,
                                                                        objDecodedMessage.m_strCallNumber, objDecodedMessage.m_strCallerID, objDecodedMessage.m_iRing,
                                                                        objDecodedMessage.m_iDuration, objDecodedMessage.m_bIsInternal, objDecodedMessage.m_bIsTransfer,objDecodedMessage.m_bIsNotAnswer);

                            svrTelsaCallCenterPhsicalLayer.SendDecodedMessage(m_strPhysicalLayerId, m_strPortName, objDecodedMessage);
                            // Both raw sends use the trimmed line with its apostrophes; only the
                            // decoded and stored text has them as colons.
                            svrTelsaCallCenterPhsicalLayer.m_TcpRawMessageReporter.SendMsgToAllAuthenticationClient(m_strPhysicalLayerId + "||" + strLine);
                            svrTelsaCallCenterPhsicalLayer.m_WriteToTcp.SendData(strLine);
                            strLine = "";
                        }
                    }
                    else
                    {
                        svrTelsaCallCenterPhsicalLayer.m_Log.AddReportLog("Port is closed, Try to open ...",
                                                                           PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                        // A successful reopen has started a new receive thread, so this one
                        // leaves; on failure the loop tries again, about once a second because of
                        // OpenPort's pause.
                        if (OpenPort())
                            break;
                    }
                }
                catch (Exception err)
                {
                    svrTelsaCallCenterPhsicalLayer.m_Log.AddExceptionLog(err.Message, PELRAVELLog.clsLog.REPORT, PELRAVELLog.clsLog.LEVEL_THREE);
                    // The partial line is dropped so its characters are not joined to the next
                    // record.
                    strLine = "";
                    Thread.Sleep(1000);
                }
            }
        }
    }
}
