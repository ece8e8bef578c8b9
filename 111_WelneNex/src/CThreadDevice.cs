using System;
using System.Linq;
using System.Threading;
using WelneNex.Models;

namespace WelneNex
{
    /// <summary>
    /// The card's data pipes: reads the Rd IN endpoints (2, 4, 6) into the device's read buffers,
    /// and the three blocks as one 12 KB frame into DeviceWriteBuffer that the processing and
    /// stream threads read; writes the frames CWrite builds to OUT endpoint 2 and, with write
    /// control on, the queued control packets. A failed transfer counts as that pipe's error.
    /// </summary>
    public class CThreadDevice
    {
        private const int c_iXferSize = 4096;
        private readonly CDevice _device;
        private Thread _thread;
        private volatile bool _bContinue;

        public CThreadDevice(CDevice device)
        {
            _device = device;
        }

        public void Start()
        {
            _bContinue = true;
            _thread = new Thread(ThreadBody) { Name = "CThreadDevice", IsBackground = true };
            _thread.Start();
        }

        public void Stop()
        {
            _bContinue = false;
            _thread?.Join(1000);
        }

        private UsbEndpointModel Endpoint(int iType, int iIndex)
        {
            return _device.DeviceInfo.EndpointList?.FirstOrDefault(d => d.EndpointType == iType && d.EndpointIndex == iIndex);
        }

        private void ThreadBody()
        {
            UsbEndpointModel rd1 = Endpoint(1, 2), rd2 = Endpoint(1, 4), rd3 = Endpoint(1, 6), wr = Endpoint(2, 2);
            byte[] buff = new byte[c_iXferSize], deviceFrame = new byte[3 * c_iXferSize];
            while (_bContinue)
            {
                if (Read(rd1, buff)) _device.Rd1WriteBuffer.Push(buff, c_iXferSize); else _device.AddErrRd1();
                Buffer.BlockCopy(buff, 0, deviceFrame, 0, c_iXferSize);
                if (Read(rd2, buff)) _device.Rd2WriteBuffer.Push(buff, c_iXferSize); else _device.AddErrRd2();
                Buffer.BlockCopy(buff, 0, deviceFrame, c_iXferSize, c_iXferSize);
                if (Read(rd3, buff)) _device.Rd3WriteBuffer.Push(buff, c_iXferSize); else _device.AddErrRd3();
                Buffer.BlockCopy(buff, 0, deviceFrame, 2 * c_iXferSize, c_iXferSize);
                _device.DeviceWriteBuffer.Push(deviceFrame, deviceFrame.Length);
                if (_device.ControlCommandService?.HasWriteControl() == true) _device.ControlCommandService.WriteControlJob();
                CWrite.CBuffToWrite wrBuff = null;
                if (_device.DeviceInfo.HasWrite && _device.m_writeJob.Read(ref wrBuff) == CWrite.eReturn.SUCESS && wr != null)
                {
                    byte[] frame = wrBuff.GetBuff();
                    int iLen = frame.Length;
                    if (!wr.UsbEndpoint.XferData(ref frame, ref iLen)) _device.AddErrWr();
                }
                if (rd1 == null) Thread.Sleep(10);
            }
        }

        private static bool Read(UsbEndpointModel endpoint, byte[] buff)
        {
            if (endpoint == null) return false;
            int iLen = buff.Length;
            return endpoint.UsbEndpoint.XferData(ref buff, ref iLen) && iLen == buff.Length;
        }
    }
}
