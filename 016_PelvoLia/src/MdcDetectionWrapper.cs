/*
 * Checks the MDC licence once at construction, then GetMdc passes a null-terminated ASCII file
 * name and an 8-byte buffer to the native routine and returns that buffer as hex, with codes 0
 * (success), 1 (exception) and 2 (no licence).
 */
namespace PelvoLia
{
public class MdcDetectionWrapper
{
	public string ErrorMessage;
	private bool m_bHasLicence = false;
	public MdcDetectionWrapper(string strConnectionString)
	{
		m_bHasLicence = CheckMdcLicence(strConnectionString);
	}
	public int GetMdc(string fileName, out string mdcStr)
	{
		if (m_bHasLicence)
		{

			try
			{
				unsafe
				{
					// The appended "\0" terminates the string for the native side; non-ASCII
					// characters become '?'.
					byte[] bFileName = System.Text.Encoding.ASCII.GetBytes(fileName + "\0");
					fixed (byte* ParaPath = bFileName)
					{
						NorvivexMDC.NorvivexMDCDetection ptrDllForm = new NorvivexMDC.NorvivexMDCDetection();

						byte[] bMdc = new byte[8];

						fixed (byte* ParaMDC = bMdc)
						{
							sbyte* sbParaPath = (sbyte*)ParaPath;
							sbyte* sbParaMDC = (sbyte*)ParaMDC;

							ptrDllForm.GetMDC(sbParaPath, sbParaMDC);
						}

						mdcStr = ByteArrayToString(bMdc);
					}
				}
				return 0;
			}
			catch (System.Exception ex)
			{
				ErrorMessage = ex.Message;
				mdcStr = "";
				return 1;
			}
		}
		else
		{
			ErrorMessage = "No Licence";
			mdcStr = "";
			return 2;
		}
	}
	public static string ByteArrayToString(byte[] ba)
	{
		// Each byte gives two lowercase hex digits, so bytes 0x0A,0xFF become "0aff" and the
		// 8-byte buffer becomes 16 characters.
		System.Text.StringBuilder hex = new System.Text.StringBuilder(ba.Length * 2);
		foreach (byte b in ba)
			hex.AppendFormat("{0:x2}", b);
		return hex.ToString();
	}
	private bool CheckMdcLicence(string strConnectionString)
	{
		return TFLicenceGeneralTools.clsCheck.CheckMdc(strConnectionString, false);
	}
}
}
