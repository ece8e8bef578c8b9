/*
 * Wraps a TCP client, a data receiver and a shared packet write buffer behind one object that
 * connects to a server and sends it device commands. Start sizes the write buffer and hands that
 * same buffer to the static command sender and to the TCP client, then subscribes to connection
 * and log events. Each public Send method logs a line and forwards its arguments to
 * CClientCommandSender.CommandSender, so Start must run before any Send call. Connection callbacks
 * keep IsConnected current and re-raise the matching public events. Stop disconnects and
 * unsubscribes every handler that Start attached.
 */
namespace DaltaTia
{
    public class CNorvivexHwNetworkSdk
    {
        /// <summary>
        /// Owns the server connection. Start attaches its connection and log events and passes it
        /// both buffers; Stop detaches them all.
        /// </summary>
        private readonly Network.CTrdTCPClient _trdTcpClient = new Network.CTrdTCPClient();
        /// <summary>
        /// Gives its receive buffer to the TCP client in Start and reports incoming packets through
        /// OnDataReceived, which is routed to OnServerDataReceived.
        /// </summary>
        private readonly Network.CDataReceiver _dataReceiver = new Network.CDataReceiver();
        /// <summary>
        /// The one buffer that both the command sender and the TCP client are given in Start. Start
        /// sets its capacity to 100000 and Stop calls Done on it after the client and receiver have
        /// been shut down.
        /// </summary>
        private readonly Generals.CGenericWriteBuffer<Network.CPacket> _sendDataWriteBuffer = new Generals.CGenericWriteBuffer<Network.CPacket>();

        public CNorvivexHwNetworkSdk()
        {
        }

        public delegate void EventEngineStatus();
        public delegate void EventExtStatus(string ext);
        public delegate void EventActiveLines(System.Collections.Generic.List<string> lineNames);
        /// <summary>
        /// Carries a CLogInfo. The same event type is used for this class's own entries and for
        /// those forwarded from the TCP client and the data receiver.
        /// </summary>
        public delegate void EventLog(Generals.CLogInfo logInfo);
        /// <summary>
        /// Shared by all four connection events; the string is the server address as reported by
        /// the TCP client, not the ServerIpAddress field.
        /// </summary>
        public delegate void EventServerConnection(string serverIpAddress);

        public event EventServerConnection OnConnected;
        public event EventServerConnection OnDisconnected;
        public event EventServerConnection OnTryConnect;
        public event EventServerConnection OnConnectFailed;

        /// <summary>
        /// Receives every log entry: this class's own Log calls plus everything the TCP client and
        /// data receiver raise through DoOnLog. With no subscriber the entries are dropped.
        /// </summary>
        public event EventLog OnLog;

        /// <summary>
        /// Set true only in On_ClientConnected and false in the disconnect, try-connect and
        /// connect-failed callbacks. Because the field is volatile, each read gets the latest value
        /// any of those callbacks wrote.
        /// </summary>
        public volatile bool IsConnected;
        /// <summary>
        /// Set only by Start. ChangeServer does not update it, so after a server change it still
        /// holds the address Start was given.
        /// </summary>
        public string ServerIpAddress;

        /// <summary>
        /// Returns false only when the TCP client's Init fails, after calling Done on the client;
        /// otherwise true. logEnable is accepted but not read here.
        /// </summary>
        public bool Start(string serverIpAddress, int serverPort, bool logEnable = false)
        {
            ServerIpAddress = serverIpAddress;

            // The buffer gets its capacity before the command sender and TCP client receive it, so
            // both see a buffer that is already initialised.
            _sendDataWriteBuffer.Init(100000);
            CClientCommandSender.CommandSender.Init(_sendDataWriteBuffer);

            // The receiver is started and its handlers attached before the TCP client gets the
            // receive buffer, so packets placed there already have a consumer.
            _dataReceiver.Start();
            _dataReceiver.OnDataReceived += OnServerDataReceived;
            _dataReceiver.OnLog += DoOnLog;

            // Handlers are attached before Init, so any connection event raised from then on
            // reaches this class. Stop removes each of these five subscriptions.
            _trdTcpClient.OnTryConnect += On_ClientTryConnect;
            _trdTcpClient.OnConnected += On_ClientConnected;
            _trdTcpClient.OnDisconnected += On_ClientDisconnected;
            _trdTcpClient.OnConnectFailed += On_ClientConnectFailed;
            _trdTcpClient.OnLog += DoOnLog;
            // The client gets the shared send buffer and the receiver's buffer. This is how the
            // two are linked: the client is handed the receiver's buffer rather than the receiver
            // itself.
            if (_trdTcpClient.Init(serverIpAddress, serverPort, _sendDataWriteBuffer, _dataReceiver.GetReceiveBuffer()) == false)
            {
				_trdTcpClient.Done();
                return false;
            }
            return true;
        }

        /// <summary>
        /// Runs all shutdown steps inside one try. An exception at any step skips the steps after
        /// it and is logged at Error level instead of being thrown to the caller.
        /// </summary>
        public void Stop()
        {
            try
            {
				Log("Stopping SDK ...");

				// Disconnects before Done and before the handlers are removed, so the disconnect
				// callback can still set IsConnected to false and raise OnDisconnected.
				_trdTcpClient.DisconnectFromServer();

                _trdTcpClient.Done();
                _trdTcpClient.OnTryConnect -= On_ClientTryConnect;
                _trdTcpClient.OnConnected -= On_ClientConnected;
                _trdTcpClient.OnDisconnected -= On_ClientDisconnected;
                _trdTcpClient.OnConnectFailed -= On_ClientConnectFailed;
                _trdTcpClient.OnLog -= DoOnLog;

                // The receiver is detached from this class before it is stopped, so nothing it
                // delivers during shutdown reaches OnServerDataReceived.
                _dataReceiver.OnDataReceived -= OnServerDataReceived;
                _dataReceiver.OnLog -= DoOnLog;
                _dataReceiver.Stop(false);
                // The shared buffer is finished last, after the client and receiver that use it
                // have been told to stop.
                _sendDataWriteBuffer.Done();

				// Written after the handlers are detached. It still reaches OnLog because Log
				// calls DoOnLog directly, not through a component event.
				Log("SDK Stopped");

			}
            catch (System.Exception ex)
            {
                Log(Generals.CGeneralDef.GetExceptionMessage(ex), Generals.CLogType.LogType.Error);
            }
        }

        /// <summary>
        /// Passes the new address and port straight to the TCP client. The public events will then
        /// report the address the client supplies.
        /// </summary>
        public void ChangeServer(string serverAddress, int serverPort)
        {
            _trdTcpClient.ChangeServer(serverAddress, serverPort);
        }

        /// <summary>
        /// Builds an entry stamped with local time, with Info as the default level and a fixed
        /// sender name. It is delivered synchronously through DoOnLog.
        /// </summary>
        private void Log(string msg, Generals.CLogType.LogType logtype = Generals.CLogType.LogType.Info)
        {
            var logInfo = new Generals.CLogInfo
            {
                LogDateTime = System.DateTime.Now,
                Logtype = logtype,
                Msg = msg,
                Sender = "NorvivexHwNetworkSdk"
            };
            DoOnLog(logInfo);
        }

        /// <summary>
        /// The null-conditional invoke makes logging a no-op when nothing is subscribed. It is also
        /// attached directly as the handler for the components' OnLog events.
        /// </summary>
        private void DoOnLog(Generals.CLogInfo logInfo)
        {
            OnLog?.Invoke(logInfo);
        }

        /// <summary>
        /// Like the other three connection callbacks, it catches exceptions thrown by
        /// OnDisconnected subscribers and logs them, so they do not propagate back into the TCP
        /// client.
        /// </summary>
        private void On_ClientDisconnected(string serverIpAddress)
        {
            try
            {
                Log("Client Disconnected from " + serverIpAddress);
                // The flag is cleared before the public event is raised, so subscribers that read
                // IsConnected already see false.
                IsConnected = false;
                OnDisconnected?.Invoke(serverIpAddress);
                
            }
            catch (System.Exception ex)
            {
                Log("On_ClientDisconnected : " + Generals.CGeneralDef.GetExceptionMessage(ex),
                    Generals.CLogType.LogType.Error);
            }
        }

        private void On_ClientConnected(string serverIpAddress)
        {
            try
            {
                Log("Client Connected to " + serverIpAddress);
                // Set before OnConnected is raised, so a handler can send commands at once,
                // including SendHelpCommand and SendCardsCommand, which check the flag.
                IsConnected = true;
                OnConnected?.Invoke(serverIpAddress);
                
            }
            catch (System.Exception ex)
            {
                Log("On_ClientConnected : " + Generals.CGeneralDef.GetExceptionMessage(ex),
                    Generals.CLogType.LogType.Error);
            }
        }

        private void On_ClientTryConnect(string serverIpAddress)
        {
            try
            {
                Log("Client try connect to " + serverIpAddress);
                // A reconnect attempt counts as not connected, so the guarded commands are skipped
                // until On_ClientConnected runs.
                IsConnected = false;
                OnTryConnect?.Invoke(serverIpAddress);
            }
            catch (System.Exception ex)
            {
                Log("On_ClientTryConnect : " + Generals.CGeneralDef.GetExceptionMessage(ex),
                    Generals.CLogType.LogType.Error);
            }
        }

        private void On_ClientConnectFailed(string serverIpAddress)
        {
            try
            {
                Log("Client connect to " + serverIpAddress + " Failed");
                // A failed attempt leaves the flag false and forwards the address to
                // OnConnectFailed.
                IsConnected = false;
                OnConnectFailed?.Invoke(serverIpAddress);
            }
            catch (System.Exception ex)
            {
                Log("On_ClientConnectFailed : " + Generals.CGeneralDef.GetExceptionMessage(ex),
                    Generals.CLogType.LogType.Error);
            }
        }
        /// <summary>
        /// Only this method and SendCardsCommand return early without logging when IsConnected is
        /// false. Every other Send method logs the flag and passes the command to the sender
        /// whatever its value.
        /// </summary>
        public void SendHelpCommand()
        {
            if (false == IsConnected) return;
            Log("? Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_Hepl();
        }
        public void SendCardsCommand()
        {
            if (false == IsConnected) return;
            Log("Cards? Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_Cards();
        }
        public void SendGetServerInfo()
        {
            // Logs the current flag, for example "GetServerInfo Connected=False", and sends even
            // when disconnected.
            Log("GetServerInfo Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_GetServerInfo();
        }
        public void SendStartMainControlCommand()
        {
            Log("StartMainControl Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartMainControl();
        }
        /// <summary>
        /// The device identifier is passed through unchanged. This method and the others that take
        /// usbIdOrCardJumper do no checking on it here.
        /// </summary>
        public void SendCardRequestCommand(string usbIdOrCardJumper)
        {
            Log("CardRequest. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_CardRequest(usbIdOrCardJumper);
        }
        public void SendCardRequestDumpCommand(string usbIdOrCardJumper)
        {
            Log("CardRequestDump. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_CardRequestDump(usbIdOrCardJumper);
        }
        public void SendRdBuffChRequestCommand(string usbIdOrCardJumper, int bufferIndex)
        {
            Log("RdBuffChRequest. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_RdBuffChRequest(usbIdOrCardJumper, bufferIndex);
        }
        public void SendGetPipeCommand(string usbId)
        {
            Log("GetPipe. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_GetPip(usbId);
        }
        public void SendDownloadFirmwareCommand(string usbIdOrCardJumper, string firmwarePath)
        {
            Log("DownloadFirmware. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_DownloadFirmware(usbIdOrCardJumper, firmwarePath);
        }
        public void SendProgramDownloadCommand(string usbIdOrCardJumper, string filePath, int programNumber)
        {
            Log("DownloadProgram. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_ProgramDownload(usbIdOrCardJumper, filePath, programNumber);
        }
        public void SendGetDeviceInfoCommand(string usbIdOrCardJumper)
        {
            Log("GetDeviceInfo. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_GetDeviceInfo(usbIdOrCardJumper);
        }
        public void SendStartSaveRdBufCard(string usbIdOrCardJumper, int rdNumber)
        {
            // The index is part of the log text; for rdNumber 2 and a live connection the entry
            // reads "StartSave_Rd2BufCard. Connected=True".
            Log($"StartSave_Rd{rdNumber}BufCard. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartSaveRdBuffCard(usbIdOrCardJumper, rdNumber);
        }
        public void SendStopSaveRdBufCard(string usbIdOrCardJumper, int rdNumber)
        {
            Log($"StopSave_Rd{rdNumber}BufCard. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopSaveRdBuffCard(usbIdOrCardJumper, rdNumber);
        }
        public void SendStartSaveRdBufCh(string usbIdOrCardJumper, int bufferIndex)
        {
            Log("StartSave_RdBufCh. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartSaveRdBuffCh(usbIdOrCardJumper, bufferIndex);
        }
        public void SendStopSaveRdBufCh(string usbIdOrCardJumper, int bufferIndex)
        {
            Log("StopSave_RdBufCh. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopSaveRdBuffCh(usbIdOrCardJumper, bufferIndex);
        }

        public void SendStartSaveRdVoiceCh(string usbIdOrCardJumper, int channelIndex)
        {
            Log("StartSave_RdVoiceCh. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartSaveRdVoiceCh(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopSaveRdVoiceCh(string usbIdOrCardJumper, int channelIndex)
        {
            Log("StopSave_RdVoiceCh. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopSaveRdVoiceCh(usbIdOrCardJumper, channelIndex);
        }
        public void SendStartSaveRdDataCh(string usbIdOrCardJumper, int channelIndex)
        {
            Log("StartSave_RdDataCh. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartSaveRdDataCh(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopSaveRdDataCh(string usbIdOrCardJumper, int channelIndex)
        {
            Log("StopSave_RdDataCh. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopSaveRdDataCh(usbIdOrCardJumper, channelIndex);
        }
        public void SendStartRd(string usbIdOrCardJumper, int rdNumber)
        {
            Log($"Start_Rd{rdNumber}. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartRd(usbIdOrCardJumper, rdNumber);
        }
        public void SendStopRd(string usbIdOrCardJumper, int rdNumber)
        {
            Log($"Stop_Rd{rdNumber}. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopRd(usbIdOrCardJumper, rdNumber);
        }
        public void SendReadControlCommand(string usbIdOrCardJumper)
        {
            Log("ReadControl. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_ReadControl(usbIdOrCardJumper);
        }
        /// <summary>
        /// The control payload is extended on the right before sending. An input of "1F" becomes
        /// "1F" followed by 126 '0' characters, 128 in all. Input of 128 characters or more is
        /// passed unchanged.
        /// </summary>
        public void SendWriteControlCommand(string usbIdOrCardJumper, string data)
        {
            Log("WriteControl. Connected=" + IsConnected);
            // A null data argument throws NullReferenceException here, after the log entry has
            // already been written and before anything is sent.
            data = data.PadRight(128, '0');
            CClientCommandSender.CommandSender.SendCommand_WriteControl(usbIdOrCardJumper, data);
        }
        /// <summary>
        /// The voice, data and buffer write-start methods all log the same "StartWrite" text, so
        /// the log does not show which one was called. mode, filePath and hexData go to the sender
        /// unchanged.
        /// </summary>
        public void SendStartWriteVoiceChCommand(string usbIdOrCardJumper, int channelIndex, Generals.Models.WriteMode mode, string filePath, byte hexData)
        {
            Log("StartWrite. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartWriteVoiceCh(usbIdOrCardJumper, channelIndex, mode, filePath, hexData);
        }
        public void SendStartWriteDataChCommand(string usbIdOrCardJumper, int channelIndex, Generals.Models.WriteMode mode, string filePath, byte hexData)
        {
            Log("StartWrite. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartWriteDataCh(usbIdOrCardJumper, channelIndex, mode, filePath, hexData);
        }
        public void SendStartWriteBufChCommand(string usbIdOrCardJumper, int bufferIndex, Generals.Models.WriteMode mode, string filePath, byte hexData)
        {
            Log("StartWrite. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StartWriteBufCh(usbIdOrCardJumper, bufferIndex, mode, filePath, hexData);
        }

        /// <summary>
        /// The stop methods take only the device and index, not the mode or file used at start, and
        /// all log "StopWrite".
        /// </summary>
        public void SendStopWriteVoiceChCommand(string usbIdOrCardJumper, int channelIndex)
        {
            Log("StopWrite. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopWriteVoiceCh(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopWriteDataChCommand(string usbIdOrCardJumper, int channelIndex)
        {
            Log("StopWrite. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopWriteDataCh(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopWriteBufChCommand(string usbIdOrCardJumper, int bufferIndex)
        {
            Log("StopWrite. Connected=" + IsConnected);
            CClientCommandSender.CommandSender.SendCommand_StopWriteBufCh(usbIdOrCardJumper, bufferIndex);
        }

        /// <summary>
        /// port and sendByte are passed to the sender as given; the matching stop call takes the
        /// port as portNumber and no sendByte.
        /// </summary>
        public void SendStartTcpRdBufCard(string usbIdOrCardJumper, int rdNumber, int port, bool sendByte)
        {
            // Uses interpolation for the flag too, so rdNumber 1 while connected logs
            // "StartTcp_Rd1BuffCard. Connected=True".
            Log($"StartTcp_Rd{rdNumber}BuffCard. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartTcpRdBufCard(usbIdOrCardJumper, rdNumber, port, sendByte);
        }

        public void SendStopTcpRdBufCard(string usbIdOrCardJumper, int rdNumber, int portNumber)
        {
            Log($"StopTcp_Rd{rdNumber}BuffCard. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopTcpRdBufCard(usbIdOrCardJumper, rdNumber, portNumber);
        }
        
        public void SendStartTcpRdBufCh(string usbIdOrCardJumper, int bufferIndex, int port, bool sendByte)
        {
            Log($"StartTcpRdBufCh. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartTcpRdBufCh(usbIdOrCardJumper, bufferIndex, port, sendByte);
        }

        public void SendStopTcpRdBufCh(string usbIdOrCardJumper, int bufferIndex, int portNumber)
        {
            Log($"StopTcpRdBufCh. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopTcpRdBufCh(usbIdOrCardJumper, bufferIndex, portNumber);
        }

        public void SendStartTcpRdVoiceCh(string usbIdOrCardJumper, int channelIndex, int port, bool sendByte)
        {
            Log($"StartTcpRdVoiceCh. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartTcpRdVoiceCh(usbIdOrCardJumper, channelIndex, port, sendByte);
        }

        public void SendStopTcpRdVoiceCh(string usbIdOrCardJumper, int channelIndex, int portNumber)
        {
            Log($"StopTcpRdVoiceCh. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopTcpRdVoiceCh(usbIdOrCardJumper, channelIndex, portNumber);
        }

        public void SendStartTcpRdDataCh(string usbIdOrCardJumper, int channelIndex, int port, bool sendByte)
        {
            Log($"StartTcpRdDataCh. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartTcpRdDataCh(usbIdOrCardJumper, channelIndex, port, sendByte);
        }

        public void SendStopTcpRdDataCh(string usbIdOrCardJumper, int channelIndex, int portNumber)
        {
            Log($"StopTcpRdDataCh. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopTcpRdDataCh(usbIdOrCardJumper, channelIndex, portNumber);
        }
        
        /// <summary>
        /// The loopback start and stop calls take only the device identifier.
        /// </summary>
        public void SendStartLoopBack(string usbIdOrCardJumper)
        {
            Log($"StartLoopBack. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartLoopBack(usbIdOrCardJumper);
        }
        public void SendStopLoopBack(string usbIdOrCardJumper)
        {
            Log($"StopLoopBack. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopLoopBack(usbIdOrCardJumper);
        }

        /// <summary>
        /// Start takes a channel index but SendStopMips takes only the device. SendStartDataReady
        /// and SendStartRdTimeDiff pair with their stop methods the same way.
        /// </summary>
        public void SendStartMips(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"StartMips. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartMips(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopMips(string usbIdOrCardJumper)
        {
            Log($"StopMips. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopMips(usbIdOrCardJumper);
        }

        public void SendStartDataReady(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"StartDataReady. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartDataReady(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopDataReady(string usbIdOrCardJumper)
        {
            Log($"StopDataReady. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopDataReady(usbIdOrCardJumper);
        }

        public void SendStartRdTimeDiff(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"StartRdTime. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StartRdTimeDiff(usbIdOrCardJumper, channelIndex);
        }
        public void SendStopRdTimeDiff(string usbIdOrCardJumper)
        {
            Log($"StopRdTime. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_StopRdTimeDiff(usbIdOrCardJumper);
        }
        /// <summary>
        /// ledStatus is forwarded as a plain int; no range is checked here.
        /// </summary>
        public void SendLedCommand(string usbIdOrCardJumper, int channelIndex, int ledStatus)
        {
            Log($"LedCommand. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_LedCommand(usbIdOrCardJumper, channelIndex, ledStatus);
        }
        public void SendGetUsbSpeed(string usbIdOrCardJumper)
        {
            Log($"UsbSpeed. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_GetUsbSpeed(usbIdOrCardJumper);
        }
        /// <summary>
        /// Like SendHelpCommand, SendCardsCommand, SendGetServerInfo and
        /// SendStartMainControlCommand, it names no device, but unlike the first two it does not
        /// check the connection.
        /// </summary>
        public void SendTimeRequest()
        {
            Log($"TimeRequest. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_TimeRequest();
        }
        public void SendSyncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"SyncStatus. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_SyncStatus(usbIdOrCardJumper, channelIndex);
        }
        public void SendResetSyncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"ResetSyncStatus. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_ResetSyncStatus(usbIdOrCardJumper, channelIndex);
        }
        public void SendIncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"IncStatus. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_IncStatus(usbIdOrCardJumper, channelIndex);
        }
        public void SendResetIncStatus(string usbIdOrCardJumper, int channelIndex)
        {
            Log($"ResetIncStatus. Connected={IsConnected}");
            CClientCommandSender.CommandSender.SendCommand_ResetIncStatus(usbIdOrCardJumper, channelIndex);
        }

		/// <summary>
		/// Sends the level to the server only. This class's own Log method applies no level filter
		/// and still raises every entry.
		/// </summary>
		public void SendSetLogLevel(int logLevel)
        {
			Log($"SetLogLevel. Connected={IsConnected}");
			CClientCommandSender.CommandSender.SendCommand_SetLogLevel(logLevel);
		}

		/// <summary>
		/// Decodes the first packetSize bytes of buf as UTF-8. If packetSize exceeds the buffer
		/// length, the exception is caught and logged at Error level, not thrown back into the
		/// receiver.
		/// </summary>
		private void OnServerDataReceived(byte[] buf, int packetSize)
        {
            try
            {
                string s = System.Text.Encoding.UTF8.GetString(buf, 0, packetSize);
            }
            catch (System.Exception ex)
            {
                Log("OnServerDataReceived : " + Generals.CGeneralDef.GetExceptionMessage(ex), Generals.CLogType.LogType.Error);
            }
        }


    }
}
