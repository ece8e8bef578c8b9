/*
 * Converts audio files between 16-bit PCM WAV, A-law WAV and MP3 using NAudio and its LAME MP3
 * writer, and patches the headers of existing files in place. Each conversion method opens a
 * reader on the input file, chains one or two format conversion streams or the MP3 writer, and
 * writes the whole result to the output path. Instead of throwing, the conversion methods catch
 * any exception, copy its message into the shared static ErrorMessage and return an error code. A
 * caller should therefore read ErrorMessage right after getting an error code, before any other
 * failing call replaces it.
 */
using System;
using System.IO;
using NAudio.Wave;
using System.Text;
using NAudio.Lame;

namespace DataConversion
{
    public static class WaveConverter
    {
        /// <summary>
        /// Holds the message of the most recent caught failure from any method here. Success never
        /// clears it, so it is only meaningful right after an error result.
        /// </summary>
        public static string ErrorMessage;
        /// <summary>
        /// The reader feeds an ACM conversion stream targeting 8000 Hz A-law with the given channel
        /// count. A source the installed codecs cannot convert throws, and that is reported as
        /// ERROR_IN_CONVERSION.
        /// </summary>
        public static TDataConversionDLLRetVal ConvertPcm16ToAlaw(string inputWavFile, string outputFile, int channels)
        {
            try
            {
                using (var reader = new WaveFileReader(inputWavFile))
                using (var conversionStream = new WaveFormatConversionStream(WaveFormat.CreateALawFormat(8000, channels), reader))
                {
                    // CreateWaveFile pulls the conversion stream to its end and writes a complete
                    // WAV header for the A-law format.
                    WaveFileWriter.CreateWaveFile(outputFile, conversionStream);
                }
                return TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                return TDataConversionDLLRetVal.ERROR_IN_CONVERSION;
            }            
        }

        /// <summary>
        /// Targets 8000 Hz, 16-bit PCM with the requested channel count. For example, channels = 2
        /// gives a block align of 4 bytes and 32000 bytes per second.
        /// </summary>
        public static TDataConversionDLLRetVal ConvertAlawToPcm16(string inputWavFile, string outputFile, int channels)
        {
            try
            {
                using (var reader = new WaveFileReader(inputWavFile))
                {
                    var conversionStreamOutPCM = new WaveFormat(8000, 16, channels);
                    using (var conversionStream = new WaveFormatConversionStream(conversionStreamOutPCM, reader))
                    {
                        WaveFileWriter.CreateWaveFile(outputFile, conversionStream);
                    }
                }
                return TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                return TDataConversionDLLRetVal.ERROR_IN_CONVERSION;
            }  
        }

        /// <summary>
        /// Tag arguments default to empty strings, and any empty tag is left unset in the ID3 data.
        /// A null tag makes the Length check throw, which is caught and reported as a conversion
        /// error.
        /// </summary>
        public static TDataConversionDLLRetVal ConvertPcm16ToMp3(string inputWavFile, string outputFile, 
                        string strSubTitleTag = "",
                       string strArtistTag = "",
                       string strAlbumArtistTag = "",
                       string strCommentTag = "",
                       string strGenreTag = "")
        {
            try
            {
                ID3TagData id3TagData = new ID3TagData();
                if (strSubTitleTag.Length > 0) id3TagData.Subtitle = strSubTitleTag;
                if (strArtistTag.Length > 0) id3TagData.Artist = strArtistTag;
                if (strAlbumArtistTag.Length > 0) id3TagData.AlbumArtist = strAlbumArtistTag;
                if (strCommentTag.Length > 0) id3TagData.Comment = strCommentTag;
                if (strGenreTag.Length > 0) id3TagData.Genre = strGenreTag;

                using (var reader = new WaveFileReader(inputWavFile))
                {
                    // The writer encodes at 128 kbps and takes the input's own WaveFormat, so no
                    // resampling happens before encoding.
                    using (var writer = new LameMP3FileWriter(outputFile, reader.WaveFormat, 128, id3TagData))
                    {
                        // The writer is closed explicitly inside the using so encoding is finished
                        // before the method reports success.
                        reader.CopyTo(writer);
                        writer.Close();
                    }
                }
                return TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                return TDataConversionDLLRetVal.ERROR_IN_CONVERSION;
            }
        }

        /// <summary>
        /// The MP3 is decoded and converted in one stream to 8000 Hz, 16-bit PCM with the given
        /// channel count, then written as a WAV file.
        /// </summary>
        public static TDataConversionDLLRetVal ConvertMp3ToPcm16(string inputMp3File, string outputFile, int channels)
        {
            try
            {
                using (var reader = new Mp3FileReader(inputMp3File))
                {
                    var conversionStreamOutPCM = new WaveFormat(8000, 16, channels);
                    using (var conversionStream = new WaveFormatConversionStream(conversionStreamOutPCM, reader))
                    {
                        WaveFileWriter.CreateWaveFile(outputFile, conversionStream);
                    }
                }
                return TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                return TDataConversionDLLRetVal.ERROR_IN_CONVERSION;
            }
        }
        /// <summary>
        /// The MP3 is converted to 8 kHz 16-bit PCM first, then to 8 kHz A-law.
        /// </summary>
        public static TDataConversionDLLRetVal ConvertMp3ToAlaw(string inputMp3File, string outputFile, int channels)
        {
            try
            {
                // The streams are disposed in reverse order: the A-law stream first, then the PCM
                // stage, then the MP3 reader.
                using (var reader = new Mp3FileReader(inputMp3File))
                using (var pcmStream = new WaveFormatConversionStream(new WaveFormat(8000, 16, channels), reader))
                using (var conversionStream = new WaveFormatConversionStream(WaveFormat.CreateALawFormat(8000, channels), pcmStream))
                {
                    WaveFileWriter.CreateWaveFile(outputFile, conversionStream);
                }
                return TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                return TDataConversionDLLRetVal.ERROR_IN_CONVERSION;
            }
        }

        /// <summary>
        /// Produces 8000 Hz mono 16-bit PCM by first normalising the input to PCM, then reducing
        /// block alignment, then resampling.
        /// </summary>
        public static TDataConversionDLLRetVal StereoToMono(string inputWavFile, string outputFile) {

            try
            {
                WaveFileReader reader = new WaveFileReader(inputWavFile);
                var pcm = WaveFormatConversionStream.CreatePcmStream(reader);
                var blockAlignReductionStream = new BlockAlignReductionStream(pcm);
                // The custom format is 8000 Hz, one channel, 16000 average bytes per second (8000
                // samples × 2 bytes) and a block align of 2.
                var convertedWaveFormat = WaveFormat.CreateCustomFormat(WaveFormatEncoding.Pcm, 8000, 1, 16000, 2, 16);
                var conversionStream = new WaveFormatConversionStream(convertedWaveFormat, blockAlignReductionStream);                

                WaveFileWriter.CreateWaveFile(outputFile, conversionStream);

                // These streams are closed only on the success path. The catch returns without
                // closing them.
                reader.Close();
                conversionStream.Close();

                return TDataConversionDLLRetVal.CONVERSION_SUCCESSFULL;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                return TDataConversionDLLRetVal.ERROR_IN_CONVERSION;
            }
        }

        /// <summary>
        /// Rewrites a file in place by keeping everything after its first 58 bytes and prepending a
        /// freshly built 58-byte A-law header with fmt and fact chunks. The file is assumed to
        /// already start with a 58-byte header, and those original bytes are discarded.
        /// </summary>
        public static bool FixWavHeader(string fileName, bool bSterio)
        {
            byte[] getBytes = new byte[58];            
            // The file is opened before the try, so a failure to open it propagates to the caller
            // instead of returning false.
            FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read);
            fs.Read(getBytes, 0, getBytes.Length);
            try
            {                
                // Example: for a 1058-byte file, nFileSize is 1050, nDataLength is 1000 and
                // nSamplesLength is 1095.
                long nFileSize = fs.Length - 8;

                int nChannels = 1;
                if (bSterio == true) nChannels = 2;

                long nDataLength = fs.Length - 58;
                long nSamplesLength = nDataLength + 95;

                // The remaining bytes are buffered in memory because the same file is recreated
                // below.
                byte[] dataArr = new byte[nDataLength];
                fs.Read(dataArr, 0, dataArr.Length);
                fs.Close();


                byte[] header = new byte[58];

                // "RIFF" 4 byte
                Buffer.BlockCopy(Encoding.UTF8.GetBytes("RIFF"), 0, header, 0, 4);

                // file size - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(nFileSize), 0, header, 4, 4);

                // "WAVE"  - 4 bytes
                Buffer.BlockCopy(Encoding.UTF8.GetBytes("WAVE"), 0, header, 8, 4);

                // "fmt "  - 4 bytes
                Buffer.BlockCopy(Encoding.UTF8.GetBytes("fmt "), 0, header, 12, 4);

                //18  - fmtchunk size  - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(18), 0, header, 16, 4);

                //6  - encoding Format - 2 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(6), 0, header, 20, 2);

                //channel - 2 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(nChannels), 0, header, 22, 2);

                //8000  - sample rate - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(8000), 0, header, 24, 4);

                //8000 per channel  - byte per second - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(8000 * nChannels), 0, header, 28, 4);

                //1 per channel  - Block Align - 2 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(nChannels), 0, header, 32, 2);

                //8  - bits per sample, followed by a zero extra size
                Buffer.BlockCopy(BitConverter.GetBytes(8), 0, header, 34, 4);

                // "fact"  - 4 bytes
                Buffer.BlockCopy(Encoding.UTF8.GetBytes("fact"), 0, header, 38, 4);

                // 4 - fact chunk size  - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(4), 0, header, 42, 4);

                // samples length  - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(nSamplesLength), 0, header, 46, 4);

                // "data"  - 4 bytes
                Buffer.BlockCopy(Encoding.UTF8.GetBytes("data"), 0, header, 50, 4);

                // data length - 4 bytes
                Buffer.BlockCopy(BitConverter.GetBytes(nDataLength), 0, header, 54, 4);


                // FileMode.Create truncates the original file, so the header and the buffered data
                // must both be written before closing.
                FileStream fsw = new FileStream(fileName, FileMode.Create, FileAccess.Write);
                fsw.Write(header, 0, header.Length);
                fsw.Write(dataArr, 0, dataArr.Length);
                fsw.Close();

                return true;
            }
            catch (Exception e)
            {
                ErrorMessage = e.Message;
                fs.Close();
                return false;
            }

        }
        /// <summary>
        /// Overwrites the first four bytes of the file with a fixed byte sequence whose last byte
        /// depends on bSterio. It always returns true, and any I/O exception propagates because
        /// nothing is caught.
        /// </summary>
        public static bool FixMp3Header(string fileName, bool bSterio)
        {
            
            byte[] getBytes = new byte[4];
            getBytes[0] = 255;
            getBytes[1] = 227;
            getBytes[2] = 136;
            if (bSterio == true) 
             getBytes[3] = 100;
            else 
            getBytes[3] = 196;

            // OpenWrite does not truncate, so every byte after the first four stays unchanged.
            FileStream fs = System.IO.File.OpenWrite(fileName);
            fs.Seek(0, SeekOrigin.Begin);


            fs.Write(getBytes, 0, getBytes.Length);
            fs.Close();          
            return true;
        }
        /// <summary>
        /// Reads the whole file and treats byte 22 as the channel count, which is where
        /// FixWavHeader writes it. Only the low byte is checked, so the method returns true exactly
        /// when that byte is 2. A file shorter than 23 bytes throws IndexOutOfRangeException.
        /// </summary>
        public static bool IsStereo(string fileName) {
            byte[] allbytes;
            allbytes = File.ReadAllBytes(fileName);
            if (allbytes[22] == 2) return true;
            else return false;
        }

    }

    /// <summary>
    /// Each member has an explicit numeric value, so the numbers stay fixed even if members are
    /// reordered.
    /// </summary>
    public enum TAudioType
    {
        WaveAlawType = 1,
        WavePcm16Type = 2,
        Mp3Type = 3,
    }

    /// <summary>
    /// The second group of names are aliases with the same numeric values as the first group, so
    /// either spelling compares equal. Within this class, only CONVERSION_SUCCESSFULL and
    /// ERROR_IN_CONVERSION are ever returned.
    /// </summary>
    public enum TDataConversionDLLRetVal
    {
        CONVERSION_SUCCESSFULL = 0,
        ERROR_IN_OPENING_INPUT_FILE = 1,
        ERROR_IN_OPENING_OUTPUT_FILE = 2,
        NO_CONVERTOR_FOUND = 3,
        ERROR_IN_CONVERSION = 4,
        INVALID_ARG = 5,
        dllRetVal_Success = CONVERSION_SUCCESSFULL,
        dllRetVal_ErrInOpenInputFile = ERROR_IN_OPENING_INPUT_FILE,
        dllRetVal_ErrInOpenOutputFile = ERROR_IN_OPENING_OUTPUT_FILE,
        dllRetVal_ErrInNoConverter = NO_CONVERTOR_FOUND,
        dllRetVal_Failed = ERROR_IN_CONVERSION,
        dllRetVal_InvalidArgs = INVALID_ARG,
    }

}
