// Stand-in for CyUSB.dll, the Cypress USB driver library (a device: FX2 recorder cards).
// Only the members WelneNex calls. No card is on this machine, so the device list is empty
// and no attach event is raised; the recorder service runs with no card.
using System;
using System.Collections;
using System.Collections.Generic;

namespace CyUSB
{
    public static class CyConst
    {
        public const byte DEVICES_CYUSB = 0x01;
    }

    public class USBEventArgs : EventArgs
    {
        public USBDevice Device;
    }

    public class USBDeviceList : IEnumerable, IDisposable
    {
        private readonly List<USBDevice> _devices = new List<USBDevice>();
        public USBDeviceList(byte deviceMask) { }
        public event EventHandler DeviceAttached;
        public event EventHandler DeviceRemoved;
        public int Count => _devices.Count;
        public USBDevice this[int index] => _devices[index];
        public IEnumerator GetEnumerator() => _devices.GetEnumerator();
        public void Dispose() { }
    }

    public class USBDevice
    {
        public byte USBAddress { get; protected set; }
        public string Path { get; protected set; } = string.Empty;
    }

    public class CyUSBDevice : USBDevice
    {
        public CyUSBEndPoint[] EndPoints { get; protected set; } = new CyUSBEndPoint[0];
        public CyControlEndPoint ControlEndPt { get; protected set; } = new CyControlEndPoint();
    }

    public class CyFX2Device : CyUSBDevice
    {
        public bool LoadExternalRam(string fileName) => false;
    }

    public class CyUSBEndPoint
    {
        public byte Address { get; protected set; }
        public bool bIn => (Address & 0x80) != 0;
        public int MaxPktSize { get; protected set; }
        public uint TimeOut { get; set; }
        /// <summary>No card: nothing is transferred.</summary>
        public virtual bool XferData(ref byte[] buf, ref int len) { len = 0; return false; }
        public bool Abort() => true;
        public bool Reset() => true;
    }

    public class CyBulkEndPoint : CyUSBEndPoint { }

    public class CyControlEndPoint : CyUSBEndPoint
    {
        public byte Target, ReqType, Direction, ReqCode;
        public ushort Value, Index;
    }
}
