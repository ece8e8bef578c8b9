/*
 * Records one stream of a device's data into a file on a background thread. Each Start* method
 * sets DumpType, the RdNumber, BufferIndex or ChannelIndex it needs and a file name, then calls
 * Start, which initializes five readers, creates a CFileRecorder and launches ThreadBody.
 * ThreadBody polls the readers that DumpType selects, takes whole blocks or single 128-byte slots,
 * and hands each non-empty batch to the recorder until Terminated is set. Stop or Refuse sets that
 * flag, joins the thread, finishes the recording and frees the readers. AddCallRecordStruct
 * separately builds timestamped text records in an in-memory list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Generals;
using Generals.Models;
using System.Threading;
using MSILog;
using LanriLio;

namespace WelneNex
{
    /// <summary>
    /// Each instance serves one dump: the constructor builds the thread and readers, a single
    /// Start* call runs it, and Stop or Refuse ends it. A new dump needs a new instance, because a
    /// Thread object cannot be started twice.
    /// </summary>
    public class CThreadDump
    {
        /// <summary>
        /// Size in bytes of each block popped from the three Rd readers. The slot arithmetic in
        /// ThreadBody treats a block as 32 slots of 128 bytes, since 32 * 128 = 4096.
        /// </summary>
        private const int BufferSize = 4096;

        /// <summary>
        /// Created unstarted in the constructor, started at the end of Start and joined by Stop or
        /// Refuse. A second Start on the same instance makes _thread.Start throw, which Start
        /// catches and reports as ERROR.
        /// </summary>
        private readonly Thread _thread;
        /// <summary>
        /// One reader per device write buffer, obtained in the constructor, sized by Init in Start
        /// and handed back through FreeReader in Stop and Refuse. The three Rd readers deliver
        /// 4096-byte blocks to dump types 1 to 5, and ThreadBody retries a pop only while it
        /// reports QUEUE_EMPTY.
        /// </summary>
        private readonly CReadBuffer _rd1BufferReader;
        private readonly CReadBuffer _rd2BufferReader;
        private readonly CReadBuffer _rd3BufferReader;
        /// <summary>
        /// The two control readers are popped in 64-byte pieces, by dump type 7 for RdCtrl and type
        /// 8 for WrCtrl, and are initialized with Init's default arguments.
        /// </summary>
        private readonly CReadBuffer _RdCtrlBufferReader;
        private readonly CReadBuffer _WrCtrlBufferReader;
        /// <summary>
        /// Loop flag for ThreadBody, normally accessed through Terminated under _terminateLock; the
        /// voice and data channel branches assign the field directly just before returning when
        /// their channel index matches nothing.
        /// </summary>
        private bool _terminated;
        private readonly object _terminateLock = new object();

        /// <summary>
        /// Created in Start with this instance, fed by ThreadBody's WriteToFile calls, and finished
        /// by StopSave in Stop or RefusedSave in Refuse, both only after the thread has been
        /// joined.
        /// </summary>
        private CFileRecorder _fileRecorder;
        /// <summary>
        /// Set by every Start* method before it calls Start, which hands it to StartSave; the voice
        /// channel dump uses the caller's name plus .wav, the others a card-prefixed .bin name.
        /// </summary>
        private string _filePath;

        public readonly CDevice Device;
        /// <summary>
        /// Chooses both the ThreadBody branch and the Stop or Refuse message. Values as set by the
        /// Start* methods: 1 whole device, 2 one Rd stream, 3 one buffer slot, 4 voice channel, 5
        /// data channel, 7 RdCtrl, 8 WrCtrl, 9 Wr; any other value makes ThreadBody collect
        /// nothing.
        /// </summary>
        public int DumpType { get; private set; }
        /// <summary>
        /// Read by dump types 2 and 3 to pick a reader; a value other than 1, 2 or 3 matches no
        /// inner case, so those passes write nothing.
        /// </summary>
        public int RdNumber;
        /// <summary>
        /// Used only by dump type 3, together with RdNumber, to locate the 128-byte slot within
        /// each block.
        /// </summary>
        public int BufferIndex;
        /// <summary>
        /// Set from the constructor argument and replaced by StartVoiceChannelDump and
        /// StartDataChannelDump; dump types 4 and 5 look their channel up by this value on every
        /// pass.
        /// </summary>
        public int ChannelIndex;
        /// <summary>
        /// Holds the strings built by AddCallRecordStruct; this class only ever appends to it.
        /// </summary>
        private List<string> _listCallRecordStruct = new List<string>();

        /// <summary>
        /// Returns the field itself, so the caller sees later additions and any change the caller
        /// makes alters this instance's list.
        /// </summary>
        public List<string> GetCallRecordStruct()
        {
            return _listCallRecordStruct;
        }

        /// <summary>
        /// Builds one record of the form timestamp|subject|name:values|name:values and appends it.
        /// Consecutive items with the same m_strName share one name: segment with their values
        /// joined directly; a changed name starts a new segment. Example: subject S with items (A,
        /// value 1), (A, value 2), (B, value name x) gives timestamp|S|A:12|B:x. An empty list
        /// yields just timestamp|S.
        /// </summary>
        public void AddCallRecordStruct(string strSubjectName, List<CDataStructure> listData)
        {
            string strStruct = "";
            // The timestamp is laid out as yyyy/MM/dd HH:mm:ss from zero-padded local-time parts,
            // followed by a vertical bar and the subject.
            strStruct = DateTime.Now.Year.ToString("0000") + "/" + DateTime.Now.Month.ToString("00") + "/" + DateTime.Now.Day.ToString("00") + " " + DateTime.Now.Hour.ToString("00") + ":" + DateTime.Now.Minute.ToString("00") + ":" + DateTime.Now.Second.ToString("00") + "|" + strSubjectName;

            // Name of the previous item; because it starts as the empty string, a first item whose
            // m_strName is also empty gets its value appended with no bar and no name: prefix.
            string strPrivName = "";
            for (int iCounter = 0; iCounter < listData.Count; iCounter++)
            {
                // The item's value name wins when it is non-empty; otherwise its raw m_strValue is
                // used.
                var strValue = listData[iCounter].m_strValueName.Length == 0 ? listData[iCounter].m_strValue : listData[iCounter].m_strValueName;
                // A new name opens a segment with a bar and name:, while a repeat of the previous
                // name only appends the value, so names A, A, B make two segments, not three.
                if (strPrivName != listData[iCounter].m_strName)
                {
                    strStruct += "|" + listData[iCounter].m_strName + ":" + strValue;
                }
                else
                {
                    strStruct += strValue;
                }
                strPrivName = listData[iCounter].m_strName;
            }

            _listCallRecordStruct.Add(strStruct);
        }

        /// <summary>
        /// Every read and write of the loop flag goes through _terminateLock, so the value set by
        /// Stop or Refuse on the caller's thread is seen by ThreadBody on the dump thread.
        /// </summary>
        private bool  Terminated
        {
            get
            {
                lock (_terminateLock)
                {
                    return _terminated;
                }
            }
            set
            {
                lock (_terminateLock)
                {
                    _terminated = value;
                }
            }
        }

        /// <summary>
        /// Prepares but does not start a dump: creates the thread, takes a reader from each of the
        /// device's five write buffers and registers this instance with the device. Exceptions are
        /// logged rather than rethrown, so the caller still receives an object whose later fields
        /// may be unset.
        /// </summary>
        public CThreadDump(CDevice device, int iChannelIndex)
        {
            try
            {
                // ThreadBody is bound here but only runs once Start calls _thread.Start.
                _thread = new Thread(ThreadBody) { Name = "CTreadDump" };
                Device = device;

                _rd1BufferReader = new CReadBuffer();
                // The reader kept is the one the device's buffer creates; that same instance goes
                // back through the matching FreeReader in Stop and Refuse.
                _rd1BufferReader = Device.Rd1WriteBuffer.CreateReader();

                _rd2BufferReader = new CReadBuffer();
                _rd2BufferReader = Device.Rd2WriteBuffer.CreateReader();

                _rd3BufferReader = new CReadBuffer();
                _rd3BufferReader = Device.Rd3WriteBuffer.CreateReader();

                _RdCtrlBufferReader = new CReadBuffer();
                _RdCtrlBufferReader = Device.RdCtrlWriteBuffer.CreateReader();

                _WrCtrlBufferReader = new CReadBuffer();
                _WrCtrlBufferReader = Device.WrCtrlWriteBuffer.CreateReader();

                // Default channel for dump types 4 and 5; the channel-specific Start methods
                // overwrite it.
                ChannelIndex = iChannelIndex;

                // Registration runs last, so the device only learns of this dump after all five
                // readers were obtained without an exception.
                device.AddDumpThreadToList(this);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
            }
        }

        /// <summary>
        /// Shared start sequence; the caller must already have set DumpType, _filePath and any
        /// index fields. Steps run in a fixed order, each logged on success: initialize the
        /// readers, call TimeBeginPeriod, create the recorder and call StartSave, then start the
        /// thread. saveFileType and voiceChannelType go straight to StartSave; every caller passes
        /// 0 and 1 except the voice channel dump.
        /// </summary>
        private CallResult Start(int saveFileType, int voiceChannelType)
        {
            try
            {
                // The three Rd readers get the same explicit size argument; the two control
                // readers use Init's defaults.
                _rd1BufferReader.Init(761856);
                CMainControl.AddReportLog("_rd1BufferReader.Init(761856); is ok",1);
                _rd2BufferReader.Init(761856);
                CMainControl.AddReportLog("_rd2BufferReader.Init(761856); is ok",1);
                _rd3BufferReader.Init(761856);
                CMainControl.AddReportLog("_rd3BufferReader.Init(761856); is ok",1);
                _RdCtrlBufferReader.Init();
                CMainControl.AddReportLog("_RdCtrlBufferReader.Init(); is ok",1);
                _WrCtrlBufferReader.Init();
                CMainControl.AddReportLog(" _WrCtrlBufferReader.Init(); is ok",1);
                // Runs before the thread starts, so whatever it configures is already in place for
                // the 2, 5 and 20 ms sleeps in ThreadBody.
                WinApi.TimeBeginPeriod(4);
                CMainControl.AddReportLog("WinApi.TimeBeginPeriod(4); is ok",1);
                // The recorder must exist and StartSave must have run before the thread starts,
                // because ThreadBody's first non-empty batch goes straight to WriteToFile.
                _fileRecorder = new CFileRecorder(this);
                CMainControl.AddReportLog("_fileRecorder = new CFileRecorder(this); is ok",1);
                _fileRecorder.StartSave(_filePath, saveFileType, voiceChannelType);
                CMainControl.AddReportLog("_fileRecorder.StartSave(_filePath, saveFileType, voiceChannelType); is ok",1);
                // Started last, after DumpType and the index fields are fixed, so the dump thread
                // reads settled values from its first pass.
                _thread.Start();
                CMainControl.AddReportLog("_thread.Start(); is ok",1);
                return CallResult.SUCESS;
            }
            catch (Exception ex)
            {
                // Any failing step skips the rest, so an exception before the thread start leaves
                // the thread unstarted while readers initialized earlier stay as they are.
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Whole-device dump (type 1): ThreadBody concatenates one block from each Rd reader per
        /// pass into a .bin file. Unlike the other Start* methods, it returns ERROR straight away
        /// when Start fails, without a separate error log line.
        /// </summary>
        public CallResult StartDeviceDump()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Device Dump Starting",1);
                DumpType = 1;
                // File name is card-, the card id in hex, a dash-separated date and time, and
                // .bin; the other .bin dumps insert a tag such as -rd-2 or -WrCtrl before the
                // date.
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                if (Start(0, 1) != CallResult.SUCESS)
                {
                    return CallResult.ERROR;
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Device Dump Started Successfully",1);

                return CallResult.SUCESS;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// RdCtrl dump (type 7): ThreadBody writes each 64-byte piece popped from the RdCtrl
        /// reader. The Start result is passed back to the caller unchanged.
        /// </summary>
        public CallResult StartRdCtrlDump()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - RdCtrl Dump Starting", 1);
                DumpType = 7;
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-RdCtrl-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                var result = Start(0, 1);
                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - RdCtrl Dump Failed To Start",1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - RdCtrl Dump Started Successfully",1);
                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// WrCtrl dump (type 8), built the same way as the RdCtrl dump but reading the WrCtrl
        /// reader.
        /// </summary>
        public CallResult StartWrCtrlDump()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - WrCtrl Dump Starting", 1);
                DumpType = 8;
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-WrCtrl-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                var result = Start(0, 1);
                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - WrCtrl Dump Failed To Start",1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - WrCtrl Dump Started Successfully",1);
                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Wr dump (type 9): instead of a reader, ThreadBody pulls buffers from the device's write
        /// job through ReadToSave.
        /// </summary>
        public CallResult StartWrDump()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Wr Dump Starting", 1);
                DumpType = 9;
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-Wr-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                var result = Start(0, 1);
                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Wr Dump Failed To Start", 1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Wr Dump Started Successfully", 1);
                // Saving on the write job is switched on after Start, whatever Start returned;
                // Stop and Refuse switch it off again in their type 9 branch.
                Device.m_writeJob.ActiceSave(true);
                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Single Rd stream dump (type 2): every non-empty block from reader 1, 2 or 3, chosen by
        /// rdNumber, is written whole. rdNumber is not range-checked here; outside 1 to 3 the
        /// thread runs but writes nothing.
        /// </summary>
        public CallResult StartRdDump(int rdNumber)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Rd" + rdNumber + " Dump Starting",1);
                DumpType = 2;
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-rd-" + rdNumber + "-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                RdNumber = rdNumber;
                var result = Start(0, 1);
                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Rd" + rdNumber + " Dump Failed To Start",1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Rd" + rdNumber + " Dump Started Successfully",1);

                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Single slot dump (type 3): writes only one 128-byte slot from each block of Rd stream
        /// rdNumber. Both numbers are stored as given; ThreadBody derives the slot as bufferIndex -
        /// (rdNumber - 1) * 32, so the pair must put it in 0..31.
        /// </summary>
        public CallResult StartBufferDump(int rdNumber, int bufferIndex)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Buffer" + bufferIndex + " Dump Starting",1);
                DumpType = 3;
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-rd-" + rdNumber + "-buffer-" + bufferIndex + "-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                RdNumber = rdNumber;
                BufferIndex = bufferIndex;
                var result = Start(0, 1);
                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Buffer" + bufferIndex + " Dump Failed To Strat",1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Buffer" + bufferIndex + " Dump Started Successfully",1);
                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Voice channel dump (type 4) into strGuidFileName plus .wav, the only dump that passes
        /// save type 1 to StartSave. The channel's ChannelType picks the last argument: 1 when
        /// ChannelType is 1, 2 for any other type.
        /// </summary>
        public CallResult StartVoiceChannelDump(int channelIndex, string strGuidFileName)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - VoiceChannel" + channelIndex + " Dump Starting",1);
                DumpType = 4;
                ChannelIndex = channelIndex;
                _filePath = strGuidFileName + ".wav";

                // If no voice channel has this index, voiceChannel is null and reading ChannelType
                // throws; the catch then returns ERROR before Start has run.
                var voiceChannel = Device.DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == ChannelIndex);
                var result = Start(1, voiceChannel.ChannelType == 1 ? 1 : 2);

                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - VoiceChannel" + channelIndex + " Dump Failed To Start",1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - VoiceChannel" + channelIndex + " Dump Started Successfully",1);

                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("StartVoiceChannelDump - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Data channel dump (type 5): writes the data channel's 128-byte slot from each block of
        /// the Rd stream that GetRdNumber reports for its buffer index.
        /// </summary>
        public CallResult StartDataChannelDump(int channelIndex)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - DataChannel" + channelIndex + " Dump Starting",1);
                DumpType = 5;
                ChannelIndex = channelIndex;
                _filePath = "card-" + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + "-data-channel-" + channelIndex + "-" + DateTimeService.GetFullDashedDateTime() + ".bin";
                var result = Start(0, 1);
                if (result != CallResult.SUCESS)
                {
                    CMainControl.AddErrorLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - DataChannel" + channelIndex + " Dump Failed To Start",1);
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - DataChannel" + channelIndex + " Dump Started Successfully",1);

                return result;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("StartDataChannelDump - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Dump thread loop. Each pass clears the batch, fills it from the source DumpType selects,
        /// writes it if non-empty, then sleeps 2 ms and 5 ms. A branch that finds its queue empty
        /// sleeps 20 ms and uses continue, which skips the write and both short sleeps. An
        /// exception ends the thread after logging; the recorder is only finished later by Stop or
        /// Refuse.
        /// </summary>
        public void ThreadBody()
        {
            // One list reused for every pass; it is cleared at the top so a batch never carries
            // bytes from the previous pass.
            List<byte> listBytes = new List<byte>();

            while (!Terminated)
            {
                try
                {
                    listBytes.Clear();

                    // A fresh 4096-byte block each pass; Pop fills it by ref, and the slot
                    // branches copy from it before any further pop overwrites it.
                    byte[] buffer = new byte[BufferSize];

                    switch (DumpType)
                    {
                        #region Dump
                        // Whole-device branch: pops one block from each Rd reader, and for every
                        // stream the device reports through HasRead1, HasRead2 or HasRead3 it
                        // retries every 20 ms until that stream has data or the dump is
                        // terminated.
                        case 1:
                            {
                                byte[] buffer2 = new byte[BufferSize];
                                byte[] buffer3 = new byte[BufferSize];
                                int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                int status2 = _rd2BufferReader.Pop(ref buffer2, BufferSize);
                                int status3 = _rd3BufferReader.Pop(ref buffer3, BufferSize);

                                // Waiting happens stream by stream: streams 2 and 3 are only
                                // retried after stream 1 has data, and a stream the device does
                                // not report is popped once and never waited for.
                                while (Device.DeviceInfo.HasRead1 && status1 == CWriteBuffer.QUEUE_EMPTY && !Terminated)
                                {
                                    CMainControl.AddReportLog("In thread dump (save file) -> Read1 is empty, Sleep for 20 second",1);
                                    Thread.Sleep(20);
                                    status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                }
                                while (Device.DeviceInfo.HasRead2 && status2 == CWriteBuffer.QUEUE_EMPTY && !Terminated)
                                {
                                    CMainControl.AddReportLog("In thread dump (save file) -> Read2 is empty, Sleep for 20 second",1);
                                    Thread.Sleep(20);
                                    status2 = _rd2BufferReader.Pop(ref buffer2, BufferSize);
                                }

                                while (Device.DeviceInfo.HasRead3 && status3 == CWriteBuffer.QUEUE_EMPTY && !Terminated)
                                {
                                    CMainControl.AddReportLog("In thread dump (save file) -> Read3 is empty, Sleep for 20 second",1);
                                    Thread.Sleep(20);
                                    status3 = _rd3BufferReader.Pop(ref buffer3, BufferSize);
                                }

                                // Only blocks popped with QUEUE_NOERROR are appended, in stream
                                // order 1, 2, 3, so one batch holds 0 to 3 blocks, at most 12288
                                // bytes; any other status drops that stream's block for this pass.
                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    listBytes.AddRange(buffer);
                                }
                                if (status2 == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    listBytes.AddRange(buffer2);
                                }
                                if (status3 == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    listBytes.AddRange(buffer3);
                                }
                            }
                            break;
                        #endregion
                        #region Rd1 2 3
                        // Single stream branch: the reader is chosen by RdNumber; an empty queue
                        // waits 20 ms and starts the next pass, while data is appended as a whole
                        // 4096-byte block.
                        case 2:
                            switch (RdNumber)
                            {
                                case 1:
                                    {
                                        int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                        // continue jumps straight to the loop test, so an empty
                                        // queue writes nothing and is polled again after 20 ms.
                                        if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                        {
                                            Thread.Sleep(20);
                                            continue;
                                        }
                                        if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                        {
                                            listBytes.AddRange(buffer);
                                        }
                                    }
                                    break;
                                case 2:
                                    {
                                        int status2 = _rd2BufferReader.Pop(ref buffer, BufferSize);
                                        if (status2 == CWriteBuffer.QUEUE_EMPTY)
                                        {
                                            Thread.Sleep(20);
                                            continue;
                                        }
                                        if (status2 == CWriteBuffer.QUEUE_NOERROR)
                                        {
                                            listBytes.AddRange(buffer);
                                        }
                                    }
                                    break;
                                case 3:
                                    {
                                        int status3 = _rd3BufferReader.Pop(ref buffer, BufferSize);
                                        if (status3 == CWriteBuffer.QUEUE_EMPTY)
                                        {
                                            Thread.Sleep(20);
                                            continue;
                                        }
                                        if (status3 == CWriteBuffer.QUEUE_NOERROR)
                                        {
                                            listBytes.AddRange(buffer);
                                        }
                                    }
                                    break;
                            }
                            break;
                        #endregion
                        #region Buffer
                        // Single slot branch: bytes129 receives one 128-byte slot per block, taken
                        // from the stream RdNumber names.
                        case 3:
                            {
                                byte[] bytes129 = new byte[128];
                                // Slot within the block. Example: BufferIndex 37 with RdNumber 2
                                // gives 37 - 32 = 5, so bytes 640 to 767 are copied from each
                                // stream 2 block. A result outside 0..31 makes Array.Copy throw,
                                // which ends the thread through the outer catch.
                                int index1 = BufferIndex - (RdNumber - 1) * 32;
                                switch (RdNumber)
                                {
                                    case 1:
                                        {
                                            int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                            if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                            {
                                                Thread.Sleep(20);
                                                continue;
                                            }
                                            if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                            {
                                                Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                listBytes.AddRange(bytes129);
                                            }
                                        }
                                        break;
                                    case 2:
                                        {
                                            int status1 = _rd2BufferReader.Pop(ref buffer, BufferSize);
                                            if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                            {
                                                Thread.Sleep(20);
                                                continue;
                                            }
                                            if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                            {
                                                Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                listBytes.AddRange(bytes129);
                                            }
                                        }
                                        break;
                                    case 3:
                                        {
                                            int status1 = _rd3BufferReader.Pop(ref buffer, BufferSize);
                                            if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                            {
                                                Thread.Sleep(20);
                                                continue;
                                            }
                                            if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                            {
                                                Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                listBytes.AddRange(bytes129);
                                            }
                                        }
                                        break;
                                }
                            }
                            break;
                        #endregion
                        #region Voice Channel
                        // Voice channel branch: the channel is looked up again on every pass, so
                        // it follows the current contents of ReadVoiceChannelList.
                        case 4:
                            {
                                var bytes129 = new byte[128];
                                var voiceChannel = Device.DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == ChannelIndex);

                                // No matching channel ends the thread at once after logging; the
                                // recorder is only finished later by Stop or Refuse.
                                if (voiceChannel == null)
                                {
                                    CMainControl.AddErrorLog("VoiceChannel Index Is Incorrect. VoiceChannel Index: " + ChannelIndex,1);
                                    _terminated = true;
                                    return;
                                }

                                // Type 1 takes one 128-byte slot from the left buffer; type 4
                                // takes a left and a right slot and merges them. Any other
                                // ChannelType appends nothing, so only the short sleeps run.
                                if (voiceChannel.ChannelType == 1)
                                {
                                    // The stream comes from GetRdNumber of the left buffer index,
                                    // and the slot is that index minus 32 for each preceding
                                    // stream, the same arithmetic as the buffer branch.
                                    int index1 = voiceChannel.LeftBufferIndex - (voiceChannel.LeftBufferIndex.GetRdNumber() - 1) * 32;
                                    switch (voiceChannel.LeftBufferIndex.GetRdNumber())
                                    {
                                        case 1:
                                            {
                                                int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                                if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                {
                                                    Thread.Sleep(20);
                                                    continue;
                                                }

                                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                {
                                                    Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                    listBytes.AddRange(bytes129);
                                                }
                                            }
                                            break;
                                        case 2:
                                            {
                                                int status1 = _rd2BufferReader.Pop(ref buffer, BufferSize);
                                                if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                {
                                                    Thread.Sleep(20);
                                                    continue;
                                                }

                                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                {
                                                    Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                    listBytes.AddRange(bytes129);
                                                }
                                            }
                                            break;
                                        case 3:
                                            {
                                                int status1 = _rd3BufferReader.Pop(ref buffer, BufferSize);
                                                if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                {
                                                    Thread.Sleep(20);
                                                    continue;
                                                }

                                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                {
                                                    Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                    listBytes.AddRange(bytes129);
                                                }
                                            }
                                            break;
                                    }
                                }
                                else if (voiceChannel.ChannelType == 4)
                                {
                                    // Left and right may come from different Rd streams, so each
                                    // side's stream and slot are computed separately.
                                    int leftRd = voiceChannel.LeftBufferIndex.GetRdNumber();
                                    int rightRd = voiceChannel.RightBufferIndex.GetRdNumber();
                                    var bytes128L = new byte[128];
                                    var bytes128R = new byte[128];

                                    // Both flags start true and only turn false on QUEUE_EMPTY;
                                    // any other status that is not QUEUE_NOERROR skips that pop's
                                    // copy, leaving the side's array zeroed, yet still counts the
                                    // side as present.
                                    bool lStatus = true;
                                    bool rStatus = true;

                                    int indexL = voiceChannel.LeftBufferIndex - (leftRd - 1) * 32;
                                    switch (leftRd)
                                    {
                                        case 1:
                                            {
                                                int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                                if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                {
                                                    // An empty left queue skips the right side entirely;
                                                    // the pass then ends in the 20 ms sleep and continue
                                                    // below.
                                                    lStatus = false;
                                                }

                                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                {
                                                    Array.Copy(buffer, indexL * 128, bytes128L, 0, 128);
                                                }
                                            }
                                            break;
                                        case 2:
                                            {
                                                int status1 = _rd2BufferReader.Pop(ref buffer, BufferSize);
                                                if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                {
                                                    lStatus = false;
                                                }

                                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                {
                                                    Array.Copy(buffer, indexL * 128, bytes128L, 0, 128);
                                                }
                                            }
                                            break;
                                        case 3:
                                            {
                                                int status1 = _rd3BufferReader.Pop(ref buffer, BufferSize);
                                                if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                {
                                                    lStatus = false;
                                                }

                                                if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                {
                                                    Array.Copy(buffer, indexL * 128, bytes128L, 0, 128);
                                                }
                                            }
                                            break;
                                    }

                                    // The left slot has already been copied out, so reusing buffer
                                    // for the right-side pop cannot lose it.
                                    if (lStatus)
                                    {
                                        // Right slot, same arithmetic: for example
                                        // RightBufferIndex 70 on stream 3 gives 70 - 64 = 6, so
                                        // bytes 768 to 895 are copied.
                                        int indexR = voiceChannel.RightBufferIndex - (rightRd - 1) * 32;
                                        // When both sides share a stream, the right side is taken
                                        // from the same 4096-byte block the left came from.
                                        if (rightRd == leftRd)
                                        {
                                            Array.Copy(buffer, indexR * 128, bytes128R, 0, 128);
                                        }
                                        else
                                        do
                                        {
                                        // On a different stream the right queue is polled until it
                                        // delivers, waiting 20 ms between empty tries; the loop
                                        // stops early if the dump is terminated, leaving rStatus
                                        // false.
                                        rStatus = true;
                                        switch (rightRd)
                                        {
                                            case 1:
                                                {
                                                    int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                                    if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                    {
                                                        rStatus = false;
                                                    }

                                                    if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                    {
                                                        Array.Copy(buffer, indexR * 128, bytes128R, 0, 128);
                                                    }
                                                }
                                                break;
                                            case 2:
                                                {
                                                    int status1 = _rd2BufferReader.Pop(ref buffer, BufferSize);
                                                    if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                    {
                                                        rStatus = false;
                                                    }

                                                    if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                    {
                                                        Array.Copy(buffer, indexR * 128, bytes128R, 0, 128);
                                                    }
                                                }
                                                break;
                                            case 3:
                                                {
                                                    int status1 = _rd3BufferReader.Pop(ref buffer, BufferSize);
                                                    if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                                    {
                                                        rStatus = false;
                                                    }

                                                    if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                                    {
                                                        Array.Copy(buffer, indexR * 128, bytes128R, 0, 128);
                                                    }
                                                }
                                                break;
                                        }
                                        if (!rStatus)
                                        {
                                            Thread.Sleep(20);
                                        }
                                        } while (!rStatus && !Terminated);

                                    }

                                    // With both sides present, the output of MergeWithRightBuffer
                                    // goes into the batch. Otherwise the pass sleeps 20 ms and
                                    // continues, which also covers termination during the
                                    // right-side wait.
                                    if (lStatus && rStatus)
                                    {
                                        listBytes.AddRange(bytes128L.MergeWithRightBuffer(bytes128R));
                                    }
                                    else
                                    {
                                        Thread.Sleep(20);
                                        continue;
                                    }

                                }
                            }
                            break;
                        #endregion
                        #region Data Channel
                        // Data channel branch: same per-pass lookup and slot arithmetic as the
                        // mono voice case, using the data channel's BufferIndex, and the same
                        // immediate exit when no channel matches.
                        case 5:
                            {
                                var bytes129 = new byte[128];
                                var dataChannel = Device.DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == ChannelIndex);
                                if (dataChannel == null)
                                {
                                    CMainControl.AddErrorLog("DataChannel Index Is Incorrect. DataChannel Index: " + ChannelIndex,1);
                                    _terminated = true;
                                    return;
                                }

                                // Example: a BufferIndex of 10 whose stream GetRdNumber reports as
                                // 1 gives slot 10, so bytes 1280 to 1407 of each block are copied.
                                int index1 = dataChannel.BufferIndex - (dataChannel.BufferIndex.GetRdNumber() - 1) * 32;
                                switch (dataChannel.BufferIndex.GetRdNumber())
                                {
                                    case 1:
                                        {
                                            int status1 = _rd1BufferReader.Pop(ref buffer, BufferSize);
                                            if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                            {
                                                Thread.Sleep(20);
                                                continue;
                                            }

                                            if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                            {
                                                Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                listBytes.AddRange(bytes129);
                                            }
                                        }
                                        break;
                                    case 2:
                                        {
                                            int status1 = _rd2BufferReader.Pop(ref buffer, BufferSize);
                                            if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                            {
                                                Thread.Sleep(20);
                                                continue;
                                            }

                                            if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                            {
                                                Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                listBytes.AddRange(bytes129);
                                            }
                                        }
                                        break;
                                    case 3:
                                        {
                                            int status1 = _rd3BufferReader.Pop(ref buffer, BufferSize);
                                            if (status1 == CWriteBuffer.QUEUE_EMPTY)
                                            {
                                                Thread.Sleep(20);
                                                continue;
                                            }

                                            if (status1 == CWriteBuffer.QUEUE_NOERROR)
                                            {
                                                Array.Copy(buffer, index1 * 128, bytes129, 0, 128);
                                                listBytes.AddRange(bytes129);
                                            }
                                        }
                                        break;
                                }
                            }
                            break;
                        #endregion
                        #region RdCtrl
                        // RdCtrl branch: pops a 64-byte piece instead of a 4096-byte block and
                        // writes it whole; the 4096-byte buffer allocated at the top of the pass
                        // goes unused here.
                        case 7:
                            {
                                byte[] bytes64 = new byte[64];
                                var result = _RdCtrlBufferReader.Pop(ref bytes64, 64);
                                if (result == CWriteBuffer.QUEUE_EMPTY)
                                {
                                    Thread.Sleep(20);
                                    continue;
                                }
                                if (result == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    listBytes.AddRange(bytes64);
                                }
                            }
                            break;
                        #endregion
                        #region WrCtrl
                        // WrCtrl branch, identical to the RdCtrl branch but reading the WrCtrl
                        // reader.
                        case 8:
                            {
                                byte[] bytes64 = new byte[64];
                                var result = _WrCtrlBufferReader.Pop(ref bytes64, 64);
                                if (result == CWriteBuffer.QUEUE_EMPTY)
                                {
                                    Thread.Sleep(20);
                                    continue;
                                }
                                if (result == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    listBytes.AddRange(bytes64);
                                }
                            }
                            break;
                        #endregion
                        #region Wr
                        // Wr branch: asks the write job for one saved buffer; a result other than
                        // SUCESS adds nothing, and the pass then only takes the 2 ms and 5 ms
                        // sleeps, without the 20 ms back-off used elsewhere.
                        case 9:
                            {
                                CWrite.CBuffToWrite data = new CWrite.CBuffToWrite();
                                var result = Device.m_writeJob.ReadToSave(ref data);
                                if (result == CWrite.eReturn.SUCESS)
                                {
                                    listBytes.AddRange(data.GetBuff());
                                }
                            }
                            break;
                        #endregion
                    }

                    // Empty batches are not written, which covers unmatched RdNumber or
                    // ChannelType values and statuses other than QUEUE_NOERROR.
                    if (listBytes.Any())
                    {
                        _fileRecorder.WriteToFile(listBytes.ToArray());
                    }

                    // Short pause after every pass that reaches this point; together with the
                    // sleep after the catch it spaces such passes by at least 7 ms.
                    Thread.Sleep(2);
                }
                catch (Exception ex)
                {
                    // Any exception, including a slot copy out of range or a failing write, is
                    // logged and ends the thread; Terminated stays false and the loop is not
                    // resumed.
                    CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                    return;
                }

                Thread.Sleep(5);
            }
        }

        /// <summary>
        /// Ends the dump and finishes the recording. Without bForcTerminate it first waits 500 ms,
        /// reads the three Rd write positions and waits 1000 ms more, so the still-running thread
        /// has about 1.5 s to drain queued data. The readers are freed after the finally block,
        /// then a message chosen by DumpType is logged. Called before any successful Start, the
        /// Join throws and ERROR is returned.
        /// </summary>
        public CallResult Stop(bool bForcTerminate)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Dump Thread Stopping...",1);

                try
                {
                    if (!bForcTerminate)
                    {
                        Thread.Sleep(500); 
                        int iRd1Position = Device.Rd1WriteBuffer.Position; 
                        int iRd2Position = Device.Rd2WriteBuffer.Position; 
                        int iRd3Position = Device.Rd3WriteBuffer.Position; 
                        Thread.Sleep(1000);
                        CMainControl.AddReportLog("StopChannelRecording Ph5: ",1); 
                    }
                }
                finally
                {
                    // Also when the service's stop aborts the client's thread waiting in the drain
                    // (the device's stop no longer lists this dump): the dump thread still ends and
                    // the file is closed, so the process can end.
                    CMainControl.AddReportLog("StopChannelRecording Ph6: ",1);
                    // The flag must be set before Join, otherwise Join would wait on a loop that
                    // never ends.
                    Terminated = true;
                    // Join waits for the current pass to finish, so StopSave never runs while
                    // WriteToFile is still writing a batch.
                    _thread.Join();
                    CMainControl.AddReportLog("StopChannelRecording Ph7: ",1);
                    _fileRecorder.StopSave();
                }
                CMainControl.AddReportLog("StopChannelRecording Ph8: ",1);
                // Readers are handed back only after the thread has exited, so no Pop can run on a
                // freed reader.
                Device.Rd1WriteBuffer.FreeReader(_rd1BufferReader);
                CMainControl.AddReportLog("FreeReader: _rd1BufferReader",1);
                Device.Rd2WriteBuffer.FreeReader(_rd2BufferReader);
                CMainControl.AddReportLog("FreeReader: _rd2BufferReader",1);
                Device.Rd3WriteBuffer.FreeReader(_rd3BufferReader);
                CMainControl.AddReportLog("FreeReader: _rd3BufferReader",1);
                Device.RdCtrlWriteBuffer.FreeReader(_RdCtrlBufferReader);
                CMainControl.AddReportLog("FreeReader: _RdCtrlBufferReader",1);
                Device.WrCtrlWriteBuffer.FreeReader(_WrCtrlBufferReader);
                CMainControl.AddReportLog("FreeReader: _WrCtrlBufferReader",1);
                string strMessage = "";
                // Final log line names the dump and its index; type 9 also turns saving off on the
                // write job, undoing what StartWrDump switched on.
                switch (DumpType)
                {
                    case 1:
                        strMessage = "Device Dump Stopped Sucessfully.";
                        break;
                    case 5:
                        strMessage = "Data Channel Dump Stopped Successfully. Channel Index: " + ChannelIndex;
                        break;
                    case 4:
                        strMessage = "Voice Channel Dump Stopped Successfully. Channel Index: " + ChannelIndex;
                        break;
                    case 2:
                        strMessage = "Rd Dump Stoppd Successfully. Rd Number: " + RdNumber;
                        break;
                    case 3:
                        strMessage = "Buffer Dump Stoppd Successfully. Buffex Index: " + BufferIndex;
                        break;
                    case 7:
                        strMessage = "RdCtrl Dump Stoppd Successfully.";
                        break;
                    case 8:
                        strMessage = "WrCtrl Dump Stoppd Successfully.";
                        break;
                    case 9:
                        Device.m_writeJob.ActiceSave(false);
                        strMessage = "Wr Dump Stoppd Successfully.";
                        break;
                }
	            CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + strMessage+" Ph1",1);
                return CallResult.SUCESS;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }

        /// <summary>
        /// Ends the dump at once, without Stop's drain wait, and finishes the recording with
        /// RefusedSave instead of StopSave. Terminate, join, recorder, free readers and log follow
        /// the same order as Stop, but with no finally block, so an exception partway skips the
        /// remaining steps and returns ERROR.
        /// </summary>
        public CallResult Refuse()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - Dump Thread Stopping",1);
                Terminated = true;
                _thread.Join();
                _fileRecorder.RefusedSave();
                Device.Rd1WriteBuffer.FreeReader(_rd1BufferReader);
                Device.Rd2WriteBuffer.FreeReader(_rd2BufferReader);
                Device.Rd3WriteBuffer.FreeReader(_rd3BufferReader);
                Device.RdCtrlWriteBuffer.FreeReader(_RdCtrlBufferReader);
                Device.WrCtrlWriteBuffer.FreeReader(_WrCtrlBufferReader);

                string strMessage = "";
                switch (DumpType)
                {
                    case 1:
                        strMessage = "Device Dump Stopped Sucessfully.";
                        break;
                    case 5:
                        strMessage = "Data Channel Dump Stopped Successfully. Channel Index: " + ChannelIndex;
                        break;
                    case 4:
                        strMessage = "Voice Channel Dump Stopped Successfully. Channel Index: " + ChannelIndex;
                        break;
                    case 2:
                        strMessage = "Rd Dump Stoppd Successfully. Rd Number: " + RdNumber;
                        break;
                    case 3:
                        strMessage = "Buffer Dump Stoppd Successfully. Buffex Index: " + BufferIndex;
                        break;
                    case 7:
                        strMessage = "RdCtrl Dump Stoppd Successfully.";
                        break;
                    case 8:
                        strMessage = "WrCtrl Dump Stoppd Successfully.";
                        break;
                    case 9:
                        Device.m_writeJob.ActiceSave(false);
                        strMessage = "Wr Dump Stoppd Successfully.";
                        break;
                }
                CMainControl.AddReportLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + strMessage,1);
                return CallResult.SUCESS;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + Device.DeviceInfo.CardJumper_UInt64.ConvertToHex() + " UsbId: " + Device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.ERROR;
            }
        }
    }
}
