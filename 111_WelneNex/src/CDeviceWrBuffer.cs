using System;

namespace WelneNex
{
    //================================================================
    // Name : CDeviceWrBuffer
    //================================================================
    internal class CDeviceWrBuffer
    {
        /// <summary>
        /// 196608 bytes is 48 blocks of 4096, so a write that is always 4096 bytes lands exactly on
        /// the end before wrapping.
        /// </summary>
        public const int m_iBuffSize = 196608; // = 128 Byte * 4 Ch * 384 
        public byte[] m_Buffer;
        public int m_iPosition;
        private  object m_lockObject;

        public enum EOutput
        {
            e_Sucess,
            e_ErrorInInputBufferSize,
            e_ErrorInCopyInputBuffer,
        };
        public CDeviceWrBuffer()
        {
            m_lockObject = new object();
            m_Buffer = new byte[m_iBuffSize];
            m_iPosition = 0;
        }
        ~CDeviceWrBuffer()
        {
            m_lockObject = null;
        }
        /// <summary>
        /// Accepts only blocks of exactly 4096 bytes and copies them into a circular buffer under a
        /// lock; any other size is refused without touching the buffer.
        /// </summary>
        public EOutput Write(byte[] buff, int iBuffSize)
        {
            lock (m_lockObject)
            {
                if (iBuffSize == 4096)
                {
                    try
                    {
                        Buffer.BlockCopy(buff, 0, m_Buffer, m_iPosition, iBuffSize);
                        m_iPosition += iBuffSize;
                        // Wraps to the start once the end is reached, so older data is overwritten
                        // with no check that it has been read.
                        if (m_iPosition >= m_iBuffSize)
                        {
                            m_iPosition = 0;
                        }
                    }
                    catch
                    {
                        return EOutput.e_ErrorInCopyInputBuffer;
                    }
                }
                else
                {
                    return EOutput.e_ErrorInInputBufferSize;
                }
            }
            return EOutput.e_Sucess;
        }
    }
}
