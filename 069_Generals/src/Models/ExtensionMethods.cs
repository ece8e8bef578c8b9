/*
 * Extension helpers for byte buffers and their text forms: chunking an array into fixed-size
 * pieces, zeroing or filling in place, converting between bytes and hex or 0/1 text, reading
 * big-endian integers, averaging chunks, interleaving two buffers, and mapping a buffer index to a
 * read group. Split, ToBuffArray and Resample share the same indexed GroupBy on index / size, so
 * each chunk keeps source order and only the last one can be shorter. ToByteRepresentation and
 * ToBinaryString convert between 0/1 text and bytes holding 0 or 1, and ToBinaryArray produces the
 * same byte form from hex text.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Generals.Models
{
    public static class ExtensionMethods
    {
        /// <summary>
        /// Chunks buffer.Data into BufferModel objects of size bytes each; for example, 300 bytes
        /// with size 128 give chunks of 128, 128 and 44. A size of 0 makes the index division throw
        /// DivideByZeroException.
        /// </summary>
        public static BufferModel[] ToBuffArray(this BufferModel buffer, int size = 128)
        {
            return buffer.Data.Select((s, i) => new { Value = s, Index = i })
                              .GroupBy(d => d.Index / size)
                              .Select(d => new BufferModel()
                              {
                                  Data = d.Select(r => r.Value).ToArray()
                              }).ToArray();
        }

        /// <summary>
        /// Same chunking on a plain array; an empty array gives an empty outer array.
        /// </summary>
        public static byte[][] Split(this byte[] buffer, int size = 128)
        {
            return buffer.Select((s, i) => new { Value = s, Index = i })
                         .GroupBy(d => d.Index / size)
                         .Select(d => d.Select(r => r.Value).ToArray())
                         .ToArray();
        }

        /// <summary>
        /// Zeroes the array in place and returns the same array, so calls can be chained.
        /// </summary>
        public static byte[] Clear(this byte[] buffer)
        {
            for (int i = 0; i < buffer.Length; i++)
                buffer[i] = 0;

            return buffer;
        }

        /// <summary>
        /// Overwrites every element in place with data and returns the same array.
        /// </summary>
        public static byte[] Fill(this byte[] buffer, byte data)
        {
            for (int i = 0; i < buffer.Length; i++)
                buffer[i] = data;

            return buffer;
        }

        /// <summary>
        /// Maps each '0' or '1' to byte 0 or 1. Any other character leaves its slot at the default
        /// 0, so "1x1" gives {1, 0, 1} and the length always equals the string's length.
        /// </summary>
        public static byte[] ToByteRepresentation(this string str)
        {
            var arr = new byte[str.Length];
            for (int i = 0; i < str.Length; i++)
            {
                if (str[i] == '0')
                    arr[i] = 0;

                else if (str[i] == '1')
                    arr[i] = 1;
            }

            return arr;
        }

        /// <summary>
        /// BitConverter.ToString gives "0A-FF"; replacing the dashes yields "0A FF".
        /// </summary>
        public static string ToStringRepresentation(this byte[] buffer)
        {
            return BitConverter.ToString(buffer).Replace("-", " ");
        }

        /// <summary>
        /// Indexes below 32, negatives included, give 1; 32 to 63 give 2; 64 or more give 3. For
        /// example, 40 gives 2.
        /// </summary>
        public static int GetRdNumber(this int bufferIndex)
        {
            if (bufferIndex < 32)
            {
                return 1;
            }
            else if (bufferIndex >= 32 && bufferIndex < 64)
            {
                return 2;
            }
            else return 3;
        }

        /// <summary>
        /// Averages each chunk of chunckSize bytes and casts the mean to byte, which drops the
        /// fraction: {10, 11, 20} with chunk size 2 gives {10, 20}. A last partial chunk is
        /// averaged over its own count.
        /// </summary>
        public static byte[] Resample(this byte[] buffer, int chunckSize)
        {
            var result = buffer.Select((s, i) => new { Value = s, Index = i })
                               .GroupBy(d => d.Index / chunckSize)
                               .Select(d => (byte)d.Average(r => r.Value))
                               .ToArray();

            return result;
        }

        public static String ToHexStr(this byte[] buffer)
        {
            // A null array gives an empty string instead of an exception.
            if (buffer == null)
                return "";

            // Each byte becomes uppercase hex padded to two digits and then to four characters, so
            // {0x0A, 0xFF} gives "0A  FF  " with two trailing spaces.
            string result = buffer.Aggregate(string.Empty,
                                               (current, b) => current + b.ToString("X").PadLeft(2, '0').PadRight(4));
            return result;
        }

        public static String ToHexStr(this List<byte> buffer)
        {
            // Uses the same four-characters-per-byte format as the array overload.
            string result = buffer.Aggregate(string.Empty,
                                               (current, b) => current + b.ToString("X").PadLeft(2, '0').PadRight(4));
            return result;
        }

        public static String ToHexStr(this byte value)
        {
            // Two uppercase hex digits with no trailing padding; for example, 10 gives "0A".
            return value.ToString("X").PadLeft(2, '0');
        }

        public static byte[] ToHexByteArray(this String hex)
        {
            // Reads hex text two characters at a time from each even position, so "0AFF" gives
            // {0x0A, 0xFF}. An odd-length string makes the last Substring reach past the end and
            // throw ArgumentOutOfRangeException.
            return Enumerable.Range(0, hex.Length).Where(d => d % 2 == 0).Select(d => Convert.ToByte(hex.Substring(d, 2), 16)).ToArray();
        }

        public static byte[] ToBinaryArray(this String hex)
        {
            // Produces four output bytes per hex digit, each 0 or 1, most significant bit first.
            byte[] arr = new byte[hex.Length * 4];

            for (int i = 0; i < hex.Length; i++)
            {
                byte[] tempArr;
                // Only digits and uppercase A to F are matched. Lowercase or other characters
                // match no case and leave their four slots at 0. For example, "A3" gives {1,0,1,0,
                // 0,0,1,1}.
                switch (hex[i])
                {
                    case '0':
                        {
                            tempArr = new byte[4] { 0, 0, 0, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '1':
                        {
                            tempArr = new byte[4] { 0, 0, 0, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '2':
                        {
                            tempArr = new byte[4] { 0, 0, 1, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '3':
                        {
                            tempArr = new byte[4] { 0, 0, 1, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '4':
                        {
                            tempArr = new byte[4] { 0, 1, 0, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '5':
                        {
                            tempArr = new byte[4] { 0, 1, 0, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '6':
                        {
                            tempArr = new byte[4] { 0, 1, 1, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '7':
                        {
                            tempArr = new byte[4] { 0, 1, 1, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '8':
                        {
                            tempArr = new byte[4] { 1, 0, 0, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case '9':
                        {
                            tempArr = new byte[4] { 1, 0, 0, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case 'A':
                        {
                            tempArr = new byte[4] { 1, 0, 1, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case 'B':
                        {
                            tempArr = new byte[4] { 1, 0, 1, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case 'C':
                        {
                            tempArr = new byte[4] { 1, 1, 0, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case 'D':
                        {
                            tempArr = new byte[4] { 1, 1, 0, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case 'E':
                        {
                            tempArr = new byte[4] { 1, 1, 1, 0 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                    case 'F':
                        {
                            tempArr = new byte[4] { 1, 1, 1, 1 };
                            Array.Copy(tempArr, 0, arr, i * 4, 4);
                            break;
                        }
                }

            }

            return arr;
        }

        public static String ToBinaryString(this byte[] data)
        {
            string result = "";
            // Bytes other than 0 or 1 add nothing, so the string can be shorter than the array.
            // This reverses ToByteRepresentation for 0/1 data.
            for (int i = 0; i < data.Length; i++)
            {
                if (data[i] == 0)
                    result += 0.ToString();

                else if (data[i] == 1)
                    result += 1.ToString();
            }

            return result;
        }

        public static int[] ToIntArray(this byte[] buffer, int intSize)
        {
            // The length rounds down, so a trailing partial group has no slot. The loop still
            // reaches that group, and Array.Copy then throws ArgumentException because there are
            // too few source bytes.
            int[] arr = new int[buffer.Length / intSize];

            for (int i = 0; i < buffer.Length; i += intSize)
            {
                byte[] tempArray = new byte[intSize];
                Array.Copy(buffer, i, tempArray, 0, intSize);
                // Reversing each group before BitConverter reads it makes the value big-endian on
                // a little-endian machine: {0x01, 0x02} with intSize 2 gives 258. Int16 is signed,
                // so {0xFF, 0xFF} gives -1. Sizes other than 2 or 4 leave every entry at 0.
                tempArray = tempArray.Reverse().ToArray();

                if (intSize == 2)
                    arr[i / intSize] = BitConverter.ToInt16(tempArray, 0);

                else if (intSize == 4)
                    arr[i / intSize] = BitConverter.ToInt32(tempArray, 0);

            }

            return arr;
        }

        public static byte[] MergeWithRightBuffer(this byte[] leftBuffer, byte[] rightBuffer)
        {
            // Interleaves the buffers, with left bytes at even positions and right bytes at odd
            // ones (i + i + 1 is 2i + 1): {1, 2} and {9, 8} give {1, 9, 2, 8}. The output length
            // follows leftBuffer, so rightBuffer must hold at least as many bytes or indexing
            // throws.
            byte[] resultBuffer = new byte[leftBuffer.Length * 2];
            for (int i = 0; i < leftBuffer.Length; i++)
            {
                resultBuffer[i * 2] = leftBuffer[i];
                resultBuffer[i + i + 1] = rightBuffer[i];
            }

            return resultBuffer;
        }
    }
}
