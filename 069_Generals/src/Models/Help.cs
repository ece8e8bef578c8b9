/*
 * Holds the operator command reference as one static string. Each entry gives a command with its
 * argument signature, padded to a shared column, followed by "--" and a description. Entries are
 * separated by Environment.NewLine; the text opens with a newline and ends with one after the last
 * entry. Environment.NewLine is the host platform's line break, so the separators differ between
 * Windows and Unix hosts.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Generals.Models
{ 
    /// <summary>
    /// A non-static class whose only member is the static CommandList field, read as
    /// Help.CommandList.
    /// </summary>
    public class Help
    {
        #region Variables
        /// <summary>
        /// Most entries take a UsbIdOrCardJumper first argument naming the device. The Start_Mips,
        /// Start_DataReady and Start_RdTimeDiff entries quote fixed ports 31000, 31001 and 31002,
        /// and the LedCommand and LogLevel entries list their numeric values, so this text must be
        /// kept in step with those codes by hand. The START_LOOPBACK entry has no NewLine of its
        /// own; its separation comes from the NewLine that opens the next piece, which must stay
        /// when editing. The LedCommand and Reset_Sync entries pad with tabs instead of spaces, so
        /// their descriptions line up only for some tab widths.
        /// </summary>
        public static string CommandList = Environment.NewLine + "Time?                                                                                                           --Returns Current Time and Server Start Time." + Environment.NewLine +
                                            "Cards?                                                                                                          --Returns Info of All Cards Attached to The Server." + Environment.NewLine +
                                            "CardRequest(string UsbIdOrCardJumper)                                                                           --Returns CardRequest Command Info in a Meaningfull Format." + Environment.NewLine +
                                            "GetDeviceInfo(string UsbIdOrCardJumper)                                                                         --Returns All Device Info As Json." + Environment.NewLine +
                                            "CardRequestDump(string UsbIdOrCardJumper)                                                                       --Return CardRequest Command Info as Byte String." + Environment.NewLine +
                                            "RdBuffChRequest(string UsbIdOrCardJumper, int BufferIndex)                                                      --Return Byte String of BuffChRequest." + Environment.NewLine +
                                            "GetPipe(string UsbIdOrCardJumper)                                                                               --Returns Pipe Count of the Device." + Environment.NewLine +
                                            "DownloadFirmware(string UsbIdOrCardJumper, string FilePath)                                                     --Download the Firmware Specified by the FilePath." + Environment.NewLine +
                                            "DownloadFirmware(string UsbIdOrCardJumper)                                                                      --Download the Default Firmware that Exists in the Server." + Environment.NewLine +
                                            "DownloadProgram(string UsbIdOrCardJumper, string FilePath, int ProgramNumber)                                   --Download the Specified FilePath.ProgramNumber is The Number Of Program." + Environment.NewLine +
                                            "StartSave_Rd1BufCard(string UsbIdOrCardJumper)                                                                  --Starts Saving Rd1 as .bin File." + Environment.NewLine +
                                            "StartSave_Rd2BufCard(string UsbIdOrCardJumper)                                                                  --Starts Saving Rd2 as .bin File." + Environment.NewLine +
                                            "StartSave_Rd3BufCard(string UsbIdOrCardJumper)                                                                  --Starts Saving Rd3 as .bin File." + Environment.NewLine +
                                            "StopSave_Rd1BufCard(string UsbIdOrCardJumper)                                                                   --Stops Saving Rd1." + Environment.NewLine +
                                            "StopSave_Rd2BufCard(string UsbIdOrCardJumper)                                                                   --Stops Saving Rd2." + Environment.NewLine +
                                            "StopSave_Rd3BufCard(string UsbIdOrCardJumper)                                                                   --Stops Saving Rd3." + Environment.NewLine +
                                            "StartSave_RdBufCh(string UsbIdOrCardJumper, int BufferIndex)                                                    --Starts Saving Specified Buffer as .bin File." + Environment.NewLine +
                                            "StopSave_RdBufCh(string UsbIdOrCardJumper, int BufferIndex)                                                     --Stops Saving Specified Buffer." + Environment.NewLine +
                                            "StartSave_RdVoiceCh(string UsbIdOrCardJumper, int BufferIndex)                                                  --Starts Saving Specified Voice Channel as .wav File." + Environment.NewLine +
                                            "StopSave_RdVoiceCh(string UsbIdOrCardJumper, int BufferIndex)                                                   --Stops Saving Specified Voice Channel." + Environment.NewLine +
                                            "StartSave_RdDataCh(string UsbIdOrCardJumper, int BufferIndex)                                                   --Starts Saving Specified Data Channel as .bin File." + Environment.NewLine +
                                            "StopSave_RdDataCh(string UsbIdOrCardJumper, int BufferIndex)                                                    --Stops Saving Specified Data Channel." + Environment.NewLine +
                                            "StartTcp_Rd1BufCard(string UsbIdOrCardJumper, int PortNumber, [SENDBYTE])                                       --Starts Sending Rd1 Data on Specified PortNumber.If SENDBYTE is Included Data Will be Sent as Bytes Otherwise Will be Sent as Hex String." + Environment.NewLine +
                                            "StartTcp_Rd2BufCard(string UsbIdOrCardJumper, int PortNumber, [SENDBYTE])                                       --Starts Sending Rd2 Data on Specified PortNumber.If SENDBYTE is Included Data Will be Sent as Bytes Otherwise Will be Sent as Hex String." + Environment.NewLine +
                                            "StartTcp_Rd3BufCard(string UsbIdOrCardJumper, int PortNumber, [SENDBYTE])                                       --Starts Sending Rd3 Data on Specified PortNumber.If SENDBYTE is Included Data Will be Sent as Bytes Otherwise Will be Sent as Hex String." + Environment.NewLine +
                                            "StopTcp_Rd1BufCard(string UsbIdOrCardJumper, int PortNumber)                                                    --Stops Sending Rd1 Data." + Environment.NewLine +
                                            "StopTcp_Rd2BufCard(string UsbIdOrCardJumper, int PortNumber)                                                    --Stops Sending Rd2 Data." + Environment.NewLine +
                                            "StopTcp_Rd3BufCard(string UsbIdOrCardJumper, int PortNumber)                                                    --Stops Sending Rd3 Data." + Environment.NewLine +
                                            "StartTcp_RdBufCh(string UsbIdOrCardJumper, int BufferIndex, int PortNumber, [SENDBYTE])                         --Starts Sending Specified Buffer Data on Specified PortNumber.If SENDBYTE is Included Data Will be Sent as Bytes Otherwise Will be Sent as Hex String." + Environment.NewLine +
                                            "StopTcp_RdBufCh(string UsbIdOrCardJumper, int BufferIndex, int PortNumber)                                      --Stops Sending Specified Buffer Data." + Environment.NewLine +
                                            "StartTcp_RdVoiceCh(string UsbIdOrCardJumper, int ChannelIndex, int PortNumber, [SENDBYTE])                      --Starts Sending Specified Voice Channel Data on Specified PortNumber.If SENDBYTE is Included Data Will be Sent as Bytes Otherwise Will be Sent as Hex String." + Environment.NewLine +
                                            "StopTcp_RdVoiceCh(string UsbIdOrCardJumper, int ChannelIndex, int PortNumber)                                   --Stops Sending Specified Voice Channel Data." + Environment.NewLine +
                                            "StartTcp_RdDataCh(string UsbIdOrCardJumper, int ChannelIndex, int PortNumber, [SENDBYTE])                       --Starts Sending Specified Data Channel Data on Specified PortNumber.If SENDBYTE is Included Data Will be Sent as Bytes Otherwise Will be Sent as Hex String." + Environment.NewLine +
                                            "StopTcp_RdDataCh(string UsbIdOrCardJumper, int ChannelIndex, int PortNumber)                                    --Stops Sending Specified Data Channel Data." + Environment.NewLine +
                                            "Start_Rd2(string UsbIdOrCardJumper)                                                                             --Starts Rd1 IO." + Environment.NewLine +
                                            "Start_Rd3(string UsbIdOrCardJumper)                                                                             --Starts Rd2 IO." + Environment.NewLine +
                                            "Stop_Rd2(string UsbIdOrCardJumper)                                                                              --Stops Rd1 IO." + Environment.NewLine +
                                            "Stop_Rd3(string UsbIdOrCardJumper)                                                                              --Stops Rd2 IO." + Environment.NewLine +
                                            "RdCtrl(string UsbIdOrCardJumper)                                                                                --Reads 64 Bytes from Control Endpoint." + Environment.NewLine +
                                            "WrCtrl(string UsbIdOrCardJumper, string Data)                                                                   --Writes the Specified Data to Control Endpoint." + Environment.NewLine +
                                            "Start_WrVoiceCh(string UsbIdOrCardJumper, int ChannelIndex, int WriteMode, string FilePath, byte HexData)       --Starts Writing on the Specified Voice Channel.WriteMode Can Have[Once, Repeat, Null, Hex] Values.If WriteMode is Hex Then HexData Should Be Set." + Environment.NewLine +
                                            "Stop_WrVoiceCh(string UsbIdOrCardJumper, int ChannelIndex)                                                      --Stops Writing on the Specified Voice Channel." + Environment.NewLine +
                                            "Start_WrDataCh(string UsbIdOrCardJumper, int ChannelIndex, int WriteMode, string FilePath, byte HexData)        --Starts Writing on the Specified Data Channel.WriteMode Can Have[Once, Repeat, Null, Hex] Values.If WriteMode is Hex Then HexData Should Be Set." + Environment.NewLine +
                                            "Stop_WrDataCh(string UsbIdOrCardJumper, int ChannelIndex)                                                       --Stops Writing on the Specified Data Channel." + Environment.NewLine +
                                            "Start_WrBufCh(string UsbIdOrCardJumper, int BufferIndex, int WriteMode, string FilePath, byte HexData)          --Starts Writing on the Specified Buffer.WriteMode Can Have [Once, Repeat, Null, Hex] Values.If WriteMode is Hex Then HexData Should Be Set." + Environment.NewLine +
                                            "Stop_WrBufCh(string UsbIdOrCardJumper, int BufferIndex)                                                         --Stops Writing on the Specified Buffer." + Environment.NewLine +
                                            "START_LOOPBACK(string UsbIdOrCardJumper)                                                                        --Starts LoopBack." +
                                            System.Environment.NewLine + "STOP_LOOPBACK(string UsbIdOrCardJumper)                                                                         --Stops LoopBack." + System.Environment.NewLine +
                                            "UsbSpeed(string UsbIdOrCardJumper)                                                                              --Returns UsbSpeed." + System.Environment.NewLine +
                                            "Start_Mips(string UsbIdOrCardJumper)                                                                            --Starts Sending Mips Data on Port 31000." + System.Environment.NewLine +
                                            "Stop_Mips(string UsbIdOrCardJumper)                                                                             --Stops Sending Mips Data." + System.Environment.NewLine +
                                            "Start_DataReady(string UsbIdOrCardJumper)                                                                       --Starts Sending DataReady Data on Port 31001." + System.Environment.NewLine +
                                            "Stop_DataReady(string UsbIdOrCardJumper)                                                                        --Stops Sending DataReady Data." + System.Environment.NewLine +
                                            "Start_RdTimeDiff(string UsbIdOrCardJumper)                                                                      --Start Sending Read Speed Data on Port 31002." + System.Environment.NewLine +
                                            "Stop_RdTimeDiff(string UsbIdOrCardJumper)                                                                       --Stops Sending  Read Speed Data." + System.Environment.NewLine +
                                            "LedCommand(string UsbIdOrCardJumper, int ChannelIndex, int LedStatus)\t\t\t\t\t\t\t\t\t\t\t--Sends LedCommand to Specified Channel.LedStatus Can Have These Values: [LedOff=0, LedGreen=1, LedGreenFastBlink=2, LedGreenSlowBlink=3, LedRed=4, LedRedFastBlink=5, LedRedSlowBlink=6, LedRedGreenBlink=7]." + System.Environment.NewLine +
                                            "Sync(string UsbIdOrCardJumper)                                                                                  --Returns Last 10 Sync Status Changes." + System.Environment.NewLine +
                                            "Reset_Sync(string UsbIdOrCardJumper)\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t--Clears Sync Status List." + System.Environment.NewLine +
                                            "LogLevel(int LogLevel)                                                                                          --Sets Log Level.[Info = 0, Error = 1, Exception = 2, Detail = 3]" + System.Environment.NewLine;
        #endregion



    }
}
