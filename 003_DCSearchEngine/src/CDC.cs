namespace DCSearchEngine
{
    /// <summary>
    /// Result of compiling one signalling buffer.
    /// </summary>
    public enum TCompileResult
    {
        crCantCompile,
        crCompiledWithErrors,
        crCompiledSuccessfully
    }

    /// <summary>
    /// Base of the DC engines: the channel count the caller sets and the engine start.
    /// </summary>
    public abstract class CDC
    {
        // The 4 MSPs of the signalling hardware carry 8 channels each.
        private const int MAX_CHANNELS_COUNT = 32;

        public int nChannelsCount;
        protected bool m_bSaveDC;

        protected int InitializeEngine()
        {
            if (nChannelsCount < 0 || nChannelsCount > MAX_CHANNELS_COUNT)
                return -2;
            return 0;
        }
    }
}
