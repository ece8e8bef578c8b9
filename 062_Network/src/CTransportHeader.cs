using System;

namespace Network
{
    /// <summary>
    /// CTransportHeader 클래스.
    /// </summary>
    public class CTransportHeader
    {
        /// <summary>
        /// 헤더를 버퍼에 추가합니다.
        /// </summary>
        /// <param name="buf">헤더를 추가할 버퍼</param>
        /// <param name="bufsize">버퍼사이즈</param>
        /// <param name="Sender">보낸사람</param>
        /// <param name="Receiver">받는사람</param>
        /// <returns>추가된 버퍼를 가르키는 포인터</returns>
        public static byte[] AddHeader(byte[] buf, int bufsize, string Sender, string Receiver)
        {
            // The header is two 20-byte fields, sender then receiver, so the payload always starts
            // at offset 40.
            byte[] headerbuffer = new byte[40]; // 20바이트 + 20바이트로 CN(Client Name) 을 담을 버퍼
            byte[] result = new byte[bufsize + 40];

            // Padding to 20 characters gives WriteField below at least 20 characters to read. For
            // example, "AB" becomes "AB" plus 18 spaces, and only the first 20 characters of a
            // longer name are used.
            Sender = Sender.PadRight(20, ' ');
            Receiver = Receiver.PadRight(20, ' ');

            WriteField(Sender, headerbuffer, 0);
            WriteField(Receiver, headerbuffer, 20);

            Array.Copy(headerbuffer, 0, result, 0, 40);
            // Only the first bufsize bytes of buf are copied, so the result is always bufsize + 40
            // bytes long.
            Array.Copy(buf, 0, result, 40, bufsize);

            return result;
        }

        private static void WriteField(string name, byte[] dest, int offset)
        {
            int count = Math.Min(name.Length, 20);
            while (count > 0 && System.Text.Encoding.UTF8.GetByteCount(name.Substring(0, count)) > 20)
                count--;
            int written = System.Text.Encoding.UTF8.GetBytes(name, 0, count, dest, offset);
            for (int i = written; i < 20; i++)
                dest[offset + i] = (byte)' ';
        }
    }
}
