using System.Linq;

namespace Generals {
	using System;
	using System.Collections.Generic;
	using System.Net;
	using System.Net.Sockets;
	using System.Security.Cryptography;
	using System.Text;

	public class CGeneralDef {
		#region ┬ûüر┤φé╛

		// boolean IsNumeric(string data)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: IsNumeric
		//
		// Description:
		//   Checks if value is numeric
		//
		//---------------------------------------------------------------------------
		public static bool IsNumeric(string data)
		{
			bool result;

			result = data.All(char.IsNumber);

			return result;
		} // IsNumeric()

        // List<string> StringToList(st, delimiter)
        //---------------------------------------------------------------------------
        // CLASS: CGeneralDef
        // ROUTINE: StringToList
        //
        // Description:
        //   Converts the string st into list of strings separated by delimiter
        //
        //---------------------------------------------------------------------------
        public static List<string> StringToList(string st, string delimiter) {
			List<string> FList;
			int p;

			FList = new List<string>();
			if (delimiter == "") {
				FList.Add(st);
				return FList;
			}

			p = st.IndexOf(delimiter);
			while (p != -1) {
				FList.Add(st.Substring(0, p));
				st = st.Remove(0, p + delimiter.Length);
				p = st.IndexOf(delimiter);
			}
			if (st != "")
				FList.Add(st);
			return FList;
		} // List<string> StringToList(st, delimiter)

		// string GetExceptionMessage(Exception e)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: GetExceptionMessage
		//
		// Description:
		//   Gets the message of the innermost exception
		//---------------------------------------------------------------------------
		public static string GetExceptionMessage(Exception e) {
			var innerException = e;
			while (innerException.InnerException != null)
				innerException = innerException.InnerException;
			return innerException.Message;
		}

        //----------------------------------------------------------------------------
        // CLASS: CGeneralDef
		// ROUTINE: GetDBString
		//
		// Description:
		//     Duplicate ' character
		public static string GetDBString(string st) {
			var res = st.Replace("'", "''");
			return res;
		}

		// List<string> GetLocalIPAddresses()
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: GetLocalIPAddresses
		//
		// Description:
		//   Get local IPv4 addresses
		//---------------------------------------------------------------------------
		public static List<string> GetLocalIPAddresses() {
			List<string> ResultAddressList;

			ResultAddressList = new List<string>();
			IPHostEntry host;
			host = Dns.GetHostEntry(Dns.GetHostName());
			foreach (IPAddress ip in host.AddressList) {
				if (ip.AddressFamily == AddressFamily.InterNetwork) {
					ResultAddressList.Add(ip.ToString());
				}
			}

			return ResultAddressList;
		} // GetLocalIPAddresses()

		// string EncryptString(Message,Passphrase)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: EncryptString
		//
		// Description:
		//  Encrypts a string with TripleDES using a key derived from Passphrase
		public static string EncryptString(string Message, string Passphrase) {
			byte[] Results;
			UTF8Encoding UTF8 = new UTF8Encoding();

			MD5CryptoServiceProvider HashProvider = new MD5CryptoServiceProvider();
			byte[] TDESKey = HashProvider.ComputeHash(UTF8.GetBytes(Passphrase));

			TripleDESCryptoServiceProvider TDESAlgorithm = new TripleDESCryptoServiceProvider();
			TDESAlgorithm.Key = TDESKey;
			TDESAlgorithm.Mode = CipherMode.ECB;
			TDESAlgorithm.Padding = PaddingMode.PKCS7;

			byte[] DataToEncrypt = UTF8.GetBytes(Message);
			try {
				ICryptoTransform Encryptor = TDESAlgorithm.CreateEncryptor();
				Results = Encryptor.TransformFinalBlock(DataToEncrypt, 0, DataToEncrypt.Length);
			} finally {
				TDESAlgorithm.Clear();
				HashProvider.Clear();
			}
			var res = Convert.ToBase64String(Results);
			return res;
		} // EncryptString()

		// string DecryptString(Message,Passphrase)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: DecryptString
		//
		// Description:
		//  Decrypts a string with TripleDES using a key derived from Passphrase
		public static string DecryptString(string Message, string Passphrase) {
			byte[] Results;
			UTF8Encoding UTF8 = new UTF8Encoding();

			MD5CryptoServiceProvider HashProvider = new MD5CryptoServiceProvider();
			byte[] TDESKey = HashProvider.ComputeHash(UTF8.GetBytes(Passphrase));

			TripleDESCryptoServiceProvider TDESAlgorithm = new TripleDESCryptoServiceProvider();
			TDESAlgorithm.Key = TDESKey;
			TDESAlgorithm.Mode = CipherMode.ECB;
			TDESAlgorithm.Padding = PaddingMode.PKCS7;

			byte[] DataToDecrypt = Convert.FromBase64String(Message);
			try {
				ICryptoTransform Decryptor = TDESAlgorithm.CreateDecryptor();
				Results = Decryptor.TransformFinalBlock(DataToDecrypt, 0, DataToDecrypt.Length);
			} finally {
				TDESAlgorithm.Clear();
				HashProvider.Clear();
			}
			var res = UTF8.GetString(Results);
			return res;
		} // DecryptString()

		// string GetHexShowString(Buf, DataSize)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: GetHexShowString
		//
		// Description:
		//  Gets a byte buffer and returns its hex dump representation
		//---------------------------------------------------------------------------
		public static string GetHexShowString(byte[] buf, int DataSize) {
			var s1 = "";
			var s2 = "";
			var finalStr = "";
			for (int i = 0; i < DataSize; i++) {
				if ((i + 1) % 16 == 0) // line length = 16
				{
					s2 += Convert.ToChar(buf[i]);
					s1 += buf[i].ToString("X2");
					finalStr += s1.PadRight(16 * 3, ' ') + "   " + s2 + Convert.ToChar(13) + Convert.ToChar(10);
					s2 = "";
					s1 = "";
				} else {
					s2 += Convert.ToChar(buf[i]);
					s1 = s1 + buf[i].ToString("X2") + " ";
				}
			}
			if (s1 != "") // last line
			{
				finalStr += s1.PadRight(16 * 3, ' ') + "   " + s2 + Convert.ToChar(13) + Convert.ToChar(10);
			}

			return finalStr;
		} // GetHexShowString()

		// string BinToHex(inputBuf)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: BinToHex
		//
		// Description:
		//  Gets a byte array and returns its hex value as text
		//---------------------------------------------------------------------------
		public static string BinToHex(byte[] inputBuf) {
			// Convert binary data (= HEX data) to Text data

			int DataLen = inputBuf.Length;

			String v = "0123456789ABCDEF";
			string FinalStr = "";
			for (int i = 0; i < DataLen; i++) {
				FinalStr += v[(inputBuf[i] >> 4)];
				FinalStr += v[(inputBuf[i] & 0x0F)];
			}

			return FinalStr;
		} // BinToHex()

		// byte[] HexToBin(inputStr)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: HexToBin
		//
		// Description:
		//  Converts text hex to binary data
		//---------------------------------------------------------------------------
		public static byte[] HexToBin(string inputStr) {
			byte[] outBuf = new byte[inputStr.Length / 2];
			int i = 0;
			int j = 0;
			if (inputStr.Length == 0)
				return null;
			while (j < inputStr.Length) {
				int n;
				if (inputStr[j] >= '0' && inputStr[j] <= '9')
					n = inputStr[j] - '0';
				else if (inputStr[j] >= 'A' && inputStr[j] <= 'F')
					n = inputStr[j] - 'A' + 10;
				else if (inputStr[j] >= 'a' && inputStr[j] <= 'f')
					n = inputStr[j] - 'a' + 10;
				else
					return null;
				if ((i & 1) != 0)
					outBuf[i >> 1] += (byte)n;
				else
					outBuf[i >> 1] = (byte)(n << 4);
				j++;
				i++;
			}
			i >>= 1;
			return outBuf;
		} // HexToBin()

		// string GetSqlString(st)
		//---------------------------------------------------------------------------
		// CLASS: CGeneralDef
		// ROUTINE: GetSqlString
		//
		// Description:
		//  Doubles ' characters
		//---------------------------------------------------------------------------
		public static string GetSqlString(string fieldvalue) {
            if (fieldvalue != null)
                return fieldvalue.Replace("'", "''");
            return fieldvalue;
		} // GetSqlString()

		
		public static int TimeElapsedAsSecond(int start, int finish) {
			var secs = Math.Round(Math.Abs(finish - start) / 1000d);
			return (int)secs;
		}
		#endregion
	}
}
