/*
 * Static helpers for paths relative to the running assembly, for reading a counted header block
 * near the end of a text file, and for converting between hex text and numbers. GetTarget anchors
 * the folder-based methods, and both header methods look for a line starting with Telsa64 among
 * the last ten lines.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Reflection;
using System.Timers;

namespace LanriLio
{
    public class CGeneral
    {
        public const int m_cShowSignalBasePortNumber = 2500;

        /// <summary>
        /// Always ends with a backslash, so callers can append names directly.
        /// </summary>
        public static string GetTarget()
        {
            string strResult = "";

            strResult = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            if (strResult[strResult.Length - 1] != '\\')
                strResult = strResult + "\\";

            return strResult;
        }

        /*从相对路径获取绝对路径*/
        public static string ConvertRelativePathToCompletePath(string strFilePath)
        {
            string strResult = "";
            string strDirectoryPath = Path.GetDirectoryName(strFilePath) + "\\";
            string strFileName = Path.GetFileName(strFilePath);

            // Each .. segment drops one trailing folder from the assembly's folder, and only the
            // file name is appended, so folder names given after the .. parts are not kept.
            // Example: with the assembly in C:\A\B\C\, the path ..\x.xml gives C:\A\B\x.xml, since
            // C:\A\B\C\ splits into five pieces and one level leaves the loop copying three.
            if (strDirectoryPath.Contains("..\\"))
            {
                string strCurrentPath = GetTarget();
                string strDriverLetter = Path.GetPathRoot(strDirectoryPath);
                string[] strs = strDirectoryPath.Split('\\');
                int iUpperDirectoryLevel = 0;
                for (int i = 0; i < strs.Count() - 1; i++)
                {
                    if (strs[i] == "..")
                        iUpperDirectoryLevel += 1;
                }

                //当前EXE所在文件夹层数
                string[] strCurrentPathComponents = strCurrentPath.Split('\\');
                // More levels than folder pieces yields an empty string.
                if (strCurrentPathComponents.Count() < iUpperDirectoryLevel)
                    return strResult;
                else
                {
                    //可用层数
                    for (int i = 0; i < strCurrentPathComponents.Count() - iUpperDirectoryLevel - 1; i++)
                    {
                        strResult += strCurrentPathComponents[i] + "\\";
                    }
                    strResult += strFileName;
                }
            }
            else
            {
                // Without .., a path whose folder exists is returned as given; otherwise it is
                // taken as relative to the assembly's folder.
                if (Directory.Exists(strDirectoryPath))
                    strResult = strFilePath;
                else
                {
                    string strFullPathRoot = GetTarget();
                    strResult = strFullPathRoot + strFilePath;
                }
            }

            return strResult;
        }

        public static bool IsTHW64BitHeader(string strFile)
        {
            List<string> listLine = File.ReadLines(strFile).ToList();

            // Only the last ten lines are checked; a file with fewer than ten lines checks
            // every line.
            for (int i = 0; i < 10 && i < listLine.Count(); i++)
            {
                if (listLine[listLine.Count() - 1 - i].StartsWith("Telsa64"))
                    return true;
            }
            return false;
        }

        public static List<string> GetTHW64BitHeader(string strFile)
        {
            List<string> listHeader = new List<string>();

            string strFileContect = System.IO.File.ReadAllText(strFile);

            List<string> listLine = File.ReadLines(strFile).ToList();
            int iCountIndex = 0;
            bool bFoundSign = false;
            // Scanning from the end, the first marker found is used. The line above it holds a
            // count N, and the N lines above that count are returned. Example: lines h1, h2, 2,
            // marker give h1 and h2. With no marker the list is empty, and a count line that is
            // not a number throws.
            for (int i = 0; i < 10 && i < listLine.Count(); i++)
            {
                if (listLine[listLine.Count() - 1 - i].StartsWith("Telsa64"))
                {
                    iCountIndex = listLine.Count() - 1 - i;
                    bFoundSign = true;
                    break;
                }
            }

            if (bFoundSign)
            {
                iCountIndex -= 1;
                int iCount = Convert.ToInt32(listLine[iCountIndex]);
                for (int i = iCountIndex - iCount; i < iCountIndex; i++)
                {
                    listHeader.Add(listLine[i]);
                }
            }

            return listHeader;
        }

        public static void SetTHW64BitHeader(string strFile, List<string> listHeader)
        {

        }


        /// <summary>
        /// Lowercase digits with a 0x prefix, e.g. 255 gives 0xff; a negative value shows its two's
        /// complement, so Int64 -1 gives sixteen f digits.
        /// </summary>
        public static string ConvertToHex(Int64 i)
        {
            return "0x" + i.ToString("x");
        }

        public static string ConvertToHex(UInt64 i)
        {
            return "0x" + i.ToString("x");
        }

        public static string ConvertToHex(int i)
        {
            return "0x" + i.ToString("x");
        }

        public static Int64 ConvertToInt64(string strHex)
        {
            // Removes every 0x in any letter case, then parses hex; 0xFF gives 255, and for Int64,
            // sixteen f digits parse back to -1.
            return Int64.Parse(strHex.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);
        }

        public static UInt64 ConvertToUInt64(string strHex)
        {
            return UInt64.Parse(strHex.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);
        }

        public static int ConvertToInt(string strHex)
        {
            return int.Parse(strHex.ToLower().Replace("0x", ""), System.Globalization.NumberStyles.HexNumber);
        }

        /// <summary>
        /// Turns double spaces into single ones once, then splits on single spaces; e.g. 0A 1f
        /// gives bytes 10 and 31. Items must be separated by one or two spaces, since a longer run
        /// leaves an empty piece that byte.Parse rejects.
        /// </summary>
        public static byte[] ConvertToBinaryArray(string strHexArray)
        {
            string str = strHexArray.Trim().Replace("  ", " ");
            string[] strs = str.Split(' ');
            byte[] bs = new byte[strs.Length];
            for (int i = 0; i < strs.Length; i++)
            {
                bs[i] = Convert.ToByte(byte.Parse(strs[i], System.Globalization.NumberStyles.HexNumber));
            }
            return bs;
        }
    }
}
