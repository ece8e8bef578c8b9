/*
 * Holds the runtime state of one read buffer channel: its mapping, type and recording fields, a
 * 64-byte Inf buffer with two indexes into it, and sync and inc status histories kept in lists
 * that each have a lock object. The constructor sets the indexes, statuses and State to their
 * start values. ToString flattens the mapping fields into one line of text, turning the mode and
 * voice type codes into names through RealMapChannelMode.GetString and VoiceChannel.GetString.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace Generals.Models
{
    public class BuffChannelModel
    {
        #region Properties
        public int BufferIndex { get; set; }
        public int RealMapChannelMode { get; set; }
        public int RealMapChannelId { get; set; }
        public int VoiceChannelType { get; set; }
        public int Information { get; set; }
        public UInt64 CardJumper { get; set; }
        public bool IsRecording { get; set; }
        public Byte Nulldata { get; set; }
        public Int32 InfBufferReadCount { get; set; }
        public Int32 State { get; set; }
        public int SyncStatus { get; set; }
        public int IncStatus { get; set; }

        #endregion
        #region Variables
        /// <summary>
        /// Fixed at 64 bytes per instance. FirstInfIndex and SecondInfIndex start at -1, which is
        /// outside this array's range.
        /// </summary>
        public byte[] InfBuffer = new byte[64];
        public List<SyncModel> SyncStatusList = new List<SyncModel>();
        /// <summary>
        /// Each history list is paired with its own lock object, so the sync and inc lists can be
        /// guarded separately.
        /// </summary>
        public object SyncStatusListLock = new object();
        public List<IncModel> IncStatusList = new List<IncModel>();
        public object IncStatusListLock = new object();
        public int FirstInfIndex;
        public int SecondInfIndex;
        public bool FirstLoop = true;
        public int InnerCounter;
        /// <summary>
        /// Son INC Deðeri
        /// </summary>
        public int IncCounter;
        /// <summary>
        /// Son Geçerli İnc Counter
        /// </summary>
        public int LastValidIncCounter;
        /// <summary>
        /// Son Geçerli İnc Pattern
        /// </summary>
        public int LastValidIncPattern;
        public int LastIncValue;
        public bool IncPatternSynched;
        public bool IncCounterSynched;


        public enum eInformation
        {
            non = 0,
            MessageData = 1,
            MspData = 2,
            Data = 3
        }
        public BuffChannelModel()
        {
            // Sets the start state: both Inf indexes -1, SyncStatus 2, IncStatus
            // IncStatus.UnLocked (2) and State 0. FirstLoop is already true from its initializer.
            this.FirstInfIndex = -1;
            this.SecondInfIndex = -1;

            this.SyncStatus = 2;
            this.IncStatus = Generals.Models.IncStatus.UnLocked;

            this.State = 0;


        }
        #endregion
        public override string ToString()
        {
            string info="";
            // Maps Information to a label. MessageData (1) has no case here, so it and any
            // unlisted value print as the plain number; for example, 1 gives "1".
            switch(Information)
            {
                case (int)eInformation.non:
                    {
                        info = "None";
                        break;
                    }
                case (int)eInformation.MspData:
                    {
                        info = "MspData";
                        break;
                    }
                case (int)eInformation.Data:
                    {
                        info = "Data";
                        break;
                    }
                default:
                    info = Information.ToString();
                    break;
            }
            // An unknown mode code gets an empty name from RealMapChannelMode.GetString, so that
            // part of the line then reads "RealMapChannelMode:  |".
            return $"ReadBuffChannelNumber: {BufferIndex} | " +
                $"RealMapChannelMode: {Generals.Models.RealMapChannelMode.GetString(this.RealMapChannelMode)} | " +
                $"RealMapChannelId: " +
                $"{RealMapChannelId} | VoiceChannelType: " + VoiceChannel.GetString(VoiceChannelType) + " " +
                $"| Information: " + info + " | " +
                $"DataChannelRelativeData: -";
        }
    }

}
