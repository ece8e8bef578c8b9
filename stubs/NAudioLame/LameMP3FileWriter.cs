// Stand-in for NAudio.Lame (not served by NuGet; its native libmp3lame is Windows-only): the
// called members only. The MP3 encoding is handed on to Debian's LAME program (`lame`), which
// reads the 16-bit PCM written here on its standard input.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using NAudio.Wave;

namespace NAudio.Lame
{
    public class ID3TagData
    {
        public string Subtitle, Artist, AlbumArtist, Comment, Genre;
    }

    public class LameMP3FileWriter : Stream
    {
        Process m_Lame;

        public LameMP3FileWriter(string outFileName, WaveFormat format, int bitRate, ID3TagData id3 = null)
        {
            if (format.Encoding != WaveFormatEncoding.Pcm || format.BitsPerSample != 16 || format.Channels > 2)
                throw new ArgumentException("Unsupported format: " + format);
            List<string> args = new List<string> { "--quiet", "-r", "--signed", "--little-endian", "--bitwidth", "16",
                "-s", (format.SampleRate / 1000.0).ToString(CultureInfo.InvariantCulture), "-m", format.Channels == 1 ? "m" : "s",
                "-b", bitRate.ToString(CultureInfo.InvariantCulture), "--add-id3v2" };
            if (id3 != null)
            {
                if (id3.Subtitle != null) args.AddRange(new[] { "--tv", "TIT3=" + id3.Subtitle });
                if (id3.Artist != null) args.AddRange(new[] { "--ta", id3.Artist });
                if (id3.AlbumArtist != null) args.AddRange(new[] { "--tv", "TPE2=" + id3.AlbumArtist });
                if (id3.Comment != null) args.AddRange(new[] { "--tc", id3.Comment });
                if (id3.Genre != null) args.AddRange(new[] { "--tg", id3.Genre });
            }
            // lame is no Mono program, so MONO_IOMAP does not map the callers' backslash paths for it.
            args.AddRange(new[] { "-", outFileName.Replace('\\', Path.DirectorySeparatorChar) });
            m_Lame = Process.Start(new ProcessStartInfo("lame", string.Join(" ", args.ConvertAll(Quote)))
                { UseShellExecute = false, RedirectStandardInput = true });
        }

        static string Quote(string s) => "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";

        public override void Write(byte[] buffer, int offset, int count) => m_Lame.StandardInput.BaseStream.Write(buffer, offset, count);

        public override void Close()
        {
            if (m_Lame != null)
            {
                Process lame = m_Lame;
                m_Lame = null;
                lame.StandardInput.Close();
                lame.WaitForExit();
                if (lame.ExitCode != 0) throw new IOException("lame failed with exit code " + lame.ExitCode);
            }
            base.Close();
        }

        public override bool CanRead => false;
        public override bool CanSeek => false;
        public override bool CanWrite => true;
        public override long Length => throw new NotSupportedException();
        public override long Position { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public override void Flush() => m_Lame?.StandardInput.BaseStream.Flush();
        public override int Read(byte[] buffer, int offset, int count) => throw new NotSupportedException();
        public override long Seek(long offset, SeekOrigin origin) => throw new NotSupportedException();
        public override void SetLength(long value) => throw new NotSupportedException();
    }
}
