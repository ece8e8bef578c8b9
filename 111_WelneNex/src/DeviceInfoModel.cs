/*
 * Holds the description of one USB card, for other classes to read. It covers identity, channel
 * counts, the lists of channels and buffer channels, TCP ports, and flags that are read across
 * threads. ToString produces a single summary line for logs.
 */
using System;
using System.Collections.Generic;
using CyUSB;
using WelneNex.Models;

namespace WelneNex
{
    public class DeviceInfoModel
    {
       
        #region LocalDbProperties

        public CyUSBDevice UsbDevice { get; set; }
        public string UsbId { get; set; }
        public int CardId { get; set; }
        public string CardIdName { get; set; }
        public int ReadVoiceChannelCount { get; set; }
        public int WriteVoiceChannelCount { get; set; }
        public int ReadDataChannelCount { get; set; }
        public int WriteDataChannelCount { get; set; }

        #endregion


        #region LocalDbRelatedProperties

        /// <summary>
        /// Each list starts empty rather than null. Code such as the TCP stream can then search
        /// ReadVoiceChannelList and ReadDataChannelList without null checks.
        /// </summary>
        public List<UsbEndpointModel> EndpointList { get; set; } = new List<UsbEndpointModel>();
        public List<CVoiceChannel> ReadVoiceChannelList { get; set; } = new List<CVoiceChannel>();
        public List<CDataChannel> ReadDataChannelList { get; set; } = new List<CDataChannel>();
        public List<CVoiceChannel> WriteVoiceChannelList { get; set; } = new List<CVoiceChannel>();
        public List<CDataChannel> WriteDataChannelList { get; set; } = new List<CDataChannel>();
        public List<Generals.Models.BuffChannelModel> ReadBuffChList { get; set; } = new List<Generals.Models.BuffChannelModel>();
        public List<Generals.Models.BuffChannelModel> WriteBuffChannelList { get; set; } = new List<Generals.Models.BuffChannelModel>();

        #endregion
        #region Properties

        /// <summary>
        /// Every log line in the streaming and saving threads identifies the card by this value in
        /// hex, together with UsbId.
        /// </summary>
        public ulong CardJumper_UInt64 { get; set; }
        public int CardJumper_Int { get; set; }
        public int Rd3ChannelCount { get; set; }
        public double FwInfRdTimeDiff { get; set; }
        public double LastPacketTime { get; set; }
        public int MipsTcpPort { get; set; }
        public int DataReadyTcpPort { get; set; }
        public int RdDiffTcpPort { get; set; }

        /// <summary>
        /// Volatile gives each read the latest value written from another thread. A read followed
        /// by a write is still not atomic.
        /// </summary>
        public volatile bool HasRead1;
        public volatile bool HasRead2;
        public volatile bool HasRead3;
        public volatile bool HasWrite;
        public volatile int InfChannelIndex;
        public volatile bool SendMipsBytes;
        public volatile bool SendDataReadyBytes;
        public volatile bool SendRdTimeDiff;

        public volatile bool ProgramDownloading;

        #endregion


        #region Methods

        /// <inheritdoc />
        public override string ToString()
        {
            // The card is shown by CardIdName rather than the numeric CardId. The download count
            // is always printed as "-".
            return
                $"UInt64 Card Jumper: {CardJumper_UInt64} | Int Card Jumper: {CardJumper_Int} | CardId: {CardIdName} | ReadVoiceChannelCount: {ReadVoiceChannelCount} | WriteVoiceChannelCount: " +
                $"{WriteVoiceChannelCount} | ReadDataChannelCount: {ReadDataChannelCount} | WriteDataChannelCount: {WriteDataChannelCount} | " +
                $"HasRead1: {(HasRead1 ? "Enable" : "Disable")} | HasRead2: {(HasRead2 ? "Enable" : "Disable")} | " +
                $"HasRead3: {(HasRead3 ? "Enable" : "Disable")} | HasWrite: {(HasWrite ? "Enable" : "Disable")} | " +
                $"ProgramDownloadFileCount: -";
        }
        #endregion
    }
}
