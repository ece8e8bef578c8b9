// Stand-in for Managed DirectX 1.1 DirectSound (Microsoft.DirectX.DirectSound.dll), a Windows-only library:
// only the members DirectXWrapper.Player calls. There is no sound device here: a secondary buffer keeps the
// written bytes in memory and its play cursor moves only by SetCurrentPosition.
using System;

namespace Microsoft.DirectX.DirectSound
{
    public enum CooperativeLevel { Normal = 1 }

    public enum WaveFormatTag : short { Pcm = 1 }

    public enum LockFlag { None = 0 }

    [Flags]
    public enum BufferDescriptionFlags
    {
        LocateInSoftware = 0x8, ControlFrequency = 0x20, ControlPan = 0x40, ControlVolume = 0x80,
        ControlEffects = 0x200, GlobalFocus = 0x8000
    }

    public class Device
    {
        public void SetCooperativeLevel(IntPtr owner, CooperativeLevel level) { }
    }

    public class DeviceInformation
    {
        public Guid DriverGuid { get; set; }
    }

    public class CaptureDevicesCollection
    {
        // The one capture device: the default device, empty GUID.
        public DeviceInformation this[int index]
        {
            get { if (index != 0) throw new ArgumentOutOfRangeException("index"); return new DeviceInformation(); }
        }
    }

    public class Capture
    {
        public Capture(Guid driverGuid) { }
    }

    public struct WaveFormat
    {
        public WaveFormatTag FormatTag { get; set; }
        public short Channels { get; set; }
        public int SamplesPerSecond { get; set; }
        public int AverageBytesPerSecond { get; set; }
        public short BlockAlign { get; set; }
        public short BitsPerSample { get; set; }
    }

    public class CaptureBufferDescription
    {
        public int BufferBytes { get; set; }
        public WaveFormat Format { get; set; }
    }

    public class BufferDescription
    {
        public int BufferBytes { get; set; }
        public WaveFormat Format { get; set; }
        public BufferDescriptionFlags Flags { get; set; }
        public bool ControlPan { get; set; }
        public bool LocateInSoftware { get; set; }
        public bool StickyFocus { get; set; }
        public bool CanGetCurrentPosition { get; set; }
        public bool ControlPositionNotify { get; set; }
    }

    public class SecondaryBuffer
    {
        private readonly byte[] m_data;

        public SecondaryBuffer(BufferDescription desc, Device device)
        {
            m_data = new byte[desc.BufferBytes];
            Frequency = desc.Format.SamplesPerSecond;
        }

        public int PlayPosition { get; private set; }

        // No device latency: the write cursor stands at the play cursor.
        public int WritePosition { get { return PlayPosition; } }

        public int Frequency { get; set; }

        // Writes wrap around the end of the buffer, as DirectSound's lock does.
        public void Write(int bufferStartingLocation, Array data, LockFlag flag)
        {
            int n = Buffer.ByteLength(data);
            if (n > m_data.Length) throw new ArgumentException("data");
            int start = bufferStartingLocation % m_data.Length;
            int first = Math.Min(n, m_data.Length - start);
            Buffer.BlockCopy(data, 0, m_data, start, first);
            Buffer.BlockCopy(data, first, m_data, 0, n - first);
        }

        public void SetCurrentPosition(int newPosition)
        {
            if (newPosition < 0 || newPosition >= m_data.Length) throw new ArgumentOutOfRangeException("newPosition");
            PlayPosition = newPosition;
        }

        public void Stop() { }
    }

    public struct BufferPositionNotify
    {
        public int Offset { get; set; }
        public IntPtr EventNotifyHandle { get; set; }
    }

    public class Notify
    {
        public Notify(SecondaryBuffer buffer) { }

        public void SetNotificationPositions(BufferPositionNotify[] positions) { }
    }
}
