/*
 * Client side of a TCP exchange with a licence server whose address comes from a general setting.
 * Each request is a command prefix plus a payload, encrypted with clsStringCipher and sent to port
 * 1999 by a new clsTcpClient that is disconnected after the single response. The reply has two
 * fixed marker strings stripped out, is decrypted and, for queries, is split on '@' into three
 * parts, the third carrying either error text or the payload. Query methods first ping the server
 * and return -2 if it does not answer, -1 for a server error or malformed reply, and 0 otherwise.
 */
using System;
using System.Linq;
using System.Net.Sockets;
using ZennoLin;
using DraleDor;
using BRIREVEL;
using System.Net.NetworkInformation;
using MSIEncryption;

namespace TFLicenceGeneralTools
{
    public class clsTcp
    {
        #region Server Fuinction

        #endregion

        #region Client Function
        public class clsClient
        {
            /// <summary>
            /// Sends "QUERY&gt;" plus the query text. On success it replaces dt with a DataTable
            /// that Json.NET deserializes from the third '@' field. On every failure path dt is
            /// left untouched, and strLog describes the outcome.
            /// </summary>
            public static int ExecuteQuery(string strConnectionString, string strQuery, ref  System.Data.DataTable dt, ref string strLog)
            {
                // GetIp is called twice, so the setting is read once for the ping and again for
                // the connection.
                if (CheckInternet(GetIp(strConnectionString)))
                {
                    clsTcpClient tcpClient = new clsTcpClient(GetIp(strConnectionString), c_StaticPort, true);
                    string strMessage = "QUERY>" + strQuery;
                    string strResponse = "";
                    tcpClient.SendMsgAndWaitForResponse(clsStringCipher.Encrypt(strMessage, "YOUR_CIPHER_KEY"), ref strResponse);
                    tcpClient.Disconnect();
                    // The marker strings are cut out of the raw reply before decryption. An empty
                    // reply skips Decrypt and becomes "", which splits into one part and falls to
                    // the invalid-format branch.
                    strResponse = strResponse.Length == 0 ? "" : clsStringCipher.Decrypt(strResponse.Replace("New Client is connected", "").Replace("PACKET_FOR_CHECK_CONNECTION", ""), "YOUR_CIPHER_KEY");

                    string[] aryResponse = strResponse.Split('@');

                    // Exactly three '@'-separated parts are required. For example, "a@b@c" passes,
                    // while a JSON payload that itself contains '@' gives more parts and is
                    // reported as invalid format.
                    if (aryResponse.Length == 3)
                    {
                        // The error test is a case-insensitive search of the whole decrypted
                        // reply, not of one field, so successful data that contains "error" is
                        // also treated as a failure.
                        if (strResponse.ToLower().Contains("error"))
                        {
                            strLog = aryResponse[2];
                            return -1;
                        }
                        else
                        {
                            string strJson = aryResponse[2];
                            dt = Newtonsoft.Json.JsonConvert.DeserializeObject<System.Data.DataTable>(strJson);
                            strLog = "Get DataTable Successfully";
                            return 0;
                        }
                    }
                    else
                    {
                        strLog = "Invalid format : " + strResponse;
                        return -1;
                    }
                }
                else
                {
                    strLog = "No Internet access.";
                    return -2;
                }
            }

            /// <summary>
            /// Uses the same protocol as ExecuteQuery with the "NONQUERY&gt;" prefix. The third
            /// field is read only on error, so any success payload is discarded.
            /// </summary>
            public static int ExecuteNonQuery(string strConnectionString, string strQuery, ref string strLog)
            {
                if (CheckInternet(GetIp(strConnectionString)))
                {
                    string strResponse = "";

                    clsTcpClient tcpClient = new clsTcpClient(GetIp(strConnectionString), c_StaticPort, true);
                    string strMessage = "NONQUERY>" + strQuery;
                    tcpClient.SendMsgAndWaitForResponse(clsStringCipher.Encrypt(strMessage, "YOUR_CIPHER_KEY"), ref strResponse);
                    tcpClient.Disconnect();
                    strResponse = strResponse.Length == 0 ? "" : clsStringCipher.Decrypt(strResponse.Replace("New Client is connected", "").Replace("PACKET_FOR_CHECK_CONNECTION", ""), "YOUR_CIPHER_KEY");

                    string[] aryResponse = strResponse.Split('@');
                    if (aryResponse.Length == 3)
                    {
                        if (strResponse.ToLower().Contains("error"))
                        {
                            strLog = aryResponse[2];
                            return -1;
                        }
                        else
                        {
                            strLog = "Execute command successfully.";
                            return 0;
                        }
                    }
                    else
                    {
                        strLog = "Invalid format : " + strResponse;
                        return -1;
                    }
                }
                else
                {
                    strLog = "No Internet access.";
                    return -2;
                }
            }

            /// <summary>
            /// Requests a trial licence for the machine code without the reachability check. strOut
            /// receives the whole decrypted reply, and the return value only reflects whether that
            /// reply contains "error" in any letter case. An empty reply returns 0 with strOut set
            /// to "".
            /// </summary>
            public static int GetTrialLicence(string strConnectionString, string strMachineCode, ref string strOut)
            {
                clsTcpClient tcpClient = new clsTcpClient(GetIp(strConnectionString), c_StaticPort, true);
                string strMessage = "GetTrial>" + strMachineCode;
                tcpClient.SendMsgAndWaitForResponse(clsStringCipher.Encrypt(strMessage, "YOUR_CIPHER_KEY"), ref strOut);
                tcpClient.Disconnect();
                strOut = strOut.Length == 0 ? "" : clsStringCipher.Decrypt(strOut.Replace("New Client is connected", "").Replace("PACKET_FOR_CHECK_CONNECTION", ""), "YOUR_CIPHER_KEY");

                if (strOut.ToLower().Contains("error"))
                {
                    return -1;
                }
                else
                {
                    return 0;
                }
            }
        }
        #endregion

        #region Static functions
        private const int c_StaticPort = 1999;

        /// <summary>
        /// Sends one ping with a zero-filled 32-byte buffer and a 1000 ms timeout. Any exception,
        /// such as an unresolvable host, counts as unreachable, so callers get false rather than an
        /// exception.
        /// </summary>
        public static bool CheckInternet(string strHost = "8.8.8.8")
        {
            try
            {
                Ping myPing = new Ping();
                byte[] buffer = new byte[32];
                PingOptions pingOptions = new PingOptions();
                PingReply reply = myPing.Send(strHost, 1000, buffer, pingOptions);
                return (reply != null && reply.Status == IPStatus.Success);
                    
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Returns the configured server address, or the fixed literal when the setting is empty.
        /// </summary>
        public static string GetIp(string strConnectionString)
        {
            clsGeneralSetting g = new clsGeneralSetting(strConnectionString);

            string strIp = g.GetStrValue_WithoutEncription("09763f8f-f4fa-4026-8eb4-bf2659613db5", 1);
            if(strIp.Length > 0)
                return strIp;
            return "203.0.113.10";
            
        }

        #endregion
    }
}
