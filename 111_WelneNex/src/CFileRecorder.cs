using System;
using System.IO;
using LanriLio;

namespace WelneNex
{
    /// <summary>
    /// Writes what a dump thread pops to its file under Dump\ beside the service. A refused
    /// recording is closed and deleted.
    /// </summary>
    public class CFileRecorder
    {
        private readonly CThreadDump _dump;
        private FileStream _file;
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
        }

        public void WriteToFile(byte[] buff)
        {
            _file.Write(buff, 0, buff.Length);
        }

        public void StopSave()
        {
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
