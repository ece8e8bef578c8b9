/*
 * Builds a short machine code from hardware identifiers read through WMI. The processor ID, the
 * base board serial and the serial of the disk at index 0 are joined, hashed with SHA-1 into 40
 * lowercase hex characters, and every fourth character starting at index 1 is kept. Each reader
 * returns an empty string if its query throws, so a failed query only drops that part from the
 * joined string.
 */
using System;
using System.Text;
using System.Management;
using System.Security.Cryptography;

namespace MachineCodeGenerator
{
   public class CodeGenerator
    {
        /// <summary>
        /// The hash always yields 40 characters, so the code is 10 characters long, taken from
        /// positions 1, 5, 9, …, 37.
        /// </summary>
        public static string GeneratedCode()
        {
           //cpu编号
           string cpuId = GetProcessorId();
           //主板编号
           string mainBoardId = GetMainBoardId();
           //硬盘编号
           string hardId = GetHardId();

           //字符串组合
           string combinStr = CombineString(cpuId,mainBoardId,hardId);
           //hash一次,将组合后的字符串换为40位的哈希码
           string hashStr = GetHashString(combinStr);
           //截取 将获得的长字符串，隔4位取1
           string code = ExtractCode(hashStr);
           return code;
        }

        /// <summary>
        /// get cpu id in the mechine
        /// </summary>
        public static string GetProcessorId()
        {
           try
           {
              //从WMI中的Win32_processor类中获取CPU的编号
              ManagementObjectSearcher searcher = new ManagementObjectSearcher("Select * From Win32_processor");
              ManagementObjectCollection moc = searcher.Get();
              string str = string.Empty;
              // If the query returns several processors, the last one overwrites the earlier ones.
              // If it returns none, the result is an empty string.
              foreach (ManagementObject mo in moc)
              {
                 // A missing property value makes ToString throw. The catch then turns that into
                 // an empty string.
                 str = mo["ProcessorId"].ToString();
              }
              return str;
           }
           catch
           {
              return "";
           }
        }

        /// <summary>
        /// get main board id
        /// </summary>
        public static string GetMainBoardId()
        {
           try
           {
              //从WMI的Win32_BaseBoard类中获取主板ID
              ManagementObjectSearcher searcher = new ManagementObjectSearcher("Select * From Win32_BaseBoard");
              ManagementObjectCollection moc = searcher.Get();
              string str = string.Empty;
              foreach (ManagementObject mo in moc)
              {
                 str = mo["SerialNumber"].ToString();
              }
              return str;
           }
           catch
           {
              return "";
           }
        }

        /// <summary>
        /// get disk id
        /// </summary>
        public static string GetHardId()
        {
           try
           {
              //从WMI的Win32_DiskDrive类中获取硬盘ID
              //Index=0 其中的0即代表系统硬盘(一般来说就是C盘了)
              ManagementObjectSearcher searcher = new ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive WHERE Index=0");
              ManagementObjectCollection moc = searcher.Get();
              string str = string.Empty;
              foreach (ManagementObject mo in moc)
              {
                 str = mo["SerialNumber"].ToString();
              }
              return str;
           }
           catch
           {
              return "";
           }
        }

        /// <summary>
        /// get a hash string with40bit
        /// </summary>
        private static string GetHashString(string inputStr)
        {
           try
          {
              SHA1CryptoServiceProvider hasher = new SHA1CryptoServiceProvider();
              StringBuilder sb = new StringBuilder();
              // The UTF-8 bytes of the input are hashed into a 20-byte SHA-1 digest.
              byte[] EncryptStr = hasher.ComputeHash(Encoding.UTF8.GetBytes(inputStr), 0, Encoding.UTF8.GetByteCount(inputStr));
              foreach(byte b in EncryptStr)
              {
                 // "x2" writes each byte as two lowercase hex digits, which turns 20 bytes into 40
                 // characters.
                 sb.Append(b.ToString("x2"));
              }
              return sb.ToString();
           }
           catch
           {
              // An empty result here makes ExtractCode return an empty code.
              return "";
           }
        }
        /// <summary>
        /// string combine
        /// </summary>
        private static string CombineString(string str1,string str2,string str3)
        {
           // No separator is added, so "AB"+"C" and "A"+"BC" give the same combined string and the
           // same hash.
           return str1 + str2 + str3;
        }

        /// <summary>
        /// extract code
        /// </summary>
        private static string ExtractCode(string str)
        {
           string code = string.Empty;
           // Starting at index 1 and stepping by 4 over 40 characters picks 10 of them. An empty
           // string skips the loop and returns empty.
           for(int i = 1; i < str.Length; i += 4)
           {
              code += str[i].ToString();
           }
           return code;
        }
    }
}
