using System;
using System.IO;
using LanriLio;

namespace WelneNex
{
    /// <summary>
    /// Writes what a dump thread pops to its file under Dump\ beside the service: a voice dump
    /// (saveFileType 1) as an A-law WAV file, other dumps raw. A refused recording is closed and
    /// deleted.
    /// </summary>
    public class CFileRecorder
    {
        private readonly CThreadDump _dump;
        private FileStream _file;
        private bool _bWav;
        public string FilePath { get; private set; }
        public bool IsSaving => _file != null;

        public CFileRecorder(CThreadDump dump)
        {
            _dump = dump;
        }

        public void StartSave(string strFilePath, int saveFileType, int voiceChannelType)
        {
            FilePath = Path.IsPathRooted(strFilePath) ? strFilePath : Path.Combine(CGeneral.GetTarget(), "Dump", strFilePath);
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath));
            _file = new FileStream(FilePath, FileMode.Create, FileAccess.Write, FileShare.Read);
            _bWav = saveFileType == 1;
            if (!_bWav) return;
            // A-law (format 6), 8000 Hz, 8 bits, voiceChannelType channels (a left/right channel's
            // bytes come interleaved).
            var w = new BinaryWriter(_file);
            w.Write("RIFF".ToCharArray()); w.Write(0); w.Write("WAVEfmt ".ToCharArray()); w.Write(16);
            w.Write((short)6); w.Write((short)voiceChannelType); w.Write(8000); w.Write(8000 * voiceChannelType);
            w.Write((short)voiceChannelType); w.Write((short)8); w.Write("data".ToCharArray()); w.Write(0);
            // Open sizes while recording, those of a file of int.MaxValue bytes, so that a reader of
            // the bytes written so far reads to their end: NAudio's WaveFileReader steps over the data
            // chunk by its size, which a MemoryStream refuses past int.MaxValue (0xFFFFFFFF fails).
            WriteSizes(int.MaxValue);
        }

        private void WriteSizes(long lLength)
        {
            var w = new BinaryWriter(_file);
            _file.Position = 4;
            w.Write((uint)(lLength - 8));
            _file.Position = 40;
            w.Write((uint)(lLength - 44));
            _file.Position = _file.Length;
        }

        public void WriteToFile(byte[] buff)
        {
            _file.Write(buff, 0, buff.Length);
        }

        public void StopSave()
        {
            if (_bWav && _file != null)
                WriteSizes(_file.Length);
            _file?.Close();
            _file = null;
        }

        public void RefusedSave()
        {
            StopSave();
            File.Delete(FilePath);
        }
    }

    /// <summary>
    /// The file name a channel recording gets, kept while the channel records.
    /// </summary>
    public class CFileNameInfo
    {
        public ulong m_iCardJumper;
        public int m_iChannelIndex;
        public string m_strFileName;

        public CFileNameInfo(ulong iCardJumper, int iChannelIndex)
        {
            m_iCardJumper = iCardJumper;
            m_iChannelIndex = iChannelIndex;
            m_strFileName = Guid.NewGuid().ToString();
        }
    }

    /// <summary>
    /// Subject codes of the recorder group of Xml\THW64Message.xml that the code names.
    /// </summary>
    public enum CMsgCode : byte
    {
        GB_IncErrValueUpdateFromCard__UpdateDetailInfo = 82
    }
}

namespace WelneNex
{
    public static class CHexExtension
    {
        public static string ConvertToHex(this ulong iValue)
        {
            return LanriLio.CGeneral.ConvertToHex(iValue);
        }
    }
}
