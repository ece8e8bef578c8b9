/*
 * Turns per-port jobs into fixed 128-byte frames and queues them for a writer to collect. CWrite
 * owns 32 CBufferJob slots, one per buffer index. Each job fills a frame from a constant byte, a
 * rising byte pattern or a file read once or on a loop. A background thread started by StartThread
 * packs one frame from each slot up to the highest active one into a CBuffToWrite. It keeps at
 * most 20 such buffers waiting for Read, and optionally copies each one into a second queue for
 * ReadToSave. When a job's closing hex tail ends, a stop status goes to the client and, unless the
 * write type is Buffer, an IVR stop goes to the card.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

using System.IO;
using System.Net.Sockets;

using NAudio.Wave;
using LanriLio;

namespace WelneNex
{
    #region New Type

    /// <summary>
    /// The job list, the shared device and the write type are changed under m_objJobLock by
    /// DefineJob, CloseJob and ClearJobs, while the Process thread reads them to build frames.
    /// </summary>
    public class CWrite
    {
        #region enum

        /// <summary>
        /// Result of Read and ReadToSave: EMPTY when the queue had no item at the time of the
        /// check, ERROR only if dequeuing throws.
        /// </summary>
        public enum eReturn
        {
            SUCESS = 0,
            ERROR = 1,
            EMPTY = 2
        }

        /// <summary>
        /// Picks the command code of the stop message sent to the client. Every value except Buffer
        /// also causes IVR start and stop messages to be sent to the card.
        /// </summary>
        public enum eWriteType
        {
            Buffer = 0,
            DataChannel = 1,
            VoiceChannel = 2
        }

        #endregion
        #region CBufferJob

        /// <summary>
        /// Produces one 128-byte frame per CreateBuff call for a single buffer slot. Its mode moves
        /// from Null to a working mode through Start. Stop and Clear send file and Inc modes into a
        /// hex tail of 0xd5 bytes, and that tail returns the job to Null.
        /// </summary>
        public class CBufferJob
        {
            #region enum

            /// <summary>
            /// Null means idle. Hex is also the closing tail that every stopped job passes through
            /// before it returns to Null.
            /// </summary>
            public enum eMode
            {
                Null = -1,
                Hex = 0,
                Inc = 1,
                Repeat_File = 2,
                Once_File = 3
            }
            #endregion

            #region data

            // Event
            #region delegates
            public delegate void m_delStopHexJob(int iIndex);
            /// <summary>
            /// Raised inside Stop when a Once_File job ends while more files are queued; the
            /// handler starts the next file.
            /// </summary>
            private delegate void m_delFinishOnceFile();

            /// <summary>
            /// Raised only when a Hex job ends, carrying the port index saved by Start; CWrite uses
            /// it to send the stop messages.
            /// </summary>
            public event m_delStopHexJob m_evtStopHexJob;
            private event m_delFinishOnceFile m_evtFinishOnceFile;
            #endregion


            #region member param 
            /// <summary>
            /// Port index from the last Start, passed back through m_evtStopHexJob and to the Start
            /// call that plays the next queued file.
            /// </summary>
            private int m_iIndex = 0;
            /// <summary>
            /// True while a Once_File job is playing a file. While it is set, new Once_File
            /// requests are queued instead of replacing the current file.
            /// </summary>
            private bool m_bIsInMiddleOfTheFile = false;
            private eMode m_Mode = eMode.Null;
            private byte m_bHexValue = 0;

            //  INC MODE
            private byte m_bIncValue = 0x7;
            /// <summary>
            /// Upper bound of the Inc ramp, 241 at first. The bound drops by one after each ramp
            /// and is reset to 241 once it falls below 219.
            /// </summary>
            private byte m_bIncCounter = 0xef + 2;
            private byte m_bIncIndex = 0x0;

            private string m_strFilePath = "";
            private int m_iIndexOfFile = 0;
            /// <summary>
            /// Counts Hex frames already sent so the tail can end after a fixed number of frames.
            /// </summary>
            private int m_iHexSendCounter = 0;

            /// <summary>
            /// Complete paths of Once_File requests waiting for the current file to end, played in
            /// arrival order.
            /// </summary>
            private ConcurrentQueue<string> m_qOnceFile = new ConcurrentQueue<string>();
            #endregion
            #endregion

            #region ctor
            public CBufferJob()
            {
                m_Mode = eMode.Null;
                // The event is wired to this job's own handler, so a finished Once_File job can
                // pull its next queued file.
                m_evtFinishOnceFile += Async_OceFile;
            }
            #endregion

            #region event function

            /// <summary>
            /// When read data in file in mode once_file finisch to the end of the file
            /// </summary>
            private void Async_OceFile()
            {
                // The handler runs synchronously inside Stop. Clearing the flag first makes the
                // Start call below take the branch that replaces the file at once, because m_Mode
                // is still Once_File, instead of queuing the path again.
                m_bIsInMiddleOfTheFile = false;
                if (m_qOnceFile.Count > 0)
                {
                    if (m_qOnceFile.TryDequeue(out string strNewFile))
                    {
                        Start(m_iIndex, eMode.Once_File,0, strNewFile);
                    }
                }
            }
            #endregion

            #region public
            /// <summary>
            /// Check if job is working
            /// </summary>
            /// <returns>true - working</returns>
            public bool HasJob()
            {
                // Any mode other than Null counts as working, including the 0xd5 hex tail.
                return m_Mode == eMode.Null ? false : true;
            }
            /// <summary>
            /// Create buffer by the mode last param
            /// </summary>
            /// <returns>Array of byte</returns>
            public byte[] CreateBuff()
            {
                // The frame always has 128 bytes. Modes that copy fewer bytes leave the rest as
                // zeros.
                byte[] res = new byte[128];
                if (HasJob())
                {
                    switch (m_Mode)
                    {
                        // The frame that triggers Stop is still returned in full, so a tail of
                        // counter values 0 through 13 yields 14 frames.
                        case eMode.Hex:
                            //  Join the same data for all of the file
                            for (int i = 0; i < 128; i++)
                                res[i] = m_bHexValue;

                            // Counter values 0..13 give 14 frames before the stop.
                            if (m_iHexSendCounter == 13)
                            {
                                // Stop in Hex mode sets the job back to Null and raises
                                // m_evtStopHexJob before this frame is returned.
                                Stop();
                                m_iHexSendCounter = 0;
                            }
                            else
                                m_iHexSendCounter++;

                            break;
                        case eMode.Inc:
                            //  Create buffer of inc bytes
                            #region JoinInc
                            for (int i = 0; i < 128; i++)
                            {
                                // Bytes 0 and 64 carry a frame counter that runs from 0 to 255 and
                                // then wraps to 0. The other 126 bytes carry the ramp.
                                if (i == 0 || i == 64)
                                {
                                    res[i] = m_bIncIndex;
                                    if (m_bIncIndex == 255)
                                        m_bIncIndex = 0;
                                    else
                                        m_bIncIndex++;
                                }
                                else
                                {
                                    res[i] = m_bIncValue;
                                    // Each ramp runs from 7 up to one less than m_bIncCounter.
                                    // With the bound at 241, values 7 through 240 are emitted, and
                                    // the next ramp ends at 239.
                                    if (++m_bIncValue == m_bIncCounter)
                                    {
                                        m_bIncValue = 7;

                                        // Bounds run from 241 down to 219, so ramps end at 240
                                        // through 218, 23 ramps in all, before the cycle repeats.
                                        if (--m_bIncCounter < (0xd9 + 2))
                                            m_bIncCounter = 0xef + 2;
                                    }
                                }
                            }
                            #endregion
                            break;
                        case eMode.Once_File:
                            //  Get data from file
                            #region GetDataFromFileOnce
                            if (m_strFilePath != "")
                            {
                                if (File.Exists(m_strFilePath))
                                {
                                    byte[] buff = File.ReadAllBytes(m_strFilePath);
                                    // The whole file is read again for every frame; only
                                    // m_iIndexOfFile carries the read position between calls.
                                    // Example with a 300-byte file: frames start at offsets 0 and
                                    // 128. The third frame gets the last 44 bytes followed by 84
                                    // zeros, and then the job stops.
                                    if (m_iIndexOfFile + (128) <= buff.Length)
                                    {
                                        Buffer.BlockCopy(buff, m_iIndexOfFile, res, 0, 128);
                                        m_iIndexOfFile += 128;
                                    }
                                    else
                                    {
                                        // With a length that is an exact multiple of 128, for
                                        // example 256, this branch runs with iLenData 0. That
                                        // sends an all-zero frame before Stop.
                                        int iLenData = buff.Length - m_iIndexOfFile;
                                        Buffer.BlockCopy(buff, m_iIndexOfFile, res, 0, iLenData);
                                        //  Return to zero idex
                                        m_iIndexOfFile = 0;

                                        Stop();
                                    }
                                }
                                else
                                {
                                    //  If file not exist, end job
                                    CMainControl.AddErrorLog($@"The file {m_strFilePath} in not exist to write.");
                                    Stop();
                                }
                            }
                            else
                            {
                                //  If the file path is empty, end mode
                                Stop();
                            }
                            #endregion
                            break;
                        case eMode.Repeat_File:
                            //  Get data from file
                            #region GetDataFromFileRepeat
                            if (m_strFilePath != "")
                            {
                                if (File.Exists(m_strFilePath))
                                {
                                    byte[] buff = File.ReadAllBytes(m_strFilePath);
                                    // Same chunking as Once_File, except that running short wraps
                                    // back to offset 0 instead of stopping, so this mode runs
                                    // until stopped from outside.
                                    if (m_iIndexOfFile + (128) <= buff.Length)
                                    {
                                        Buffer.BlockCopy(buff, m_iIndexOfFile, res, 0, 128);
                                        m_iIndexOfFile += 128;
                                    }
                                    else
                                    {
                                        // The leftover bytes are followed by zeros in this frame,
                                        // and the next frame starts again at offset 0.
                                        int iLenData = buff.Length - m_iIndexOfFile;
                                        Buffer.BlockCopy(buff, m_iIndexOfFile, res, 0, iLenData);

                                        //  Return to zero index zero index and start again.
                                        m_iIndexOfFile = 0;
                                    }
                                }
                                else
                                {
                                    //  If file not exist, end job
                                    CMainControl.AddErrorLog($@"The file {m_strFilePath} in not exist to write.");
                                    Stop();
                                }
                            }
                            else
                            {
                                //  If the file path is empty, end mode
                                Stop();
                            }
                            #endregion
                            break;
                    }
                }
                else
                {
                    // 213 equals 0xd5, the same byte the hex tail sends, so an idle slot inside a
                    // multi-slot buffer matches the closing tail.
                    for (int i = 0; i < 128; i++)
                        res[i] = 213;
                }
                return res;
            }

            /// <summary>
            /// Define the job of one buff idex
            /// </summary>
            /// <param name="iIndex">Index of tx port</param>
            /// <param name="mode">Mode of job</param>
            /// <param name="bHexValue">Hex data if the mode is hex</param>
            /// <param name="strFilePath">File path if the mode is something of file</param>
            public void Start(int iIndex, eMode mode, byte bHexValue, string strFilePath)
            {
                //  Create compete path
                string strCompletePath = strFilePath;
                // A path that cannot be resolved to an existing file becomes an empty string. For
                // file modes, CreateBuff then stops the job on its first frame.
                if (strFilePath.Length != 0)
                {
                    strCompletePath = CGeneral.ConvertRelativePathToCompletePath(strFilePath);
                    if (File.Exists(strCompletePath) == false)
                    {
                        //  If file doesn't exist, put ""
                        strCompletePath = "";
                    }
                }

                // The index is updated before any branch, even when the request below is ignored.
                m_iIndex = iIndex;
                //  For Once_file function below define new string file path
                if (mode == eMode.Once_File)
                {
                    //  There is job that work
                    if (m_Mode != eMode.Null)
                    {
                        //  Check if is in middle of the file 
                        if (m_bIsInMiddleOfTheFile)
                            m_qOnceFile.Enqueue(strCompletePath);
                        else
                        {
                            // A job in another mode, or between files, switches straight to the
                            // new file from offset 0 and keeps the queue as it is.
                            m_bIsInMiddleOfTheFile = true;
                            m_Mode = mode;
                            m_iIndexOfFile = 0;
                            m_iHexSendCounter = 0;
                            m_strFilePath = strCompletePath;
                        }
                    }
                    //  Did'nt job working start new job
                    else
                    {
                        // From idle, the job first plays the silence file from the target folder.
                        // The recursive call then finds the job busy and mid-file, so the
                        // requested path is queued behind the silence.
                        m_bIsInMiddleOfTheFile = true;
                        m_Mode = mode;
                        // The later call to Start sees a busy job and takes the queuing branch, so
                        // this path is the one played first.
                        m_strFilePath = CGeneral.GetTarget() + @"_Silence_.wav";   //This is const wav file 
                        Start(iIndex, mode, bHexValue, strCompletePath);
                    }
                }

                //  Define new job for one buff
                else if (mode == eMode.Repeat_File)
                {
                    // Repeat_File is ignored while any job, including a hex tail, is running on
                    // this slot; only an idle slot accepts it.
                    if (m_Mode != eMode.Null)
                    {
                        return;
                    }
                    else
                    {
                        m_Mode = mode;
                        m_bHexValue = bHexValue;
                        m_strFilePath = strCompletePath;
                    }
                }

                else
                {
                    // Hex and Inc likewise start only from Null. The raw path is stored here, but
                    // these modes never read it.
                    if (m_Mode != eMode.Null)
                    {
                        return;
                    }
                    else
                    {
                        m_Mode = mode;
                        m_bHexValue = bHexValue;
                        // Inc keeps its ramp state from the last reset. Stop resets that state
                        // only when the job leaves Hex or any mode other than Once_File.
                        m_strFilePath = strFilePath;
                    }
                }
            }

            /// <summary>
            /// Stop the job
            /// </summary>
            public void Stop()
            {
                try
                {
                    // Stopping a Hex job ends it for good: the state is reset to initial values
                    // and the port is reported as stopped.
                    if (m_Mode == eMode.Hex)
                    {
                        m_Mode = eMode.Null;
                        m_bHexValue = 0;
                        m_bIncIndex = 0;
                        m_bIncCounter = 0xef + 2;
                        m_bIncValue = 0x7;
                        m_strFilePath = "";
                        m_iIndexOfFile = 0;
                        m_iHexSendCounter = 0;
                        // Raised after the state is reset, so handlers see an idle job.
                        m_evtStopHexJob?.Invoke(m_iIndex);
                    }
                    else if (m_Mode == eMode.Once_File)
                    {
                        // With files still queued, the job stays in Once_File and the event loads
                        // the next file immediately. Otherwise it falls into the 0xd5 tail.
                        m_strFilePath = "";
                        m_iIndexOfFile = 0;
                        if (m_qOnceFile.Count == 0)
                        {
                            m_bIsInMiddleOfTheFile = false;
                            m_Mode = eMode.Hex;
                            m_bHexValue = 0xd5;
                        }
                        else
                        {
                            m_evtFinishOnceFile?.Invoke();
                        }
                    }
                    else
                    {
                        // Inc, Repeat_File and also an idle Null job go into the 0xd5 hex tail
                        // here, so closing any non-Hex job yields 14 more frames before the stop
                        // messages.
                        m_Mode = eMode.Hex;
                        m_bHexValue = 0xd5;
                        m_bIncIndex = 0;
                        m_bIncCounter = 0xef + 2;
                        m_bIncValue = 0x7;
                        m_strFilePath = "";
                        m_iIndexOfFile = 0;
                    }
                }
                catch (Exception ex)
                {
                    CMainControl.AddErrorLog($@"WriteVoiceChannel.Stop: {ex.Message}");
                }
            }

            /// <summary>
            /// Clear of mode once_file
            /// </summary>
            public void Clear()
            {
                try
                {
                    // Only a Once_File job is affected. It drops its current file and every queued
                    // path.
                    if (m_Mode == eMode.Once_File)
                    {
                        m_strFilePath = "";
                        m_Mode = eMode.Null;
                        while (m_qOnceFile.Count > 0)
                        {
                            m_qOnceFile.TryDequeue(out string strPath); 
                        }

                        // After the drain the queue is normally empty, so the job enters the 0xd5
                        // tail the same way Stop does when no file is queued.
                        if (m_qOnceFile.Count == 0)
                        {
                            m_bIsInMiddleOfTheFile = false;
                            m_Mode = eMode.Hex;
                            m_bHexValue = 0xd5;
                        }
                        else
                        {
                            m_evtFinishOnceFile?.Invoke();
                        }
                    }
                }
                catch (Exception ex)
                {
                    CMainControl.AddErrorLog($@"WriteVoiceChannel.Clear: {ex.Message}");
                }
            }
            #endregion
        }

        #endregion
        #region CWrite to WrireBuffer

        /// <summary>
        /// Holds one combined output buffer in which slot i takes bytes i*128 up to i*128+127.
        /// </summary>
        public class CBuffToWrite
        {
            private byte[] buff;
            public void InitBuff(int iCount )
            {
                // InitBuff must be called before SetBuff; each slot takes exactly 128 bytes.
                buff = new byte[iCount * 128];
            }
            public void SetBuff(byte[] PiceOfBuffBuff,int iIndex)
            {
                // A null piece is skipped, leaving that slot zero. A piece longer than 128 bytes
                // would run into the next slot, or past the end and throw.
                PiceOfBuffBuff?.CopyTo(buff , iIndex* 128 );
            }
            public byte[] GetBuff() { return buff; }
        }

        #endregion

        #region data

        /// <summary>
        /// How far the producer thread may run ahead of the consumer, counted in buffers waiting
        /// for Read.
        /// </summary>
        private const int m_MaxCount = 20;
        /// <summary>
        /// Set by every DefineJob call and shared by all slots, so the last definition decides
        /// where the card and client messages go.
        /// </summary>
        private CDevice m_device = null;
        private eWriteType m_writeType = eWriteType.Buffer;

        /// <summary>
        /// Exactly 32 jobs are created, which matches the 31..0 scan in CreateBuffToWrite.
        /// </summary>
        private List<CBufferJob> m_listJob = new List<CBufferJob>();
        private readonly object m_objJobLock = new object();

        /// <summary>
        /// Filled only by Process; Read removes items from it.
        /// </summary>
        private ConcurrentQueue<CBuffToWrite> m_qReadyToWrite = new ConcurrentQueue<CBuffToWrite>();
        /// <summary>
        /// Receives the same CBuffToWrite objects as m_qReadyToWrite, without copying, only while
        /// ActiceSave(true) is in effect.
        /// </summary>
        private ConcurrentQueue<CBuffToWrite> m_qSaveWrite = new ConcurrentQueue<CBuffToWrite>();
        private bool m_bContinue = true;
        private bool m_bActiveSave = false;

        #endregion

        #region ctor

        public CWrite()
        {
            // Every job reports the end of its hex tail through J_m_evtStopHexJob.
            for (int i = 0; i < 32; i++)
            {
                CBufferJob job = new CBufferJob();
                job.m_evtStopHexJob += J_m_evtStopHexJob;
                m_listJob.Add(job);
            }
        }

        #endregion

        /// <summary>
        /// Runs on the Process thread inside CreateBuff, while m_objJobLock is held.
        /// </summary>
        private void J_m_evtStopHexJob(int iIndex)
        {
            SendStopWriteToClient(iIndex);
            SendIVRPlay(iIndex, false);
        }

        #region private

        #region thread and queue

        public void StartThread()
        {
            m_bContinue = true;
            // Each call starts another producer thread. CloseThread only clears the flag, which
            // every running loop checks before its next step.
            Thread thr = new Thread(Process);
            thr.Start();
        }

        public void CloseThread()
        {
            m_bContinue = false;
        }
        /// <summary>
        /// Process the queue
        /// </summary>
        private void Process()
        {
            // Builds buffers while fewer than 20 are waiting and some job is active; otherwise it
            // sleeps 1 ms and polls again.
            while (m_bContinue)
            {
                //   new buff
                if (m_qReadyToWrite.Count < m_MaxCount && HasJob())//Take new buffer
                {
                    // Each buffer is built synchronously, so the file reads of file jobs happen on
                    // this thread.
                    CBuffToWrite writeBuff = CreateBuffToWrite();
                    m_qReadyToWrite.Enqueue(writeBuff);
                    if (m_bActiveSave)
                    {
                        m_qSaveWrite.Enqueue(writeBuff);
                    }
                }
                else
                {
                    // Also taken when every job is idle, so the loop keeps polling and never
                    // blocks.
                    Thread.Sleep(1);
                }
            }
        }
        #endregion

        /// <summary>
        /// Define the job of one buff idex
        /// </summary>
        /// <param name="type">Type of buffer</param>
        /// <param name="iIndex">Index of tx port</param>
        /// <param name="iBuffIndex"></param>
        /// <param name="mode">Mode of job</param>
        /// <param name="bHexValue">Hex data if the mode is hex</param>
        /// <param name="strFilePath">File path if the mode is something of file</param>
        public void DefineJob(eWriteType type, int iIndex, int iBuffIndex, CBufferJob.eMode mode, byte bHexValue, string strFilePath, CDevice device)
        {
            lock (m_objJobLock)
            {
            // Device and write type are set before SendIVRPlay, which reads both.
            m_device = device;
            m_writeType = type;
            // The IVR start goes out only when the slot was idle. Redefining a busy slot sends
            // nothing, even when Start then ignores the request.
            if (m_listJob[iBuffIndex].HasJob() == false)
                SendIVRPlay(iIndex, true);
            m_listJob[iBuffIndex].Start(iIndex, mode, bHexValue, strFilePath);
            }
            CMainControl.AddReportLog($@"Define Job, Bufferindex: {iBuffIndex}, Mode: {mode.ToString()}, HexVal: {bHexValue.ToString()}, FilePath: {strFilePath}");
        }

        /// <summary>
        /// Close the job of one buff index
        /// </summary>
        /// <param name="type"></param>
        public void CloseJob(int iBuffIndex)
        {
            // Stop on an idle slot still starts a 0xd5 tail, which later sends the stop messages.
            lock (m_objJobLock)
                m_listJob[iBuffIndex].Stop();
            CMainControl.AddReportLog($@"Close Job, Bufferindex: {iBuffIndex}");
        }

        /// <summary>
        /// Clear job for once file, mode of buffer
        /// </summary>
        public void ClearJobs(int iBuffIndex)
        {
            lock (m_objJobLock)
                m_listJob[iBuffIndex].Clear();
            CMainControl.AddReportLog($@"Clear Jobs, Bufferindex: {iBuffIndex}");
        }

        /// <summary>
        /// Read a write buff of voice channel
        /// </summary>
        public eReturn Read(ref CBuffToWrite wrBuff)
        {
            // The count check and the dequeue are separate steps, so EMPTY only reflects the queue
            // at the moment of the check.
            if (m_qReadyToWrite.Count == 0)
                return eReturn.EMPTY;

            try
            {
                m_qReadyToWrite.TryDequeue(out wrBuff);
                return eReturn.SUCESS;
            }
            catch
            {
                return eReturn.ERROR;
            }
        }

        /// <summary>
        /// Deque item from m_qSaveWrite - the save queue of downlink hw
        /// </summary>
        /// <param name="wrBuff">Out item</param>
        /// <returns></returns>
        public eReturn ReadToSave(ref CBuffToWrite wrBuff)
        {
            if (m_qSaveWrite.Count == 0)
                return eReturn.EMPTY;

            try
            {
                m_qSaveWrite.TryDequeue(out wrBuff);
                return eReturn.SUCESS;
            }
            catch
            {
                return eReturn.ERROR;
            }
        }

        /// <summary>
        /// Send mag to client with Stop status of write voice channel
        /// </summary>
        private void SendStopWriteToClient(int iIndex)
        {
            #region Prepery For xml of the msg

            //  Data structure
            List<CDataStructure> DsDataForWriteMsg = new List<CDataStructure>();
            // Each entry is a name, a value and a text; this message reports a stopped port in
            // Null mode with hex value 0xd5.
            DsDataForWriteMsg.Add(new CDataStructure("Status", "0", "Stop"));
            DsDataForWriteMsg.Add(new CDataStructure("Mode", "0xd5", $"Null"));
            DsDataForWriteMsg.Add(new CDataStructure("HexData", "0xd5", $"Null"));
            DsDataForWriteMsg.Add(new CDataStructure("FilePath", "", ""));

            //  Message type
            int iCommand = (int)CTFConst.eCommand.WRITE_BUFFER;
            // WRITE_BUFFER is the default, so a type not covered by a case still yields a valid
            // command.
            switch (m_writeType)
            {
                case eWriteType.Buffer:
                    iCommand = (int)CTFConst.eCommand.WRITE_BUFFER;
                    break;
                case eWriteType.DataChannel:
                    iCommand = (int)CTFConst.eCommand.DATA_CHANNEL;
                    break;
                case eWriteType.VoiceChannel:
                    iCommand = (int)CTFConst.eCommand.WRITE_VOICE_CHANNEL;
                    break;
            }

            //  Send msg
            CMsgPacket msgToSend = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.XmlFromOtherProject,
                                            CMsgPacket.eTypeProject.XmlFromOtherProject, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, iCommand,
                                            m_device.DeviceInfo.CardJumper_UInt64, iIndex, false, DsDataForWriteMsg, true);

            #endregion
            CPacketFunction.SendToClient(null, msgToSend);
        }

        /// <summary>
        /// Send ivr_play_start or ivr_play_end msg  to card
        /// </summary>
        /// <param name="iPort">Port idex</param>
        /// <param name="bStatus">true - Start</param>
        private void SendIVRPlay(int iIndex, bool bStatus)
        {
            // In Buffer mode no IVR message goes to the card, neither at start nor at stop.
            if (m_writeType != eWriteType.Buffer)
            {
                #region Prepery For xml of msg

                //  Data structure
                List<CDataStructure> DsSIVRPlay = new List<CDataStructure>();
                if (bStatus)
                    DsSIVRPlay.Add(new CDataStructure("Status", "1", "Start"));
                else
                    DsSIVRPlay.Add(new CDataStructure("Status", "0", "Stop"));

                //  Create msg
                CMsgPacket msgToSend = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.XmlFromOtherProject,
                                                    CMsgPacket.eTypeProject.XmlFromOtherProject, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, (int)CTFConst.eCommand.IVR_PLAY_MODE,
                                                    m_device.DeviceInfo.CardJumper_UInt64, iIndex, false, DsSIVRPlay, true);

                #endregion
                CPacketFunction.SendToCard(m_device, msgToSend);
            }
        }

        /// <summary>
        /// Create a frame to send by all of the job of jobs
        /// </summary>
        /// <returns></returns>
        private CBuffToWrite CreateBuffToWrite()
        {
            int iLastIndex = 0;
            // The highest active slot sets the buffer length. Example: with jobs on slots 0 and 2,
            // the length is 3*128 = 384 bytes, and slot 1 is filled with 213. With no active job,
            // one slot is still produced.
            for (int i = 31; i >= 0; i--)
            {
                if (m_listJob[i].HasJob())
                {
                    iLastIndex = i;
                    break;
                }
            }
            CBuffToWrite cBuffToWrite = new CBuffToWrite();
            cBuffToWrite.InitBuff(iLastIndex + 1);
            // Frames are generated under the job lock, so DefineJob, CloseJob and ClearJobs cannot
            // change a job halfway through a pass.
            lock (m_objJobLock)
            {
                for (int i = 0; i <= iLastIndex; i++)
                {
                    cBuffToWrite.SetBuff(m_listJob[i].CreateBuff(), i);
                }
            }
            return cBuffToWrite;
        }

        /// <summary>
        /// Check if there is any job happening
        /// </summary>
        /// <returns>result of running job</returns>
        private bool HasJob()
        {
            // The scan runs without m_objJobLock; a job defined during the scan is picked up on
            // the next loop pass.
            foreach(CBufferJob cBufferJob in m_listJob)
            {
                if (cBufferJob.HasJob())
                    return true;
            }
            return false;
        }
        #endregion
        /// <summary>
        /// Active save or not queue
        /// </summary>
        /// <param name="bActive">true - Active</param>
        public void ActiceSave(bool bActive)
        {
            // Only buffers produced after this call are affected; buffers already queued for Read
            // are not copied into the save queue.
            m_bActiveSave = bActive;
        }
    }
    #endregion
}
