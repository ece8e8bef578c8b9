/*
 * Exposes an existing stream, or a file opened for shared reading, as an NAudio WaveStream in the
 * format given by the caller. Reads, Length and Position pass straight through to that stream with
 * no header parsing, so every byte is treated as sample data.
 */
using NAudio.Wave;
using System.IO;

namespace WelneNex
{
    public class RawSourceWaveStream : WaveStream
    {
        private readonly Stream _sourceStream;
        private readonly WaveFormat _waveFormat;

        public RawSourceWaveStream(Stream sourceStream, WaveFormat waveFormat)
        {
            _sourceStream = sourceStream;
            _waveFormat = waveFormat;
        }

        public RawSourceWaveStream(string filePath, WaveFormat waveFormat)
        {
            _sourceStream = new FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read);
            _waveFormat = waveFormat;
        }

        public override void Close()
        {
            base.Close();
            // The underlying stream is owned by this object and closed with it, even when the
            // caller supplied it.
            _sourceStream.Close();
        }

        public override WaveFormat WaveFormat
        {
            get { return _waveFormat; }
        }

        public override long Length
        {
            get { return _sourceStream.Length; }
        }

        public override long Position
        {
            get
            {
                return _sourceStream.Position;
            }
            set
            {
                // A zero position is applied by seeking to the start first and then setting
                // Position as well.
                if (value == 0)
                {
                    _sourceStream.Seek(0, SeekOrigin.Begin);
                }
                _sourceStream.Position = value;
            }
        }

        public override int Read(byte[] buffer, int offset, int count)
        {
            // The count returned may be smaller than requested near the end of the source, and
            // reaches 0 at the end.
            return _sourceStream.Read(buffer, offset, count);
        }
    }
}
