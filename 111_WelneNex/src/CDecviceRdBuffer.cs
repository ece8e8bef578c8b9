/*
 * Reads a shared write buffer in 4096-byte blocks from its own position, sleeping 7 ms at a time
 * while the writer's position equals it.
 */
using MSILog;
using System;

namespace WelneNex
{
    class CDecviceRdBuffer
    {
        CDeviceWrBuffer m_WriteBuffer;
        private int m_iPosition;
        public CDecviceRdBuffer(CDeviceWrBuffer wrBuff)
        {
            m_iPosition = 0;
            m_WriteBuffer = wrBuff;
        }
        public void Read(ref byte[] buff)
        {
            while (m_iPosition == m_WriteBuffer.m_iPosition)
            {
                System.Threading.Thread.Sleep(7);
            }
            // buff must hold at least 4096 bytes.
            Buffer.BlockCopy(m_WriteBuffer.m_Buffer, m_iPosition, buff, 0, 4096);
            m_iPosition += 4096;
        }
    }
}
