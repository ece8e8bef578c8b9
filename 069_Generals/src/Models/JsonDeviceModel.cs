/*
 * Flat record of one device: its card jumper in two forms, USB id and card name, flags for which
 * read and write groups exist and which recordings and TCP streams are running, channel and buffer
 * lists, channel counts, and three TCP port numbers. The list properties have no initializer, so
 * each stays null until assigned.
 */
using System;
using System.Collections.Generic;

namespace Generals.Models
{
    public class JsonDeviceModel
    {
        /// <summary>
        /// The jumper appears both as UInt64 and as int; nothing in this class keeps the two in
        /// step.
        /// </summary>
        public UInt64 CardJumper_UInt64 { get; set; }
        public int Card_Jumper_Int { get; set; }
        public String UsbId { get; set; }
        public string CardName { get; set; }
        public bool HasRead1 { get; set; }
        public bool HasRead2 { get; set; }
        public bool HasRead3 { get; set; }
        public bool HasWrite { get; set; }
        public bool IsRd1Recording { get; set; }
        public bool IsRd2Recording { get; set; }
        public bool IsRd3Recording { get; set; }
        public bool IsRd1TcpStreaming { get; set; }
        public bool IsRd2TcpStreaming { get; set; }
        public bool IsRd3TcpStreaming { get; set; }
        public bool HasLoopBack { get; set; }
        public bool IsMipsStreaming { get; set; }
        public bool IsDataReadyStreaming { get; set; }
        public bool IsRdTimeStreaming { get; set; }
        /// <summary>
        /// The lists reuse JsonChannelModel, JsonEndpointModel and JsonBufferModel, so a device
        /// nests its per-channel, per-endpoint and per-buffer records.
        /// </summary>
        public List<JsonChannelModel> ReadChannelList { get; set; }
        public List<JsonChannelModel> WriteChannelList { get; set; }
        public List<JsonEndpointModel> EndpointList { get; set; }
        public List<JsonBufferModel> ReadBuffChList { get; set; }
        public List<JsonBufferModel> WriteBuffChannelList { get; set; }
        public int ReadVoiceChannelCount { get; set; }
        public int WriteVoiceChannelCount { get; set; }
        public int ReadDataChannelCount { get; set; }
        public int WriteDataChannelCount { get; set; }
        public int Rd3ChannelCount { get; set; }
        public int MipsTcpPort { get; set; }
        public int DataReadyTcpPort { get; set; }
        public int RdDiffTcpPort { get; set; }
    }
}
