/*
 * Turns client requests into text command strings for a device server and queues them for sending.
 * A single shared instance is exposed through a static field. Init must give it a
 * CGenericWriteBuffer<CPacket> before any SendCommand_ method runs, because each of those methods
 * builds a Text-type CPacket and pushes it onto that buffer. Commands take the form NAME(arg,
 * arg), or are a bare query ending in a question mark, with arguments inserted as plain text. No
 * method here waits for or reads a reply.
 */
using Generals;
using Generals.Models;
using LanriLio;
using static LanriLio.CXmlStructure;
using Network;
using System.Collections.Generic;


namespace DaltaTia
{
    /// <summary>
    /// Holds no state beyond the two buffer references, so one instance can issue commands for any
    /// number of cards. The card a command targets is carried only by its identifier argument.
    /// </summary>
    public class CClientCommandSender
    {
        /// <summary>
        /// Created eagerly with both buffers null. Calling a SendCommand_ method through it before
        /// the packet overload of Init throws a NullReferenceException at the Push call.
        /// </summary>
        public static CClientCommandSender CommandSender = new CClientCommandSender();
        /// <summary>
        /// Destination of every command built below. It is set by the packet overload of Init and
        /// replaced if that overload is called again.
        /// </summary>
        private CGenericWriteBuffer<CPacket> _myWriteBuffer = null;
        /// <summary>
        /// Set by the string overload of Init, separately from the packet buffer, so initializing
        /// one leaves the other unchanged.
        /// </summary>
        private CGenericWriteBuffer<string> _myWriteBufferMsg = null;

        /// <summary>
        /// The compiler picks the overload by the buffer's element type, and this overload connects
        /// the command methods to their output. A null argument is stored as is and only fails
        /// later, at the first Push.
        /// </summary>
        public void Init(CGenericWriteBuffer<CPacket> writeBuffer)
        {
            _myWriteBuffer = writeBuffer;
        }

        /// <summary>
        /// Stores the text-message buffer. Calling this overload does not make the command methods
        /// usable, since they depend only on the packet buffer.
        /// </summary>
        public void Init(CGenericWriteBuffer<string> writeBufferMsg)
        {
            _myWriteBufferMsg = writeBufferMsg;
        }

        public void SendMsgPacket(SubjectXmlDoc Subjects, int iSubjectCode, int cardValue, int indexValue, bool IsQuestion, List<CDataStructure> DataList)
        {
        }

        #region TELSA EDP V1.0 commands

        /// <summary>
        /// Sends the one-character help query "?". Like Cards?, GetServerInfo() and Time?, it takes
        /// no card identifier.
        /// </summary>
        public void SendCommand_Hepl()
        {
            CPacket packet = new CPacket("?", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_Cards()
        {
            CPacket packet = new CPacket("Cards?", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_GetServerInfo()
        {
            CPacket packet = new CPacket("GetServerInfo()", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartMainControl()
        {
            CPacket packet = new CPacket("StartMainControl()", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_CardRequest(string usbIdOrCardJumper)
        {
            // The identifier is concatenated as is: "3" gives CardRequest(3). A null or empty
            // identifier gives CardRequest(), because C# string concatenation treats null as
            // empty.
            CPacket packet = new CPacket("CardRequest(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_CardRequestDump(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("CardRequestDump(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_RdBuffChRequest(string usbIdOrCardJumper, int bufferIndex)
        {
            // No space follows the comma here, unlike most two-argument commands: id "A" and index
            // 2 give RDBUFFCHREQUEST(A,2).
            CPacket packet = new CPacket(string.Format("RDBUFFCHREQUEST({0},{1})", usbIdOrCardJumper, bufferIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_GetPip(string usbId)
        {
            CPacket packet = new CPacket("GETPIPE(" + usbId + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_DownloadFirmware(string usbIdOrCardJumper, string firmwarePath)
        {
            string packetCommand;

            // The path argument is dropped entirely when it is null or empty. Id "A" alone gives
            // DOWNLOADFIRMWARE(A), while id "A" with path p gives DOWNLOADFIRMWARE(A, p).
            if (string.IsNullOrEmpty(firmwarePath))
                packetCommand = "DOWNLOADFIRMWARE(" + usbIdOrCardJumper + ")";
            else
                packetCommand = "DOWNLOADFIRMWARE(" + usbIdOrCardJumper + ", " + firmwarePath + ")";

            CPacket packet = new CPacket(packetCommand, CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_ProgramDownload(string usbIdOrCardJumper, string filePath, int programNumber)
        {
            // Unlike the firmware command, the path slot is kept even when the path is null or
            // empty. Id "A", an empty path and program 4 give DOWNLOADPROGRAM(A, , 4).
            string packetCommand = string.Format("DOWNLOADPROGRAM({0}, {1}, {2})", usbIdOrCardJumper, filePath, programNumber);

            CPacket packet = new CPacket(packetCommand, CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_GetDeviceInfo(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("GETDEVICEINFO(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartSaveRdBuffCard(string usbIdOrCardJumper, int rdNumber)
        {
            // The RD number becomes part of the command name rather than an argument: rdNumber 2
            // and id "A" give STARTSAVE_RD2BufCard(A). Format index 0 is the number, so the
            // parameter order of the method is the reverse of the order in the text.
            CPacket packet = new CPacket(string.Format("STARTSAVE_RD{0}BufCard({1})", rdNumber, usbIdOrCardJumper), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopSaveRdBuffCard(string usbIdOrCardJumper, int rdNumber)
        {
            CPacket packet = new CPacket(string.Format("STOPSAVE_RD{0}BufCard({1})", rdNumber, usbIdOrCardJumper), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// Buffer-channel counterpart of the card-level save. Here the index is a second argument
        /// rather than part of the name, so index 2 and id "A" give STARTSAVE_RDBUFCH(A, 2).
        /// </summary>
        public void SendCommand_StartSaveRdBuffCh(string usbIdOrCardJumper, int bufferIndex)
        {
            CPacket packet = new CPacket(string.Format("STARTSAVE_RDBUFCH({0}, {1})", usbIdOrCardJumper, bufferIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopSaveRdBuffCh(string usbIdOrCardJumper, int bufferIndex)
        {
            CPacket packet = new CPacket(string.Format("STOPSAVE_RDBUFCH({0}, {1})", usbIdOrCardJumper, bufferIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// The voice and data channel save commands below share this NAME(id, index) shape and
        /// differ only in their command word.
        /// </summary>
        public void SendCommand_StartSaveRdVoiceCh(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("STARTSAVE_RDVOICECH({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopSaveRdVoiceCh(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("STOPSAVE_RDVOICECH({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartSaveRdDataCh(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("STARTSAVE_RDDATACH({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopSaveRdDataCh(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("STOPSAVE_RDDATACH({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartRd(string usbIdOrCardJumper, int rdNumber)
        {
            // Like the card-level save commands, START_RD and STOP_RD embed rdNumber in the name:
            // rdNumber 1 and id "A" give START_RD1(A).
            CPacket packet = new CPacket(string.Format("START_RD{0}({1})", rdNumber, usbIdOrCardJumper), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopRd(string usbIdOrCardJumper, int rdNumber)
        {
            CPacket packet = new CPacket(string.Format("STOP_RD{0}({1})", rdNumber, usbIdOrCardJumper), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_ReadControl(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("RDCTRL(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_WriteControl(string usbIdOrCardJumper, string data)
        {
            // The data string is appended verbatim after the identifier, so its formatting is left
            // entirely to the caller. Data "0x10" with id "A" gives WRCTRL(A, 0x10).
            CPacket packet = new CPacket("WRCTRL(" + usbIdOrCardJumper + ", " + data + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartWriteVoiceCh(string usbIdOrCardJumper, int channelIndex, WriteMode mode, string filePath, byte hexData)
        {
            // The mode is sent as its numeric enum value, and hexData uses the default byte
            // formatting, which is decimal. Id "A", channel 0, a mode whose value is 1 and hexData
            // 255 give Start_WrVoiceCh(A, 0, 1, path, 255), with 255 rather than FF.
            CPacket packet = new CPacket(string.Format("Start_WrVoiceCh({0}, {1}, {2}, {3}, {4})", usbIdOrCardJumper, channelIndex, (int)mode, filePath, hexData), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// Same five-argument layout as the voice-channel write. Only the command word and the
        /// meaning of the index differ.
        /// </summary>
        public void SendCommand_StartWriteDataCh(string usbIdOrCardJumper, int channelIndex, WriteMode mode, string filePath, byte hexData)
        {
            CPacket packet = new CPacket(string.Format("Start_WrDataCh({0}, {1}, {2}, {3}, {4})", usbIdOrCardJumper, channelIndex, (int)mode, filePath, hexData), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartWriteBufCh(string usbIdOrCardJumper, int bufferIndex, WriteMode mode, string filePath, byte hexData)
        {
            CPacket packet = new CPacket(string.Format("Start_WrBufCh({0}, {1}, {2}, {3}, {4})", usbIdOrCardJumper, bufferIndex, (int)mode, filePath, hexData), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// The stop-write commands carry only the identifier and the index. The mode, path and byte
        /// given at start are not repeated.
        /// </summary>
        public void SendCommand_StopWriteVoiceCh(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("Stop_WrVoiceCh({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopWriteDataCh(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("Stop_WrDataCh({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopWriteBufCh(string usbIdOrCardJumper, int bufferIndex)
        {
            CPacket packet = new CPacket(string.Format("Stop_WrBufCh({0}, {1})", usbIdOrCardJumper, bufferIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartTcpRdBufCard(string usbIdOrCardJumper, int rdNumber, int portNumber, bool sendByte)
        {
            CPacket packet;

            // sendByte only adds a trailing SENDBYTE token. With rdNumber 1, id "A" and port 5000,
            // true gives STARTTCP_RD1BufCard(A, 5000, SENDBYTE) and false gives
            // STARTTCP_RD1BufCard(A, 5000).
            if(sendByte)
                packet = new CPacket(string.Format("STARTTCP_RD{0}BufCard({1}, {2}, SENDBYTE)", rdNumber, usbIdOrCardJumper, portNumber), CPacket.CPacketType.Text);
            else
                packet = new CPacket(string.Format("STARTTCP_RD{0}BufCard({1}, {2})", rdNumber, usbIdOrCardJumper, portNumber), CPacket.CPacketType.Text);

            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// The matching stop repeats the RD number and the port but takes no sendByte flag, so its
        /// text is the same whichever flag the start used.
        /// </summary>
        public void SendCommand_StopTcpRdBufCard(string usbIdOrCardJumper, int rdNumber, int portNumber)
        {
            CPacket packet = new CPacket(string.Format("STOPTCP_RD{0}BufCard({1}, {2})", rdNumber, usbIdOrCardJumper, portNumber), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartTcpRdBufCh(string usbIdOrCardJumper, int bufferIndex, int portNumber, bool sendByte)
        {
            CPacket packet;

            // Same SENDBYTE rule as the card-level TCP start, but the buffer index comes before
            // the port: id "A", index 2 and port 5000 give STARTTCP_RDBUFCH(A, 2, 5000).
            if (sendByte)
                packet = new CPacket(string.Format("STARTTCP_RDBUFCH({0}, {1}, {2}, SENDBYTE)", usbIdOrCardJumper, bufferIndex, portNumber), CPacket.CPacketType.Text);
            else
                packet = new CPacket(string.Format("STARTTCP_RDBUFCH({0}, {1}, {2})", usbIdOrCardJumper, bufferIndex, portNumber), CPacket.CPacketType.Text);

            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopTcpRdBufCh(string usbIdOrCardJumper, int bufferIndex, int portNumber)
        {
            CPacket packet = new CPacket(string.Format("STOPTCP_RDBUFCH({0}, {1}, {2})", usbIdOrCardJumper, bufferIndex, portNumber), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// Voice and data channel TCP streaming follow the buffer-channel layout: identifier, then
        /// channel index, then port, with the optional SENDBYTE suffix.
        /// </summary>
        public void SendCommand_StartTcpRdVoiceCh(string usbIdOrCardJumper, int channelIndex, int portNumber, bool sendByte)
        {
            CPacket packet;

            if (sendByte)
                packet = new CPacket(string.Format("STARTTCP_RDVOICECH({0}, {1}, {2}, SENDBYTE)", usbIdOrCardJumper, channelIndex, portNumber), CPacket.CPacketType.Text);
            else
                packet = new CPacket(string.Format("STARTTCP_RDVOICECH({0}, {1}, {2})", usbIdOrCardJumper, channelIndex, portNumber), CPacket.CPacketType.Text);

            _myWriteBuffer.Push(packet);
        }

        /// <summary>
        /// The stop again echoes the port and index without the SENDBYTE choice.
        /// </summary>
        public void SendCommand_StopTcpRdVoiceCh(string usbIdOrCardJumper, int channelIndex, int portNumber)
        {
            CPacket packet = new CPacket(string.Format("STOPTCP_RDVOICECH({0}, {1}, {2})", usbIdOrCardJumper, channelIndex, portNumber), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartTcpRdDataCh(string usbIdOrCardJumper, int channelIndex, int portNumber, bool sendByte)
        {
            CPacket packet;

            if (sendByte)
                packet = new CPacket(string.Format("STARTTCP_RDDATACH({0}, {1}, {2}, SENDBYTE)", usbIdOrCardJumper, channelIndex, portNumber), CPacket.CPacketType.Text);
            else
                packet = new CPacket(string.Format("STARTTCP_RDDATACH({0}, {1}, {2})", usbIdOrCardJumper, channelIndex, portNumber), CPacket.CPacketType.Text);

            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopTcpRdDataCh(string usbIdOrCardJumper, int channelIndex, int portNumber)
        {
            CPacket packet = new CPacket(string.Format("STOPTCP_RDDATACH({0}, {1}, {2})", usbIdOrCardJumper, channelIndex, portNumber), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartLoopBack(string usbIdOrCardJumper)
        {
            // Loopback start and stop take only the identifier, so the two commands differ in
            // nothing but their command word.
            CPacket packet = new CPacket("START_LOOPBACK(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopLoopBack(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("STOP_LOOPBACK(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_GetUsbSpeed(string usbIdOrCardJumper)
        {
            // The method returns nothing, so any speed value the query yields has to be read from
            // elsewhere.
            CPacket packet = new CPacket("USBSPEED(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartMips(string usbIdOrCardJumper, int channelIndex)
        {
            // The MIPS, data-ready and time-difference start commands take a channel index, while
            // their stop commands take only the identifier.
            CPacket packet = new CPacket(string.Format("START_MIPS({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopMips(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("STOP_MIPS(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartDataReady(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("START_DATAREADY({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopDataReady(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("STOP_DATAREADY(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StartRdTimeDiff(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("START_RDTIMEDIFF({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_StopRdTimeDiff(string usbIdOrCardJumper)
        {
            CPacket packet = new CPacket("STOP_RDTIMEDIFF(" + usbIdOrCardJumper + ")", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_LedCommand(string usbIdOrCardJumper, int channelIndex, int ledStatus)
        {
            // ledStatus is sent as a plain decimal integer, and no range is checked here.
            CPacket packet = new CPacket(string.Format("LEDCOMMAND({0}, {1}, {2})", usbIdOrCardJumper, channelIndex, ledStatus), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_TimeRequest()
        {
            CPacket packet = new CPacket("Time?", CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_SyncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            // SYNC, like RDBUFFCHREQUEST, puts no space after its comma, while RESET_SYNC, INC and
            // RESET_INC use ", ". Id "A" and channel 1 give SYNC(A,1) but RESET_SYNC(A, 1).
            CPacket packet = new CPacket(string.Format("SYNC({0},{1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_ResetSyncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("RESET_SYNC({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_IncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("INC({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_ResetIncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            CPacket packet = new CPacket(string.Format("RESET_INC({0}, {1})", usbIdOrCardJumper, channelIndex), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        public void SendCommand_SetLogLevel(int logLevel)
        {
            // The level goes out as a decimal integer with no bounds check, so -1 gives
            // SETLOGLEVEL(-1).
            CPacket packet = new CPacket(string.Format("SETLOGLEVEL({0})", logLevel), CPacket.CPacketType.Text);
            _myWriteBuffer.Push(packet);
        }

        #endregion
    }
}
