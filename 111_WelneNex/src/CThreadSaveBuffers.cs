/*
 * Runs one background thread per device that copies channel audio to files. Each pass asks every
 * channel in the list for a 128-byte block. Each channel that reports QUEUE_NOERROR has its block
 * handed to its recorder's WriteToFile. Start launches the thread. Stop raises the terminate flag,
 * waits for the thread, and then ends any recording still saving. The constructor makes sure the
 * Record folder next to the assembly exists.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using Generals;
using LanriLio;
using WelneNex.Services;

namespace WelneNex
{
    public class CThreadSaveBuffers
    {
        /// <summary>
        /// Reads and writes go through a lock, so the value Stop sets on the caller's thread is
        /// seen by the worker loop.
        /// </summary>
        private bool Terminated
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

        private readonly object _terminateLock = new object();
        private const int BufferSize = 128;
        private readonly CDevice _device;
        private readonly Thread _thread;
        private bool _terminated;
        private readonly List<CVoiceChannel> _channelList;
        private readonly string _recordDirectory;

        public CThreadSaveBuffers(CDevice device, List<CVoiceChannel> channelList)
        {
            _device = device;
            _thread = new Thread(ThreadBody);
            _channelList = channelList;
            _recordDirectory = LocationService.GetAssemblyPath() + "\\Record\\";
            // Creating the folder succeeds when it already exists, so constructing several
            // instances is harmless.
            Directory.CreateDirectory(_recordDirectory);
        }

        public bool Start()
        {
            try
            {
                // A Thread can be started once only. A second Start throws ThreadStateException,
                // which is logged, and returns false.
                _thread.Start();
                return true;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - {e.Message}", 1);
                return false;
            }
        }

        private void ThreadBody()
        {
            var buffer = new byte[BufferSize];
            while (!Terminated)
            {
                try
                {
                    // Where is evaluated lazily, so each channel's ReadBuffer runs immediately
                    // before its own WriteToFile. The single shared buffer therefore holds that
                    // channel's block when it is written.
                    foreach (var channel in _channelList.Where(channel => channel.ReadBuffer(ref buffer) == CGenericWriteBuffer<Generals.Models.BufferModel>.QUEUE_NOERROR))
                    {
                        channel.Recorder.WriteToFile(buffer);
                    }
                }
                catch (Exception e)
                {
                    // Errors are logged and the loop continues with the next pass. Only Terminated
                    // ends it.
                    CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - {e.Message}", 1);
                }
            }
        }

        public bool Stop()
        {
            try
            {
                Terminated = true;
                // Joining before StopSave ensures no WriteToFile from the worker overlaps the
                // recorders being closed.
                _thread.Join();
                foreach (var channel in _channelList.Where(channel => channel.Recorder.IsSaving))
                {
                    channel.Recorder.StopSave();
                }
                return true;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - {e.Message}", 1);
                return false;
            }
        }
    }
}
