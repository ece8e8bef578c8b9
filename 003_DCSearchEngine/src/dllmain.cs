using System;

namespace DCSearchEngine
{
    /// <summary>
    /// DC2Engine
    /// </summary>
    public class CDC2 : CDC
    {
        private const short DC2_MAX_MSP_COUNT = 4;
        private const byte DC2_MAX_MSP_CHANNELS_COUNT = 8;
        private const byte DC2_ORIGINAL_MSP_DATA_SIZE = 8;
        private const byte DC2_MSP_BUFFER_SIZE = 16;

        public byte m_nMspCount;
        public byte m_nMspDataSize;
        public byte m_nMspChannelsCount;
        public byte m_nDateTimeout;
        public int[] m_pMspFirstData;
        public int[,] m_pMspPattern;

        private TProcess[] m_nProcess;

        public byte[] cmp;

        public CDC2()
            : base()
        {
            this.m_bSaveDC = false;
            this.m_pMspFirstData = new int[DC2_MAX_MSP_COUNT];
            this.m_pMspPattern = new int[DC2_MAX_MSP_COUNT, DC2_ORIGINAL_MSP_DATA_SIZE];
            cmp = new byte[DC2_MSP_BUFFER_SIZE + 1];
            m_nProcess = new TProcess[DC2_MAX_MSP_COUNT];
        }

        public int initalize()
        {
            int nRetVal = this.InitializeEngine();
            if (nRetVal < 0)
                return nRetVal;

            if (nChannelsCount == 0)
                return -1;

            this.m_nMspCount = (byte)((nChannelsCount + 7) >> 3);
            this.m_nMspChannelsCount = (byte)Math.Min(nChannelsCount, DC2_MAX_MSP_CHANNELS_COUNT);
            this.m_nMspDataSize = (byte)(nChannelsCount << 1);
            this.m_nDateTimeout = (byte)(nChannelsCount * m_nMspCount >> 3);

            for (int i = 0; i < m_pMspPattern.Length / DC2_MAX_MSP_COUNT; i++)
            {
                this.m_pMspPattern[0, i] = 0xFF;
                this.m_pMspPattern[1, i] = 0xFF;
                this.m_pMspPattern[2, i] = 0xFF;
                this.m_pMspPattern[3, i] = 0xFF;
            }
            return nRetVal;
        }

        private int TestDc2Header(ref byte[] pBuffer, int nMspNumber, int nStartIndex)
        {
            // Counter
            int i, j, nIndex = -1;
            int nChannelValue;
            int nMaxIndex = 16;
            int pCommandDC2;
            if (nChannelsCount < 8)
                nChannelValue = nChannelsCount;
            else
                nChannelValue = 7;

            nMaxIndex = 16;
            pCommandDC2 = nMspNumber * 8 + 1;

            for (i = 0; i < 2; i++)
            {
                for (j = i; j < nMaxIndex; j += 2)
                {
                    if (j + nStartIndex + 2 >= pBuffer.Length)
                        return -1;

                    if (pBuffer[j + nStartIndex] + 1 != pBuffer[j + nStartIndex + 2] &&
                        pBuffer[j + nStartIndex] != pBuffer[j + 2 + nStartIndex] + nChannelValue
                        )
                    {
                        if ((j == nMaxIndex - 1 || j == nMaxIndex - 2) &&
                            (pBuffer[j + nStartIndex] + 1 == pBuffer[i + nStartIndex]))
                        {
                            return nIndex;
                        }
                        nIndex = -1;
                        break;
                    }
                    if (pBuffer[j + nStartIndex] == pCommandDC2)
                    {
                        nIndex = j + nStartIndex;
                    }
                }
                if (j >= nMaxIndex)
                {
                    break;
                }
            }
            return nIndex;
        }

        private int TestDc2Header2(ref byte[] pBuffer, int nMspNumber, int nStartIndex, ref int nProcessed, ref int nStart)
        {
            int i, j, nIndex = -1;
            int nChannelValue;
            int nMaxIndex = Math.Min(nChannelsCount << 1, DC2_MSP_BUFFER_SIZE);
            int pCommandDC2 = (nMspNumber << 3) + 1;
            const byte DC2_PREVIOUS_TEST = 1;
            byte nSafetyCounter = 0;

            if (nChannelsCount < DC2_MAX_MSP_CHANNELS_COUNT)
                nChannelValue = nChannelsCount - 1;
            else
                nChannelValue = DC2_MAX_MSP_CHANNELS_COUNT - 1;

            nProcessed = 0;
            for (i = 0; i < 2; i++)
            {
                nSafetyCounter = 0;
                for (j = i; j < nMaxIndex; j += 2)
                {
                    if (j + nStartIndex + 2 >= pBuffer.Length)
                        return -1;

                    if (pBuffer[j + nStartIndex] + 1 != pBuffer[j + nStartIndex + 2] &&
                        pBuffer[j + nStartIndex] != pBuffer[j + 2 + nStartIndex] + nChannelValue
                        )
                    {
                        if ((j == nMaxIndex - 1 || j == nMaxIndex - 2) &&
                            (pBuffer[j + nStartIndex] + 1 == pBuffer[i + nStartIndex]) ||
                            (nSafetyCounter == nChannelValue) && (pBuffer[j + nStartIndex] == pCommandDC2 + nChannelValue)
                            )
                        {
                            if (nMspNumber != 0 || nStart < 0)
                                nStart = i + nStartIndex;
                            nProcessed = j + nStartIndex;

                            if (pBuffer[j + nStartIndex] == pCommandDC2)
                                nIndex = j + nStartIndex;

                            return nIndex;
                        }
                        nIndex = -1; nProcessed = DC2_PREVIOUS_TEST;
                        break;
                    }
                    if (pBuffer[j + nStartIndex] == pCommandDC2)
                    {
                        nIndex = j + nStartIndex;
                        nSafetyCounter++;
                    }
                    else
                        nSafetyCounter++;
                }
                if (j >= nMaxIndex)
                {
                    break;
                }
            }

            if (nProcessed <= DC2_PREVIOUS_TEST && nIndex > -1)
                nProcessed = nMaxIndex - i;

            if (nMspNumber != 0 || nStart < 0)
                nStart = i + nStartIndex;
            return nIndex;
        }

        private bool IsDC(ref byte[] SignallingBuffer, int lSize, int nIndex)
        {
            try
            {
                if (nIndex < nChannelsCount || (nIndex + nChannelsCount) >= lSize)
                    return false;
                if (SignallingBuffer[nIndex] == 1)
                    return true;
                if (SignallingBuffer[nIndex] == nChannelsCount)
                {
                    if (SignallingBuffer[nIndex - nChannelsCount] == nChannelsCount - 1)
                        return true;
                }
                else
                    if (
                        SignallingBuffer[nIndex - 2] == SignallingBuffer[nIndex] - 1 ||
                        SignallingBuffer[nIndex + 2] == SignallingBuffer[nIndex] + 1)
                    return true;
            }
            catch (Exception e)
            {
                System.Diagnostics.Debug.Print(e.Message);
                return false;
            }
            return false;
        }

        public int CompileData4(byte[] SignallingBuffer, ref int lSize, ref int lsig, ref TCompileResult plCompileResult)
        {
            // Index Counters
            int i, j = 0, lPrevsig = (-1);
            bool bFoundAll = false;
            int bufferStart = -1;
            int nDashed = (nChannelsCount << 1) < DC2_MSP_BUFFER_SIZE ? nChannelsCount << 1 : DC2_MSP_BUFFER_SIZE;
            
            if (lsig < 0)
                lsig = 0;

            while (true)
            {
                // clear info
                for (i = 0; i < m_nMspCount; i++)
                {
                    m_nProcess[i].nStartIndex = -1;
                    m_nProcess[i].nMspIndex = -1;
                }

                while (lSize > 0)
                {
                    // Find pattern data
                    for (j = 0; j < m_nMspCount; j++)
                    {
                        // Find pattern in the buffer
                        m_pMspFirstData[j] = TestDc2Header2(ref SignallingBuffer, j, lsig, ref lPrevsig, ref bufferStart);
                        if (m_pMspFirstData[j] == -1)
                            continue;

                        if (j == 0 && Math.Abs(bufferStart - lsig) < 2)
                            bufferStart = lsig;

                        // If new data has found
                        m_nProcess[j].nStartIndex = bufferStart;
                        m_nProcess[j].nMspIndex = m_pMspFirstData[j];

                        if (lPrevsig > lsig)
                        {
                            lSize -= lPrevsig - lsig;
                            lsig += 13;
                        }
                        else
                        {
                            lSize -= lPrevsig + 1;
                            lsig += lPrevsig + 1;
                        }
                    }

                    bFoundAll = m_nProcess[0].nMspIndex != -1;

                    if (j == m_nMspCount)
                    {
                        for (i = 1; i < m_nMspCount; i++)
                        {
                            if (m_nProcess[i].nMspIndex == -1 || (m_nProcess[i - 1].nMspIndex == -1) ||
                                    (m_nProcess[i - 1].nMspIndex >= m_nProcess[i].nMspIndex))
                            {
                                bFoundAll = false;
                                break;
                            }
                        }
                    }

                    if (bFoundAll)
                        break;

                    lsig = lsig + 1;
                    lSize--;
                }

                // End of while (lSize)
                if (lSize <= 0 && !bFoundAll)
                {
                    plCompileResult = TCompileResult.crCantCompile;
                    return 1;
                }

                // AllignMsp
                int lVal = 0;
                for (i = 0; i < m_nMspCount; i++)
                {
                    if (i + 1 < m_nMspCount)
                    {
                        if ((Math.Abs(m_nProcess[i + 1].nStartIndex - m_nProcess[i].nStartIndex) % 2) != 0)
                        {
                            lVal = nDashed - Math.Abs(m_nProcess[i + 1].nStartIndex - m_nProcess[i].nStartIndex);

                            if (Math.Abs(lVal) > 3)
                            {
                                // try again
                                bFoundAll = false;
                                break;
                            }
                            m_nProcess[i + 1].nStartIndex = m_nProcess[i].nStartIndex + nDashed;
                        }
                    }
                    m_nProcess[i].nMspIndex -= m_nProcess[i].nStartIndex;
                }

                if (bFoundAll == false && lSize > 0)
                    continue;

                return 0;
            }
        }

        public int CompileData3(byte[] SignallingBuffer, int lSize, ref TCompileResult plCompileResult, ref short[] dc)
        {
            int lFirstData = (-1);
            bool bFoundAll;
            byte bErrorFound = 0;
            int i, j, nBufferIndex;
            byte pCompare;
            int lsig, nMspData;

            try
            {
                bFoundAll = false;
                lsig = 0;
                nBufferIndex = lSize;

                m_nProcess[0].nMsp = 0;
                m_nProcess[1].nMsp = DC2_ORIGINAL_MSP_DATA_SIZE;
                m_nProcess[2].nMsp = DC2_ORIGINAL_MSP_DATA_SIZE << 1;
                m_nProcess[3].nMsp = 24;

                if (CompileData4(SignallingBuffer, ref nBufferIndex, ref lsig, ref plCompileResult) != 0)
                    return (-1);

                lFirstData = m_nProcess[0].nStartIndex;

                bFoundAll = true;
                lSize = nBufferIndex;
                for (i = 0; i < m_nMspCount; i++)
                {
                    pCompare = (byte)((i * DC2_ORIGINAL_MSP_DATA_SIZE) + 1);
                    for (j = m_nProcess[i].nStartIndex; j < (lSize - DC2_MSP_BUFFER_SIZE); j += m_nMspDataSize)
                    {
                        try
                        {
                            if (SignallingBuffer[j + m_nProcess[i].nMspIndex] != pCompare)
                            {
                                lsig = j + m_nProcess[i].nMspIndex - 2;
                                if (CompileData4(SignallingBuffer, ref nBufferIndex, ref lsig, ref plCompileResult) != 0)
                                    return 0;
                                j = m_nProcess[i].nStartIndex;
                            }
                        }
                        catch (Exception e)
                        {
                            System.Diagnostics.Debug.Print(e.Message);
                        }
                        try
                        {
                            Array.ConstrainedCopy(SignallingBuffer, j + m_nProcess[i].nMspIndex, this.cmp, 0, DC2_MSP_BUFFER_SIZE - m_nProcess[i].nMspIndex);
                            Array.ConstrainedCopy(SignallingBuffer, j, this.cmp, DC2_MSP_BUFFER_SIZE - m_nProcess[i].nMspIndex, m_nProcess[i].nMspIndex);
                        }
                        catch (Exception e)
                        {
                            System.Diagnostics.Debug.Print(e.Message);
                        }
                        try
                        {
                            for (nMspData = 0; nMspData < DC2_ORIGINAL_MSP_DATA_SIZE; nMspData++)
                                dc[m_nProcess[i].nMsp + nMspData] = cmp[nMspData * 2 + 1];

                            m_nProcess[i].nMsp += m_nMspDataSize / 2;
                        }
                        catch (Exception e)
                        {
                            System.Diagnostics.Debug.Print(e.Message);
                        }
                    }
                }

                if (bFoundAll && bErrorFound > 0)
                    plCompileResult = TCompileResult.crCompiledWithErrors;
                else if (bFoundAll)
                    plCompileResult = TCompileResult.crCompiledSuccessfully;
                else
                    plCompileResult = TCompileResult.crCantCompile;
            }
            catch (Exception e)
            {
                System.Diagnostics.Debug.Print(e.Message);
                return lFirstData;
            }

            return lFirstData;
        }

        public int CompileData2554(byte[] SignallingBuffer, ref int lSize, ref int lsig, ref TCompileResult plCompileResult)
        {
            // Index Counters
            int i, j = 0, lPrevsig = (-1);
            bool bFoundAll = false;
            int bufferStart = -1;

            if (lsig < 0)
                lsig = 0;

            while (true)
            {
                // clear info
                for (i = 0; i < m_nMspCount; i++)
                {
                    m_nProcess[i].nStartIndex = -1;
                    m_nProcess[i].nMspIndex = -1;
                }

                while (lSize > 0)
                {
                    // Find pattern data
                    for (j = 0; j < m_nMspCount; j++)
                    {
                        // If diference data has found, then skip finding process
                        if (m_nProcess[j].nStartIndex != -1)
                            continue;

                        // Find pattern in the buffer
                        m_pMspFirstData[j] = TestDc2Header2(ref SignallingBuffer, j, lsig, ref lPrevsig, ref bufferStart);
                        if (m_pMspFirstData[j] == -1)
                            continue;

                        if (lPrevsig > lsig)
                        {
                            lSize -= lPrevsig - lsig;
                            lsig += 13;
                        }
                        else
                        {
                            lSize -= lPrevsig + 1;
                            lsig += lPrevsig + 1;
                        }

                        m_nProcess[j].nStartIndex = bufferStart;
                        m_nProcess[j].nMspIndex = m_pMspFirstData[j];

                    }

                    bFoundAll = m_nProcess[0].nMspIndex != -1;
                    // Test to can set the data
                    if (j == m_nMspCount)
                    {
                        for (i = 1; i < m_nMspCount; i++)
                        {
                            if (m_nProcess[i].nMspIndex == -1 || m_nProcess[i - 1].nMspIndex == -1)
                            {
                                bFoundAll = false;
                                break;
                            }
                        }
                    }

                    if (bFoundAll)
                        break;

                    lsig = lsig + 1;
                    lSize--;
                }

                // End of while (lSize)
                if (lSize <= 0 && !bFoundAll)
                {
                    plCompileResult = TCompileResult.crCantCompile;
                    return 1;
                }

                // AllignMsp
                int lVal;
                for (i = 0; i < m_nMspCount; i++)
                {
                    if (i + 1 < m_nMspCount)
                    {
                        if ((Math.Abs(m_nProcess[i + 1].nStartIndex - m_nProcess[i].nStartIndex) % 2) != 0)
                        {
                            lVal = 16 - Math.Abs(m_nProcess[i + 1].nStartIndex - m_nProcess[i].nStartIndex);

                            if (Math.Abs(lVal) > 3)
                            {
                                // try again
                                bFoundAll = false; break;
                            }
                            if (m_nProcess[i].nStartIndex - lVal < 0)
                            {
                                m_nProcess[i].nStartIndex += m_nMspDataSize;
                                m_nProcess[i].nMspIndex += m_nMspDataSize;
                            }

                            if ((m_nProcess[i].nStartIndex) < m_nProcess[i + 1].nStartIndex)
                                m_nProcess[i].nStartIndex -= lVal;
                            else
                                if (lVal > 0)
                                m_nProcess[i + 1].nStartIndex -= lVal;
                            else
                                m_nProcess[i].nStartIndex -= (Math.Abs(lVal));
                        }
                    }
                    m_nProcess[i].nMspIndex -= m_nProcess[i].nStartIndex;
                }

                if (bFoundAll == false && lSize > 0)
                    continue;

                return 0;
            }
        }

        private static bool Find255(byte b) { return b == 0xFF; }

        private int FindStartMspBuffer(byte[] SignallingBuffer, int lsig)
        {
            int lFirstData = -1;
            for (int i = lsig; i < SignallingBuffer.Length - 1; i++)
            {
                lFirstData = Array.FindIndex(SignallingBuffer, lsig, Find255);
                if (lFirstData >= 0)
                {
                    if (lFirstData < SignallingBuffer.Length - 2)
                    {
                        if (SignallingBuffer[lFirstData] == 0xFF)
                        {
                            return lFirstData;
                        }
                    }
                }
            }
            return -1;
        }

        public int CompileData2553(byte[] SignallingBuffer, int lSize, ref TCompileResult plCompileResult, ref short[] dc)
        {
            int lFirstData = (-1);

            bool bFoundAll;
            int bErrorFound, nStart;
            int nChannels;
            int i, j, k, nIndex;
            byte pCompare;
            int nMspData;
            int lsig, lPrevIndex = -1;

            try
            {
                nChannels = Math.Min(nChannelsCount << 1, DC2_MSP_BUFFER_SIZE);

                bFoundAll = false;
                bErrorFound = 0;
                lsig = 0;
                int nBufferIndex = lSize;

                /* Signalleing is corrups, So Remove the header DC2 (FF) */
                m_nProcess[0].nMsp = 0;
                m_nProcess[1].nMsp = DC2_ORIGINAL_MSP_DATA_SIZE;
                m_nProcess[2].nMsp = DC2_ORIGINAL_MSP_DATA_SIZE << 1;
                m_nProcess[3].nMsp = DC2_ORIGINAL_MSP_DATA_SIZE * (DC2_MAX_MSP_COUNT - 1);

                nStart = FindStartMspBuffer(SignallingBuffer, lsig);

                if (nStart < 0)
                    return 1;

                lsig = nStart + 1;

                if (CompileData4(SignallingBuffer, ref nBufferIndex, ref lsig, ref plCompileResult) != 0)
                    return -1;

                lFirstData = m_nProcess[0].nStartIndex;

                bFoundAll = true;
                lSize = nBufferIndex;
                for (i = 0; i < m_nMspCount; i++)
                {
                    pCompare = (byte)((i * DC2_ORIGINAL_MSP_DATA_SIZE) + 1);

                    j = nStart;

                    for (nIndex = m_nProcess[i].nStartIndex; nIndex < (lSize - m_nMspDataSize + 1); nIndex += m_nMspDataSize)
                    {
                        if (nIndex >= (j + 129 - m_nMspDataSize))
                        {
                            if (SignallingBuffer[j + 129] != 0xFF)
                            {
                                j = FindStartMspBuffer(SignallingBuffer, nIndex);
                                if (j < 0)
                                    break;

                                nIndex = j - m_nMspDataSize; nIndex++;
                            }
                            else j += 129;
                            continue;
                        }
                        try
                        {
                            if (SignallingBuffer[nIndex + m_nProcess[i].nMspIndex] != pCompare ||
                                SignallingBuffer[nIndex] == 0xFF)
                            {
                                if (SignallingBuffer[nIndex] == 0xFF) nIndex++;
                                if (SignallingBuffer[nIndex] == 0xFF) nIndex++;
                                if (SignallingBuffer[nIndex] == 0xFF) nIndex++;

                                lsig = nIndex;
                                lPrevIndex = lsig;
                                k = TestDc2Header2(ref SignallingBuffer, i, lsig, ref lPrevIndex, ref lsig);
                                if (k < 0)
                                {
                                    k = FindStartMspBuffer(SignallingBuffer, lsig);
                                    if (k < 0)
                                        continue;
                                    lsig = k + 1 + i * nChannels;
                                    j = k;

                                    nIndex = lsig;
                                    lPrevIndex = lsig;
                                    k = TestDc2Header2(ref SignallingBuffer, i, lsig, ref lPrevIndex, ref lsig);
                                    nIndex = lsig;

                                    if (k < 0)
                                        continue;
                                }

                                nIndex = lsig;
                                if (k - nIndex < 0)
                                    continue;

                                if (i > 0 && lsig - j > 0 && (lsig - j - 1) % nChannels != 0)
                                {
                                    nMspData = (k - j - 1) % nChannels;
                                    if (nMspData % 2 != 0)
                                    {
                                        lsig--;
                                        nIndex = lsig;
                                    }
                                }

                                if (k - nIndex < 0)
                                    continue;

                                m_nProcess[i].nMspIndex = k - nIndex;
                            }
                        }
                        catch (Exception e)
                        {
                            System.Diagnostics.Debug.Print(e.Message);
                        }
                        /*############ 
                        *    ALLIGN DATA
                        ############*/
                        try
                        {
                            if ((nIndex + m_nProcess[i].nMspIndex + nChannels - m_nProcess[i].nMspIndex) < SignallingBuffer.Length)
                            {
                                Array.Clear(this.cmp, 0, this.cmp.Length);
                                Array.ConstrainedCopy(SignallingBuffer, nIndex + m_nProcess[i].nMspIndex, this.cmp, 0, nChannels - m_nProcess[i].nMspIndex);
                                Array.ConstrainedCopy(SignallingBuffer, nIndex, this.cmp, nChannels - m_nProcess[i].nMspIndex, m_nProcess[i].nMspIndex);
                            }

                        }
                        catch (Exception e)
                        {
                            System.Diagnostics.Debug.Print(e.Message);
                        }
                        /*############ 
                        *    SET MSP TO LIST
                        ############*/
                        try
                        {
                            for (nMspData = 0; nMspData < Math.Min(nChannelsCount, DC2_MAX_MSP_CHANNELS_COUNT); nMspData++)
                                if (m_nProcess[i].nMsp + nMspData < dc.Length)
                                {
                                    dc[m_nProcess[i].nMsp + nMspData] = cmp[nMspData * 2 + 1];
                                }

                            m_nProcess[i].nMsp += nChannelsCount;
                        }
                        catch (Exception e)
                        {
                            System.Diagnostics.Debug.Print(e.Message);
                        }
                    }
                }
                if (bFoundAll && bErrorFound != 0)
                    plCompileResult = TCompileResult.crCompiledWithErrors;
                else if (bFoundAll)
                    plCompileResult = TCompileResult.crCompiledSuccessfully;
                else
                    plCompileResult = TCompileResult.crCantCompile;
            }
            catch (Exception e)
            {
                System.Diagnostics.Debug.Print(e.Message);
                return lFirstData;
            }

            return lFirstData;
        }

        /// <summary>
        /// Compile the data
        /// </summary>
        /// <param name="SignallingBuffer">Signalleing buffer</param>
        /// <param name="lSize">buffer size</param>
        /// <param name="plCompileResult">compile result</param>
        /// <param name="dc">dc data result</param>
        public int CompileData255(ref byte[] SignallingBuffer, int lSize, ref TCompileResult plCompileResult, ref short[] dc)
        {
            return CompileData2553(SignallingBuffer, lSize, ref plCompileResult, ref dc);
        }

        private int DC2_Index(int idx) { return idx % m_nMspDataSize; }

        #region PRIVATE CLASSES

        private struct TProcess
        {
            public int nStartIndex;
            public int nMspIndex;
            public int nMsp;
        }

        #endregion
    }

    /// <summary>
    /// DC3 Engine
    /// </summary>
    public class CDC3 : CDC
    {
        private const byte DC3FPGAHEADER = 0xAA;
        private const byte DC3MSPHEADER = 0xBB;

        private const byte DC3IGNOREORDER = 0;
        private const byte DC3IGNORESEQUENCE = 0;
        private byte fpga_header, msp_header;

        private byte[] m_pSignallingBuffer = new byte[16 * 4];
        private byte m_nBufferTop;

        private long m_lCurrentPos;
        private byte ignore_order;
        private byte ignore_sequence;

        private int nCounter = 1;
        public CDC3() : base()
        {
            m_nBufferTop = 0;
            Array.Clear(m_pSignallingBuffer, 0, m_pSignallingBuffer.Length - 1);
            m_lCurrentPos = 0;
            fpga_header = DC3FPGAHEADER;
            msp_header = DC3MSPHEADER;
            ignore_order = DC3IGNOREORDER;
            ignore_sequence = DC3IGNORESEQUENCE;
        }

        /// <summary>
        /// Compile the data
        /// </summary>
        /// <param name="SignallingBuffer">Signalleing buffer</param>
        /// <param name="lSize">buffer size</param>
        /// <param name="plCompileResult">compile result</param>
        /// <param name="dc">dc data result</param>
        public int CompileData(ref byte[] SignallingBuffer, int lSize, ref TCompileResult plCompileResult, ref short[] dc)
        {
            bool errorFound = false;
            bool decodeResult = false;
            nCounter = 0;
            while (m_lCurrentPos < lSize)
            {
                byte byRes;
                if (m_nBufferTop == 16 * 4)
                    byRes = 2;
                else
                {
                    if (m_nBufferTop == 0 && SignallingBuffer[m_lCurrentPos] != fpga_header)
                        errorFound = true;

                    byRes = AddToBuffer(SignallingBuffer[m_lCurrentPos++]);
                    if (byRes != 2 && m_nBufferTop == 16 * 4)
                        return 1;
                }
                switch (byRes)
                {
                    case 0xFF:
                        errorFound = true; break;
                    case 2:
                        if (DecodeData(ref errorFound, ref dc))
                            decodeResult = true;
                        m_nBufferTop = 0; break;
                }
            }

            m_lCurrentPos = 0;

            if (m_nBufferTop != 0)
                return 1;

            if (decodeResult && errorFound)
                plCompileResult = TCompileResult.crCompiledWithErrors;
            else if (decodeResult)
                plCompileResult = TCompileResult.crCompiledSuccessfully;
            else
                plCompileResult = TCompileResult.crCantCompile;
            return 0;
        }

        #region PRIVATE METHODS

        private byte MSP_Index(byte idx) { return (byte)(idx % 12); }

        private bool FormatMspBuffer(ref byte[] pBuffer, ref byte[] pResult, byte nStart)
        {
            const byte nPrevious = 1;
            int i, j;
            byte nTest;

            for (i = 0; i < 12; i++)
            {
                if (pBuffer[i + nStart] == this.msp_header)
                {
                    nTest = 0;
                    for (j = 1; j < 4; j++)
                    {
                        if (pBuffer[nStart + MSP_Index((byte)(i + j))] != this.msp_header)
                        {
                            if (nTest > 0)
                                break;
                            else
                                nTest = nPrevious;
                        }
                    }

                    if (j == 4)
                    {
                        i = MSP_Index((byte)(i + 4));
                        for (j = 0; j < 8; j++)
                            pResult[j] = pBuffer[nStart + MSP_Index((byte)(i + j))];
                        return true;
                    }
                }
            }
            return false;
        }

        private byte AddToBuffer(byte bData)
        {
            if (this.m_nBufferTop < 16)
            {
                if (bData == fpga_header)
                {
                    this.m_pSignallingBuffer[this.m_nBufferTop++] = bData;
                    return 0;
                }
                else
                {
                    this.m_nBufferTop = 0;
                    return 0xFF;
                }
            }
            else
                if (this.m_nBufferTop == 16 && bData == fpga_header)
                return 0;

            this.m_pSignallingBuffer[this.m_nBufferTop++] = bData;
            if (this.m_nBufferTop == 16 * 4)
                return 2;
            if (this.m_nBufferTop > 16 + 12)
                return 1;
            if (this.m_nBufferTop > 16 + 4)
                return 3;
            return 0;
        }

        private bool DecodeData(ref bool pbErrorFound, ref short[] dc)
        {
            const byte DC3MSPDATASIZE = 12;

            byte[] pMspBuffer = new byte[8];
            bool bReturn = false;
            byte index = 0;
            byte nSelector = 0;
            byte nStart = 16;
            byte bIgnore;

            index = 0;
            for (nSelector = 0; nSelector < 4; nSelector++)
            {
                if (FormatMspBuffer(ref m_pSignallingBuffer, ref pMspBuffer, nStart))
                {
                    bIgnore = (byte)((nSelector & 0x1) == ignore_order ? 1 : 0);
                    bReturn = true;
                    for (byte i = 0; i < 8; i++)
                    {
                        if (bIgnore == 0 || i != ignore_sequence)
                        {
                            dc[index + nCounter * 30] = pMspBuffer[i];
                            index++;
                        }
                    }
                }
                else
                    pbErrorFound = true;

                nStart += DC3MSPDATASIZE;
            }
            this.m_nBufferTop = 0;

            if (bReturn)
                this.nCounter++;

            return bReturn;
        }

        #endregion
    }
}
