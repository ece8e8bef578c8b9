/*
 * Manages a set of USB cards found through the CyUSB library. It finds them at start, on hot-plug
 * events and on a five-minute search timer, and hands each new one to a background worker that
 * starts it and gives it a small card number. Discovery never starts a device directly: it pushes
 * a CDeviceForDownloadFirmware onto a stack, and the worker thread created in the constructor pops
 * one entry per wait cycle, starts it and adds it to _deviceList under _LockCardStruct. Each step
 * of a device's life is reported to clients as a packet (codes 81 and 68), and a 20-second timer
 * compares the live card count with a stored count to set an alarm status whose ticks are also
 * forwarded to clients. Query methods look devices up by card jumper or UsbId and serialize them
 * to JSON, and Stop ends the timers, the worker loop and every started device.
 */
using Generals;
using Generals.Models;
using LanriLio;
using Newtonsoft.Json;
using WelneNex.Models;
using CyUSB;
using Network;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Timers;
using Environment = System.Environment;

namespace WelneNex
{
    public class CDeviceController
    {
        /// <summary>
        /// Alarm whose tick event is relayed to clients by _Alarm_m_evtTick; CardExistedInfo sets
        /// its status.
        /// </summary>
        private LanriLio.CAlarm _Alarm;
        /// <summary>
        /// Devices the worker has started, at most one per UsbId; the worker and OnDeviceRemoved
        /// add and remove entries under _LockCardStruct.
        /// </summary>
        public readonly List<CDevice> _deviceList;
        private readonly object _LockDeviceList = new object();
        /// <summary>
        /// The list created in the constructor carries no event handlers; Start replaces it with a
        /// fresh list subscribed to attach and remove events, and OnDeviceRemoved reads that list
        /// to learn which devices are still present.
        /// </summary>
        private USBDeviceList _usbDeviceList;

        const int VendorId = 0x04B4;
        const int ProductId = 0x00A1;

        private bool m_bTerminate = false;
        private readonly System.Timers.Timer _deviceTimer;
        private List<CDevice> _detectedDeviceList;

        /// <summary>
        /// Static, so this lock is shared by every controller instance; it guards additions and
        /// removals on _deviceList and the jumper snapshot taken in CardStructJob.
        /// </summary>
        private static readonly object _LockCardStruct = new object();
        private Thread _thStartDevice;
        /// <summary>
        /// A stack, so the most recently queued device is the next one the worker starts (last in,
        /// first out).
        /// </summary>
        private ConcurrentStack<CDeviceForDownloadFirmware> _WaitForStartDeviceList = new ConcurrentStack<CDeviceForDownloadFirmware>();
        System.Timers.Timer timerIOCheck = new System.Timers.Timer();
        System.Timers.Timer timerSearchCard = new System.Timers.Timer();
        /// <summary>
        /// Set when a device is queued so the worker cuts its current wait short; the worker clears
        /// it after each successful pop.
        /// </summary>
        private bool m_bBreakTheSleepForPop = false;
        /// <summary>
        /// The worker thread and both timers start here, before Start is called, so a search or
        /// count check can run as soon as the object exists; the thread's loop ends only once Stop
        /// sets m_bTerminate.
        /// </summary>
        public CDeviceController()
        {
            _deviceList = new List<CDevice>();
            _deviceTimer = new System.Timers.Timer();
            _detectedDeviceList = new List<CDevice>();
            _usbDeviceList = new USBDeviceList(CyConst.DEVICES_CYUSB);
            _thStartDevice = new Thread(StartDeviceJob);
            _thStartDevice.Start();
            // 300000 ms gives five minutes between periodic calls to SearchCards.
            timerSearchCard.Interval = 300000;
            timerSearchCard.Enabled = true;
            timerSearchCard.Elapsed += timerSearchCard_Elapsed;
            timerSearchCard.Start();

            // Every 20000 ms (20 s) CardExistedInfo re-checks the card count.
            timerIOCheck.Interval = 20000;
            timerIOCheck.Enabled = true;
            timerIOCheck.Elapsed += timerIOCheck_Elapsed;
            timerIOCheck.Start();

            _Alarm = new LanriLio.CAlarm();
            _Alarm.m_evtTick += _Alarm_m_evtTick;
        }

        /// <summary>
        /// Forwards the alarm's data items as one packet with code 108, passing null as the target
        /// to SendToClient, built the same way as the packets in SendCYDevicePacket and
        /// SendCardInitPacket.
        /// </summary>
        private void _Alarm_m_evtTick(List<CDataStructure> listData)
        {
            CMsgPacket pkt = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.CentralSubject, CMsgPacket.eTypeProject.CentralSubject,
                CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(108),
                ulong.MaxValue, -1, false, listData, true);
            CPacketFunction.SendToClient(null, pkt);
        }

        private void timerIOCheck_Elapsed(object sender, ElapsedEventArgs e)
        {
            CardExistedInfo();
        }

        private void timerSearchCard_Elapsed(object sender, ElapsedEventArgs e)
        {
            SearchCards();
        }

        /// <summary>
        /// Stop followed by Start makes System.Timers.Timer count its full interval again, so each
        /// call pushes the next periodic search a full five minutes out.
        /// </summary>
        public void RestartSearchTimer()
        {
            timerSearchCard.Stop();
            timerSearchCard.Start();
        }

        /// <summary>
        /// Queues a device for the worker and reports it with init value 1; the worker reports the
        /// same device with value 2 when it pops it, so clients see both the queued and the popped
        /// step. The sleep flag makes the worker pick it up within about 100 ms, and the timer
        /// restart keeps a periodic search from running right behind this discovery.
        /// </summary>
        private void AddToWaitForStartDeviceList(CDevice device, bool bForceDownload)
        {
            _WaitForStartDeviceList.Push(new CDeviceForDownloadFirmware(device, bForceDownload));
            SendCardInitPacket(device.DeviceInfo.CardJumper_UInt64, Convert.ToInt32(device.DeviceInfo.UsbId), 1);
            CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + device.DeviceInfo.UsbId + " - Push to InitCardQueue", 1);
            m_bBreakTheSleepForPop = true;
            RestartSearchTimer();
        }

        /// <summary>
        /// Worker loop: each pass pops at most one queued device, drops it if a started device
        /// already has the same UsbId, otherwise starts it, assigns CardJumper_Int and adds it to
        /// _deviceList, and then waits before the next pass.
        /// </summary>
        private void StartDeviceJob()
        {
            while (!m_bTerminate)
            {
                if (_WaitForStartDeviceList.Count > 0)
                {
                    CDeviceForDownloadFirmware stFirmwareStruct;
                    if (_WaitForStartDeviceList.TryPop(out stFirmwareStruct))
                    {
                        SendCardInitPacket(stFirmwareStruct._device.DeviceInfo.CardJumper_UInt64, Convert.ToInt32(stFirmwareStruct._device.DeviceInfo.UsbId), 2);
                        CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(stFirmwareStruct._device.DeviceInfo.CardJumper_UInt64) + "UsbId: " + stFirmwareStruct._device.DeviceInfo.UsbId + " - pop from InitCardQueue", 1);
                        // Duplicates are found by UsbId only; a duplicate entry is dropped without
                        // being started, but the sleep flag is still cleared below.
                        if (_deviceList.FirstOrDefault(d => d.DeviceInfo.UsbId == stFirmwareStruct._device.DeviceInfo.UsbId) == null)
                        {
                            // A failed Start is only logged; the device is still numbered and
                            // added to _deviceList.
                            if (!stFirmwareStruct._device.Start(stFirmwareStruct._forceFirmwareDowload))
                                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(stFirmwareStruct._device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + stFirmwareStruct._device.DeviceInfo.UsbId + " - Failed To Start Device Correctly", 1);

                            // CardJumper_Int is the smallest free number from 1 upward. With
                            // started numbers {1,3}, i=0 finds 1 taken and i=1 finds 2 free, so
                            // the device gets 2; with {1,2} there is no gap in 1..Count, so it
                            // gets Max+1 = 3; with an empty list it gets 1.
                            if (_deviceList.Count == 0)
                            {
                                stFirmwareStruct._device.DeviceInfo.CardJumper_Int = 1;
                            }
                            else
                            {
                                bool nontArranged = true;
                                for (int i = 0; i < _deviceList.Count; i++)
                                {
                                    if (_deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_Int == i + 1) == null)
                                    {
                                        nontArranged = false;
                                        stFirmwareStruct._device.DeviceInfo.CardJumper_Int = (i + 1);
                                        break;
                                    }
                                }
                                if (nontArranged)
                                {
                                    stFirmwareStruct._device.DeviceInfo.CardJumper_Int = _deviceList.Max(d => d.DeviceInfo.CardJumper_Int) + 1;
                                }
                            }

                            // Holding the lock keeps CardStructJob from building its jumper
                            // snapshot while the list grows.
                            lock (_LockCardStruct)
                            {
                                _deviceList.Add(stFirmwareStruct._device);
                            }
                        }
                        m_bBreakTheSleepForPop = false;
                    }
                }
                // Waits m_iDelayToStartDevices steps of 100 ms each, so a delay of 50 gives 5 s
                // between pops. When the flag is set, j jumps to the limit and the loop exits
                // after the current 100 ms sleep, so a newly queued device waits at most about
                // that long.
                for (int j = 0; j < CMainControl.m_iDelayToStartDevices && !m_bTerminate; j++)
                {
                    if (m_bBreakTheSleepForPop)
                        j = CMainControl.m_iDelayToStartDevices;
                    Thread.Sleep(100);
                }
            }
        }

        /// <summary>
        /// True while any device is still on the stack, meaning it has been queued but not yet
        /// popped by the worker.
        /// </summary>
        public bool IsDeviceWaitingInQueue()
        {
            return _WaitForStartDeviceList.Count > 0;
        }

        /// <summary>
        /// Runs only while no device has been started yet. It scans the bus, queues with forced
        /// firmware download every device whose UsbId is not in _deviceList, and logs listed
        /// devices that the scan no longer shows.
        /// </summary>
        public void SearchCards()
        {
            if (_deviceList.Count > 0) return;
            CMainControl.AddReportLog("SearchCards is starting", 1);
            CMainControl.AddReportLog("Searching for usb devices...", 1);
            USBDeviceList usbScanDevices = GetCyDeviceList();
            if (usbScanDevices.Count == 0)
                CMainControl.AddReportLog("No Device Founded", 1);
            else
            {
                // Deferred query: each enumeration of scanDevices wraps the USB devices in new
                // CDevice objects, so the comparisons below match by UsbId rather than by
                // reference.
                var scanDevices = usbScanDevices.Cast<CyUSBDevice>().Select(cyUsbDevice => new CDevice(cyUsbDevice));
                bool bNewDevice = false;
                foreach (var device in scanDevices)
                {
                    if (_deviceList.FirstOrDefault(d => d.DeviceInfo.UsbId == device.DeviceInfo.UsbId) == null)
                    {
                        bNewDevice = true;
                        CMainControl.AddReportLog("New USB Device : " + device.DeviceInfo.UsbId, 1);
                        SendCYDevicePacket(device.DeviceInfo.UsbId, eCYDeviceStatus.SWAttached_Check);
                        AddToWaitForStartDeviceList(device, true);
                    }
                    else
                    {
                        CMainControl.AddReportLog("Exsited USB Device : " + device.DeviceInfo.UsbId, 1);
                    }
                }
                if (!bNewDevice)
                {
                    CMainControl.AddReportLog("No new Device Founded", 1);
                }
                bool bNoExsitedDevice = false;
                // Reverse check: a listed device whose UsbId is missing from the scan counts as
                // absent, and it gets an extra log line when its pipe count is not 6.
                foreach (var device in _deviceList)
                {
                    if (scanDevices.FirstOrDefault(d=>d.DeviceInfo.UsbId == device.DeviceInfo.UsbId) == null)
                    {
                        bNoExsitedDevice = true;
                        if (device.GetPipeCount() != 6)
                        {
                            CMainControl.AddReportLog("Old USB Device with 0 Pipe : " + device.DeviceInfo.UsbId, 1);
                        }
                    }
                }
                if (!bNoExsitedDevice)
                {
                    CMainControl.AddReportLog("No unused Device Founded", 1);
                }
            }
        }

        /// <summary>
        /// Compares the stored card count from ReadExistedCardInfo with _deviceList and sets the
        /// alarm. A stored zero sets Noncard and returns without touching the store. Otherwise a
        /// mismatch sets Abnormal and stores the live count, so the next 20 s check reports Normal
        /// if nothing changes again: stored 2 with 1 live gives Abnormal and stores 1, then the
        /// next check finds 1 == 1 and sets Normal. If the live count drops to 0, the store becomes
        /// 0 and the next check sets Noncard.
        /// </summary>
        public void CardExistedInfo()
        {
            int code = 0;
            int iDeviceCount = 0;
            CPacketFunction.ReadExistedCardInfo(ref code, ref iDeviceCount);

            List<CDevice> deviceList = GetDeviceList();
            if (iDeviceCount == 0)
            {
                _Alarm.SetStatus(LanriLio.CAlarm.eFlag.Noncard);
                return;
            }
            else if (iDeviceCount != deviceList.Count)
            {
                _Alarm.SetStatus(LanriLio.CAlarm.eFlag.Abnormal);
                CPacketFunction.WriteExistedCardInfo(deviceList.Count);
                return;
            }

            _Alarm.SetStatus(LanriLio.CAlarm.eFlag.Normal);
        }

        /// <summary>
        /// Initial discovery: builds the USB list that later hot-plug events come from, logs each
        /// device's UsbId and pipe count, and queues every device with forced firmware download,
        /// reporting it with status SWAttached_Ini. Any exception is logged and turned into
        /// CallResult.Error.
        /// </summary>
        public CallResult Start()
        {
            try
            {
                CMainControl.AddReportLog("DeviceController Starting", 1);
                CMainControl.AddReportLog("Searching for usb devices...", 1);
                _usbDeviceList = GetCyDeviceList();
                // Only this list instance carries the handlers, and OnDeviceRemoved compares
                // against this same instance.
                _usbDeviceList.DeviceAttached += OnDeviceAttached;
                _usbDeviceList.DeviceRemoved += OnDeviceRemoved;

                if (_usbDeviceList.Count == 0)
                    CMainControl.AddReportLog("No Device Founded", 1);
                else
                {
                    CMainControl.AddReportLog("Count of usb devices : " + _usbDeviceList.Count.ToString(), 1);
                    List<CDevice> deviceList = new List<CDevice>();
                    foreach (CyUSBDevice usbDevice in _usbDeviceList)
                    {
                        deviceList.Add(new CDevice(usbDevice));
                    }
                    int iIndex = 1;
                    foreach (var device in deviceList)
                    {
                        CMainControl.AddReportLog($"{iIndex}) UsbIndex = {device.DeviceInfo.UsbId}, PipeCount = {device.GetPipeCount()}", 1);
                        iIndex++;
                    }

                    foreach (var device in deviceList.ToList())
                    {
                        AddToWaitForStartDeviceList(device, true);
                        SendCYDevicePacket(device.DeviceInfo.UsbId, eCYDeviceStatus.SWAttached_Ini);
                    }
                }
                CMainControl.AddReportLog("DeviceController Started Successfully", 1);
                return CallResult.Ok;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog("Start - " + e.Message, 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// The lock gives the device a consistent snapshot of every started device's
        /// CardJumper_UInt64 while the worker or OnDeviceRemoved may be changing _deviceList.
        /// </summary>
        public void CardStructJob(CDevice device, List<CDataStructure> listDataOfRecPacket)
        {
            lock (_LockCardStruct)
            {
                device.CardStructJob(_deviceList.Select(d => d.DeviceInfo.CardJumper_UInt64).ToList(), listDataOfRecPacket);
            }
        }

        /// <summary>
        /// Pass-through to the device; unlike CardStructJob it takes no lock, because it reads
        /// nothing from _deviceList.
        /// </summary>
        public void ReadBuffStructJob(CDevice device, List<CDataStructure> listDataOfRecPacket, int iIndex)
        {
            device.ReadBuffStructJob(listDataOfRecPacket, iIndex);
        }

        public void WriteBuffStructJob(CDevice device, List<CDataStructure> listDataOfRecPacket, int iIndex)
        {
            device.WriteBuffStructJob(listDataOfRecPacket, iIndex);
        }

        /// <summary>
        /// Sent as its integer value in SendCYDevicePacket (SWAttached_Ini=0, Attached=1,
        /// Removed=2, SWAttached_Check=3), so reordering or inserting members changes what clients
        /// receive. Start sends SWAttached_Ini, SearchCards sends SWAttached_Check, and the
        /// hot-plug handlers send the other two.
        /// </summary>
        private enum eCYDeviceStatus
        {
            SWAttached_Ini,
            Attached,
            Removed,
            SWAttached_Check
        }

        /// <summary>
        /// Hot-plug attach: wraps the new USB device, reports it as Attached and queues it without
        /// forced firmware download. The JSON sent to clients is built from _deviceList, so it
        /// lists only devices the worker has already started, not the one just queued. Exceptions,
        /// including a failed cast of the event arguments, are logged and swallowed.
        /// </summary>
        private void OnDeviceAttached(object sender, EventArgs eventArgs)
        {
            try
            {
                USBEventArgs usbEvent = (USBEventArgs)eventArgs;
                CyUSBDevice usbDevice = (CyUSBDevice)usbEvent.Device;
                if (usbDevice == null)
                    return;
                var device = new CDevice(usbDevice);
                SendCYDevicePacket(device.DeviceInfo.UsbId, eCYDeviceStatus.Attached);
                AddToWaitForStartDeviceList(device, false);
                CMainControl.m_TcpServerForClientInfo.SendMsgToAllAuthenticationClient(Environment.MachineName + ">Attached>" + GetServerJsonString());
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
            }
        }

        /// <summary>
        /// The event arguments are not used to find the device. Instead, any started device whose
        /// UsbId is absent from the current _usbDeviceList counts as removed, which relies on that
        /// list already reflecting the removal. Each such device is reported, announced to clients
        /// by its card jumper in decimal, stopped, and then taken out of _deviceList under the
        /// lock.
        /// </summary>
        private void OnDeviceRemoved(object sender, EventArgs eventArgs)
        {
            try
            {
                List<CDevice> remainingDeviceList =
                    _usbDeviceList.Cast<CyUSBDevice>().Select(usbDevice => new CDevice(usbDevice))
                        .ToList();

                List<CDevice> removedDevices =
                    _deviceList.Where(
                        d =>
                            !remainingDeviceList.Select(r => r.DeviceInfo.UsbId)
                                .Contains(d.DeviceInfo.UsbId))
                        .ToList();

                foreach (var device in removedDevices)
                {
                    SendCYDevicePacket(device.DeviceInfo.UsbId, eCYDeviceStatus.Removed);
                    CMainControl.AddReportLog("DEVICE REMOVED: " + device.GetDeviceCardCommandStr(), 1);
                    CMainControl.m_TcpServerForClientInfo.SendMsgToAllAuthenticationClient(Environment.MachineName + ">Removed>" + device.DeviceInfo.CardJumper_UInt64.ToString());
                    device.Stop(true);
                    lock (_LockCardStruct)
                    {
                        _deviceList.Remove(device);
                    }
                }
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
            }
        }

        /// <summary>
        /// Builds a code-81 packet with two items: index 0 holds the status as its integer string
        /// and index 1 holds the UsbId; ulong.MaxValue and -1 are passed the same way in every
        /// packet built in this class.
        /// </summary>
        private void SendCYDevicePacket(string strUsbIndex, eCYDeviceStatus status)
        {
            List<CDataStructure> listDataToSendPacket = new List<CDataStructure>();
            listDataToSendPacket.Add(CMsgPacket.CreateData(
                CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(81), 0, Convert.ToInt32(status).ToString()));
            listDataToSendPacket.Add(CMsgPacket.CreateData(
                CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(81), 1, strUsbIndex));
            CMsgPacket myClientPkt = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.CentralSubject, CMsgPacket.eTypeProject.CentralSubject,
                CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(81),
                ulong.MaxValue, -1, false, listDataToSendPacket, true);
            CPacketFunction.SendToClient(null, myClientPkt);
        }
        /// <summary>
        /// Builds a code-68 packet with the card jumper in decimal at index 0, value at index 1 and
        /// the USB address at index 2; callers in this class pass value 1 when a device is queued
        /// and 2 when the worker pops it.
        /// </summary>
        public void SendCardInitPacket(UInt64 cardJumper, int usbAddress, int value)
        {
            List<CDataStructure> listDataToSendPacket = new List<CDataStructure>();
            listDataToSendPacket.Add(CMsgPacket.CreateData(
                CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(68), 0, cardJumper.ToString()));
            listDataToSendPacket.Add(CMsgPacket.CreateData(
                CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(68), 1, value.ToString()));
            listDataToSendPacket.Add(CMsgPacket.CreateData(
                CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(68), 2, usbAddress.ToString()));
            CMsgPacket myClientPkt = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.CentralSubject, CMsgPacket.eTypeProject.CentralSubject,
                CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder, Convert.ToInt32(68),
                ulong.MaxValue, -1, false, listDataToSendPacket, true);
            CPacketFunction.SendToClient(null, myClientPkt);
        }
        /// <summary>
        /// Gives one command string per started device, in _deviceList order; returns null if
        /// building any of them throws.
        /// </summary>
        public List<string> GetDevicesStringInfo()
        {
            try
            {
                var output =
                            _deviceList.Select(
                                device =>
                                device.GetDeviceCardCommandStr()).ToList();
                return output;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
                return null;
            }
        }

        /// <summary>
        /// Returns the live list itself, not a copy, so callers share the same object the worker
        /// and OnDeviceRemoved update.
        /// </summary>
        public List<CDevice> GetDeviceList()
        {
            return _deviceList;
        }

        /// <summary>
        /// Builds a fresh enumeration of CyUSB devices on every call.
        /// </summary>
        public USBDeviceList GetCyDeviceList()
        {
            return new USBDeviceList(CyConst.DEVICES_CYUSB);
        }

        /// <summary>
        /// A string that parses as UInt64 is matched only against card jumpers, and anything else
        /// only against UsbId, so "5" looks for card jumper 5 and never for a UsbId "5". Returns
        /// null when nothing matches.
        /// </summary>
        public CDevice GetDevice(string usbIdOrCardJumper)
        {
            UInt64 cardJumper;
            return UInt64.TryParse(usbIdOrCardJumper, out cardJumper) ? _deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == cardJumper) : _deviceList.FirstOrDefault(d => d.DeviceInfo.UsbId == usbIdOrCardJumper);
        }

        /// <summary>
        /// Returns server JSON holding only the matched device, a readable error text when no
        /// device matches, or "Error Executing Command" if building or serializing throws.
        /// </summary>
        public string GetDeviceInfo(string usbIdOrCardJumper)
        {
            try
            {
                CDevice device = GetDevice(usbIdOrCardJumper);
                if (device == null)
                {
                    return "Invalid CardJumper or UsbId: " + usbIdOrCardJumper + ".";
                }
                JsonServerModel jsonServerModel = GetJsonServerModel();
                jsonServerModel.DeviceList.Add(GetJsonDeviceModel(device));
                return JsonConvert.SerializeObject(jsonServerModel);
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
                return "Error Executing Command";
            }
        }

        /// <summary>
        /// Serializes the server model with every started device; returns an empty string on any
        /// exception, and OnDeviceAttached sends that string as it is.
        /// </summary>
        public string GetServerJsonString()
        {
            try
            {
                var serverInfo = GetJsonServerModel();
                foreach (var device in _deviceList)
                {
                    serverInfo.DeviceList.Add(GetJsonDeviceModel(device));
                }
                return JsonConvert.SerializeObject(serverInfo);
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
                return string.Empty;
            }
        }

        /// <summary>
        /// Flattens one device into a JsonDeviceModel. ReadChannelList first gets the voice
        /// channels (mode string 1) and then the read data channels (mode string 2), each data
        /// channel joined to its read buffer; WriteChannelList gets write voice channels, then
        /// write data channels. A buffer's Information of 1 sets HasMessage and 2 sets HasMspData.
        /// Any exception is logged and yields null.
        /// </summary>
        private JsonDeviceModel GetJsonDeviceModel(CDevice device)
        {
            try
            {
                JsonDeviceModel deviceModel = new JsonDeviceModel()
                {
                    CardJumper_UInt64 = device.DeviceInfo.CardJumper_UInt64,
                    Card_Jumper_Int = device.DeviceInfo.CardJumper_Int,
                    UsbId = device.DeviceInfo.UsbId,
                    CardName =
                        CGeneral.ConvertToHex(device.DeviceInfo.CardJumper_UInt64) + "-" + device.DeviceInfo.CardIdName,
                    HasRead1 = device.DeviceInfo.HasRead1,
                    HasRead2 = device.DeviceInfo.HasRead2,
                    HasRead3 = device.DeviceInfo.HasRead3,
                    HasWrite = device.DeviceInfo.HasWrite,

                    IsRd1Recording = device.IsRd1Recording,
                    IsRd2Recording = device.IsRd2Recording,
                    IsRd3Recording = device.IsRd3Recording,

                    IsRd1TcpStreaming = device.IsRd1TcpStreaming,
                    IsRd2TcpStreaming = device.IsRd2TcpStreaming,
                    IsRd3TcpStreaming = device.IsRd3TcpStreaming,

                    ReadVoiceChannelCount = device.DeviceInfo.ReadVoiceChannelCount,
                    WriteVoiceChannelCount = device.DeviceInfo.WriteVoiceChannelCount,

                    ReadDataChannelCount = device.DeviceInfo.ReadDataChannelCount,
                    WriteDataChannelCount = device.DeviceInfo.WriteDataChannelCount,

                    Rd3ChannelCount = device.DeviceInfo.Rd3ChannelCount,

                    MipsTcpPort = device.DeviceInfo.MipsTcpPort,
                    DataReadyTcpPort = device.DeviceInfo.DataReadyTcpPort,
                    RdDiffTcpPort = device.DeviceInfo.RdDiffTcpPort,

                    ReadChannelList =
                                device.DeviceInfo.ReadVoiceChannelList.Select(
                                    r => new JsonChannelModel
                                    {
                                        ChannelIndex = r.ChannelIndex,
                                        ChannelName = r.ToString(),
                                        CardJumper = device.DeviceInfo.CardJumper_UInt64,
                                        ChannelMode = RealMapChannelMode.GetString(1),
                                        ChannelType = VoiceChannel.GetString(r.ChannelType),
                                        IsRecording = r.IsRecording
                                    }).ToList(),
                    WriteChannelList =
                                device.DeviceInfo.WriteVoiceChannelList.Select(
                                    r => new JsonChannelModel
                                    {
                                        ChannelIndex = r.ChannelIndex,
                                        CardJumper = device.DeviceInfo.CardJumper_UInt64,
                                        ChannelMode = RealMapChannelMode.GetString(1),
                                    }).ToList(),
                    EndpointList =
                                device.DeviceInfo.EndpointList.Select(
                                    r => new JsonEndpointModel
                                    {
                                        EndpointName = r.ToString(),
                                        EndpointIndex = r.EndpointIndex
                                    }).ToList(),

                    ReadBuffChList =
                                device.DeviceInfo.ReadBuffChList.Select(
                                    r => new JsonBufferModel
                                    {
                                        BufferIndex = r.BufferIndex,
                                        VoiceChannelType = VoiceChannel.GetString(r.VoiceChannelType),
                                        RealMapChannelMode = RealMapChannelMode.GetString(r.RealMapChannelMode),
                                        RealMapChannelId = r.RealMapChannelId,
                                        DataChannelModeType = DataChannelMode.GetString(r.Information == 1),
                                        CardJumper = r.CardJumper,
                                        IsRecording = r.IsRecording,
                                        HasMessage = r.Information == 1,
                                        HasMspData = r.Information == 2
                                    })
                                    .ToList(),
                    WriteBuffChannelList =
                                device.DeviceInfo.WriteBuffChannelList.Select(
                                    r => new JsonBufferModel
                                    {
                                        BufferIndex = r.BufferIndex,
                                        CardJumper = r.CardJumper,
                                        VoiceChannelType = VoiceChannel.GetString(r.VoiceChannelType),
                                        RealMapChannelMode = RealMapChannelMode.GetString(r.RealMapChannelMode),
                                        RealMapChannelId = r.RealMapChannelId,
                                        DataChannelModeType = DataChannelMode.GetString(r.Information == 1)

                                    })
                                    .ToList()
                };


                // Single throws unless exactly one read buffer has the data channel's BufferIndex;
                // that exception lands in the catch below and the method returns null.
                foreach (var jsonChannelModel in
                            (from dataChannel in device.DeviceInfo.ReadDataChannelList
                             let buffer = device.DeviceInfo.ReadBuffChList.Single(r => r.BufferIndex == dataChannel.BufferIndex)
                             select new JsonChannelModel
                             {
                                 ChannelMode = RealMapChannelMode.GetString(2),
                                 ChannelType = string.Empty,
                                 CardJumper = device.DeviceInfo.CardJumper_UInt64,
                                 ChannelIndex = dataChannel.ChannelIndex,
                                 ChannelName = dataChannel.ToString(),
                                 IsRecording = dataChannel.IsRecording,
                                 SyncStatus = buffer.SyncStatus,
                                 IncStatus = buffer.IncStatus,
                                 DataChannelMode = DataChannelMode.GetString(buffer.Information == 1),
                             }))
                {
                    deviceModel.ReadChannelList.Add(jsonChannelModel);
                }
                deviceModel.WriteChannelList.AddRange(device.DeviceInfo.WriteDataChannelList.Select(
                    d => new JsonChannelModel
                    {
                        ChannelIndex = d.ChannelIndex,
                        ChannelMode = RealMapChannelMode.GetString(2),
                        CardJumper = device.DeviceInfo.CardJumper_UInt64,
                        ChannelName = d.ToString()
                    })
                    .ToList());

                return deviceModel;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
                return null;
            }
        }

        /// <summary>
        /// Server header with the machine name, the local IP and an empty DeviceList for callers to
        /// fill; returns null if building it throws, and the callers' later DeviceList access then
        /// throws into their own catch blocks.
        /// </summary>
        private JsonServerModel GetJsonServerModel()
        {
            try
            {
                return new JsonServerModel
                {
                    ServerName = Environment.MachineName,
                    Ip = NetworkTools.GetLocalIpAddress(),
                    DeviceList = new List<JsonDeviceModel>()
                };
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
                return null;
            }
        }

        /// <summary>
        /// Maps the outcome to CallResult: DeviceNoFound when usbIdOrCardJumper matches nothing, Ok
        /// or Error from the device's own write, and Error on any exception.
        /// </summary>
        public CallResult WriteToControlEndpoint(CXmlStructure.SubjectXmlDoc subjects, string usbIdOrCardJumper, string data)
        {
            try
            {
                CDevice device = GetDevice(usbIdOrCardJumper);
                if (device == null)
                {
                    CMainControl.AddErrorLog("Invalid Invalid CardJumper or UsbId: " + usbIdOrCardJumper, 1);
                    return CallResult.DeviceNoFound;
                }

                return device.WriteToControlEndpoint(CMainControl.Mc._XmlGroupSubject, data) ? CallResult.Ok : CallResult.Error;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// Sets the same flag value on every started device.
        /// </summary>
        public void CheckBytes(bool checkBytes)
        {
            foreach (var device in _deviceList)
            {
                device.CheckBytes = checkBytes;
            }
        }

        /// <summary>
        /// Toggles each device's own flag, so devices that start out different stay different
        /// rather than all being set to one value.
        /// </summary>
        public void SendTestByte()
        {
            foreach (var device in _deviceList)
            {
                device.SendTestByte = !device.SendTestByte;
            }
        }

        /// <summary>
        /// Stops the timers first so no search or count check runs during shutdown. It then sets
        /// m_bTerminate so the worker loop exits after its current 100 ms sleep, stops every
        /// started device, and releases the USB list before clearing _deviceList. Exceptions are
        /// logged, and any steps after the failing one are skipped.
        /// </summary>
        public void Stop()
        {
            try
            {
                timerSearchCard.Stop();
                timerIOCheck.Stop();
                _Alarm.Close();
                CMainControl.AddReportLog("DeviceController Stopping", 1);
                m_bTerminate = true;
                _deviceTimer.Enabled = false;
                foreach (var device in _deviceList)
                {
                    device.Stop(true);
                }
                _usbDeviceList?.Dispose();
                _deviceList.Clear();

                CMainControl.AddReportLog("DeviceController Stopped Successfully", 1);
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog(e.Message, 1);
            }
        }

        /// <summary>
        /// Queue entry pairing a device with whether its Start should force a firmware download:
        /// true from Start and SearchCards, false from hot-plug attach.
        /// </summary>
        private class CDeviceForDownloadFirmware
        {
            public CDevice _device;
            public bool _forceFirmwareDowload = false;
            public CDeviceForDownloadFirmware(CDevice device, bool bForceDownload)
            {
                _forceFirmwareDowload = bForceDownload;
                _device = device;
            }

        }
    }
}
