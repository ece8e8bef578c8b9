// Stand-in for CyUSB.dll, the Cypress USB driver library (a device: FX2 recorder cards).
// Only the members WelneNex calls. With no setting the device list is empty and no attach event
// is raised: the recorder service runs with no card. With CYUSB_SIMULATED_CARDS=N the bus holds N
// simulated cards: each starts with only its control pipe, takes any Intel HEX file as firmware,
// re-enumerates with six pipes, reports its structure on the control IN pipe (4 read voice
// buffers and 4 write buffers) and streams 4096-byte blocks every 16 ms on each read pipe: a
// 1 kHz A-law tone in the slots of its read voice buffers, A-law silence elsewhere.
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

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
        public USBDeviceList(byte deviceMask)
        {
            int.TryParse(Environment.GetEnvironmentVariable("CYUSB_SIMULATED_CARDS"), out int iCards);
            if (iCards <= 0) return;
            lock (SimulatedCard.Bus)
            {
                while (SimulatedCard.Bus.Count < iCards) SimulatedCard.Bus.Add(new SimulatedCard((byte)(SimulatedCard.Bus.Count + 1), false));
                _devices.AddRange(SimulatedCard.Bus);
                SimulatedCard.Renumerated += OnRenumerated;
            }
        }
        public event EventHandler DeviceAttached;
        public event EventHandler DeviceRemoved;
        public int Count => _devices.Count;
        public USBDevice this[int index] => _devices[index];
        public IEnumerator GetEnumerator() => _devices.ToList().GetEnumerator();
        public void Dispose() { SimulatedCard.Renumerated -= OnRenumerated; }

        private void OnRenumerated(USBDevice removed, USBDevice attached)
        {
            _devices.Remove(removed);
            DeviceRemoved?.Invoke(this, new USBEventArgs { Device = removed });
            _devices.Add(attached);
            DeviceAttached?.Invoke(this, new USBEventArgs { Device = attached });
        }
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
        public virtual bool LoadExternalRam(string fileName) => false;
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

    internal class SimulatedCard : CyFX2Device
    {
        public static readonly List<USBDevice> Bus = new List<USBDevice>();
        public static event Action<USBDevice, USBDevice> Renumerated;
        private static byte s_nextAddress = 2;
        private const int c_iVoiceBuffers = 4;

        private readonly byte _jumper;

        public SimulatedCard(byte jumper, bool bFirmware)
        {
            _jumper = jumper;
            USBAddress = s_nextAddress++;
            EndPoints = new CyUSBEndPoint[] { ControlEndPt };
            if (bFirmware)
                EndPoints = EndPoints.Concat(new[] { 0x81, 0x01, 0x82, 0x02, 0x84, 0x86 }.Select(a => new Pipe(this, (byte)a))).ToArray();
        }

        /// <summary>The image is taken as loaded; the card then leaves the bus and comes back with its pipes.</summary>
        public override bool LoadExternalRam(string fileName)
        {
            if (!File.Exists(fileName) || File.ReadLines(fileName).Any(l => l.Length > 0 && l[0] != ':')) return false;
            Task.Delay(1000).ContinueWith(t =>
            {
                var card = new SimulatedCard(_jumper, true);
                lock (Bus) Bus[Bus.IndexOf(this)] = card;
                Renumerated?.Invoke(this, card);
            });
            return true;
        }

        /// <summary>The card's reports: 64-byte blocks of 0xdd, framed messages (0xaa, length, group, subject, data, [index], 0xbb) and their end in [63].</summary>
        private readonly ConcurrentQueue<byte[]> _reports = new ConcurrentQueue<byte[]>();

        private void Report(params byte[] message)
        {
            byte[] block = new byte[64];
            block[0] = 0xdd;
            block[1] = 0xaa;
            block[2] = (byte)message.Length;
            message.CopyTo(block, 3);
            block[3 + message.Length] = 0xbb;
            block[63] = (byte)(4 + message.Length);
            _reports.Enqueue(block);
        }

        private class Pipe : CyBulkEndPoint
        {
            private readonly SimulatedCard _card;
            private readonly Stopwatch _clock = Stopwatch.StartNew();
            private long _lBlocks;

            public Pipe(SimulatedCard card, byte address)
            {
                _card = card;
                Address = address;
                MaxPktSize = (address & 0x0f) == 1 ? 64 : 512;
                if (address != 0x81) return;
                // CardStruct: read voice, write voice, read data channel counts, jumper (UINT64), Rd3 channel count.
                card.Report(2, 1, c_iVoiceBuffers, c_iVoiceBuffers, 0, 0, 0, 0, 0, 0, 0, 0, card._jumper, 0);
                // RdBuffStruct and WrBuffStruct of each buffer: channel, type (1 single voice) or mode (1 voice), buffer index.
                for (byte i = 0; i < c_iVoiceBuffers; i++) card.Report(2, 2, i, 1, i);
                for (byte i = 0; i < c_iVoiceBuffers; i++) card.Report(2, 3, i, 1, i);
            }

            public override bool XferData(ref byte[] buf, ref int len)
            {
                len = Math.Min(len, buf.Length);
                if (!bIn) return true;
                // The card sends a block every 16 ms: 128 samples at 8 kHz in each 128-byte slot;
                // what was not read for over a second is lost, as in a full FIFO.
                long lWait = ++_lBlocks * 16 - _clock.ElapsedMilliseconds;
                if (lWait > 0) Thread.Sleep((int)lWait);
                else if (lWait < -1000) _lBlocks = _clock.ElapsedMilliseconds / 16;
                if (Address == 0x81)
                {
                    byte[] block;
                    if (!_card._reports.TryDequeue(out block)) { block = new byte[64]; block[0] = 0xdd; }
                    Array.Copy(block, buf, len);
                    return true;
                }
                for (int i = 0; i < len; i++)
                    buf[i] = Address == 0x82 && i / 128 < c_iVoiceBuffers ? Tone[i % 8] : (byte)0xd5;
                return true;
            }

            private static readonly byte[] Tone = Enumerable.Range(0, 8).Select(k => NAudio.Codecs.ALawEncoder.LinearToALawSample((short)(8000 * Math.Sin(k * Math.PI / 4)))).ToArray();
        }
    }
}
