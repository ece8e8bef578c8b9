/*
 * Reads per-channel dialing configuration. ReadChannels loads the channel list from the offline
 * channel, card and record-server tables into m_listChannelSetting. Each channel's TF id is then
 * the key for the other reads, which go through a static clsGeneralSetting using fixed GUID keys
 * and record type 1. Stored text is parsed here: number lists are split on ';' with ranges written
 * as 'a-b', and schedules as 'HH:mm-HH:mm' pairs. The last-dialed number and the active flag can
 * also be written back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using BRADATEC;
using DraleDor;

namespace AlbeRex
{
    class clsSetting_TFGeneralSetting
    {
        /// <summary>
        /// This connection string is used only by the SQL in ReadChannels.
        /// </summary>
        string m_strConnectionString = "";
        /// <summary>
        /// The field is static, so all instances share it. Each constructor call replaces it,
        /// building it from clsMain.m_strConnectionString rather than from the constructor's
        /// argument.
        /// </summary>
        static clsGeneralSetting m_genSetting;
        /// <summary>
        /// ReadChannels replaces this list wholesale on a successful query.
        /// </summary>
        public List<clsChannelSetting> m_listChannelSetting = new List<clsChannelSetting>();        
        
        public clsSetting_TFGeneralSetting(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_genSetting = new clsGeneralSetting(clsMain.m_strConnectionString);
        }


        public void ReadChannels()
        {
            // The inner joins drop any channel whose card row or record-server row has no match.
            string strQuery = " SELECT ch.TF_Id as tfid , ch.ChannelNum as chNum, c.CardNum as cNum, rs.ServerName as rsName "
                    + " FROM [dbo].[OfflineChannel] as ch "
                    + " inner join [dbo].[OfflineCard] as c on ch.CardID = c.CardID "
                    + " inner join [dbo].[OfflineRecordServers] as rs on rs.ServerID = ch.RecordServerID ";

            string strError = "";

            DataTable dtb = new DataTable();
            // If the fill fails, strError is discarded and the previous list is kept unchanged.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtb, ref strError))
            {
                m_listChannelSetting = (from DataRow d in dtb.Rows
                                        select new clsChannelSetting()
                                        {
                                            // ChannelNum is stored 1-based, so a value of 3
                                            // becomes index 2. cNum must parse as an unsigned
                                            // integer; otherwise Convert throws and the whole load
                                            // aborts.
                                            m_strChannelTF_Id = d["tfid"].ToString(),
                                            m_strRecordServerName = d["rsName"].ToString(),
                                            m_lCardJumper = Convert.ToUInt64(d["cNum"].ToString()),
                                            m_iChannelIndex = Convert.ToInt32(d["chNum"]) - 1 // Convert to index
                                        }).ToList();
            }
        }

        /// <summary>
        /// Holds one row of the channel query. m_strChannelTF_Id is the key passed to every
        /// per-channel read below.
        /// </summary>
        public class clsChannelSetting
        {
            public string m_strChannelTF_Id;
            public string m_strRecordServerName;
            public ulong m_lCardJumper;
            public int m_iChannelIndex;

        }

        /// <summary>
        /// bPreNumber picks one of two config keys. The value is split on ';' and each part becomes
        /// a clsNumber; for example, "100;200-205" gives normal number 100 and the range 200 to
        /// 205. An empty value yields one entry with an empty normal number, and a trailing ';'
        /// adds an empty entry.
        /// </summary>
        public List<clsNumber> ReadNumber(string strChannelTF_Id, bool bPreNumber)
        {
            List<clsNumber> listResult = new List<clsNumber>();
            string strNumber = "";
            int iRecordType = 1;

            // Read config.
            if (bPreNumber)
            {
                strNumber = m_genSetting.GetStrValue_WithoutEncription("ab69d276-f18a-45d3-974d-d06660d4f7bc", strChannelTF_Id, ref iRecordType);
            }
            else
            {
                strNumber = m_genSetting.GetStrValue_WithoutEncription("1426d358-7faf-470a-8652-6bf143c9ff36", strChannelTF_Id, ref iRecordType);
            }


            // Da lay dc config. Bat dau xu ly config.
            string[] arrayResult = strNumber.Split(';');
            for (int i = 0; i < arrayResult.Length; i++)
            {
                listResult.Add(new clsNumber(arrayResult[i]));
            }

            return listResult;
        }
        /// <summary>
        /// Holds either a single number or the two ends of a range, all kept as strings;
        /// m_bNormalType says which one.
        /// </summary>
        public class clsNumber
        {
            public bool m_bNormalType = false;
            public string m_strNormalNumber = "";
            public string m_strIntervalNumber1 = "";
            public string m_strIntervalNumber2 = "";

            public clsNumber(string strNumber)
            {
                m_bNormalType = !strNumber.Contains('-');
                if (m_bNormalType)
                {
                    m_strNormalNumber = strNumber;
                }
                else
                {
                    // Convert from interval to detail number
                    string[] arrayResult = strNumber.Split('-');
                    // Only a split into exactly two parts fills the range. "1-2-3" leaves both
                    // ends empty even though m_bNormalType is false. The ends are neither trimmed
                    // nor checked as numbers.
                    if (arrayResult.Length == 2)
                    {
                        m_strIntervalNumber1 = arrayResult[0];
                        m_strIntervalNumber2 = arrayResult[1];
                    }
                }
            }
        }

        /// <summary>
        /// The integer reads pass iRecordType by ref and ignore whatever value it comes back with.
        /// </summary>
        public int ReadTimeBetween2Calls(string strChannelTF_Id)
        {
            int iRecordType = 1;
            return m_genSetting.GetIntValue("bcaa029c-4a4d-4d4f-9213-06cb0bcc2882", strChannelTF_Id, ref iRecordType);
        }


        public int ReadTimeBeforeOnhook(string strChannelTF_Id)
        {
            int iRecordType = 1;
            return m_genSetting.GetIntValue("92df95c1-4298-40e5-acef-5edc56e96233", strChannelTF_Id, ref iRecordType);
        }


        public int ReadOrderForCallNumber(string strChannelTF_Id)
        {
            int iRecordType = 1;
            return m_genSetting.GetIntValue("f3180b22-d615-4caa-82b3-0a6a0bd65b38", strChannelTF_Id, ref iRecordType);
        }


        // "HH:mm-HH:mm;HH:mm-HH:mm" format
        public List<clsSchedulingToCall> ReadSchedulingToCall(string strChannelTF_Id)
        {
            List<clsSchedulingToCall> listResult = new List<clsSchedulingToCall>();
            int iRecordType = 1;

            // Ssid contain "HH:mm-HH:mm;HH:mm-HH:mm"
            string strSsid = m_genSetting.GetStrValue_WithoutEncription("7c2c6f26-69b4-4c79-9f10-2a709a577aaf", strChannelTF_Id, ref iRecordType);

            // Seperate to find each scheduling
            string[] arrayResult = strSsid.Split(';');
            // Each ';' part must split into exactly two pieces on '-'. For example,
            // "08:00-12:00;bad;13:30-17:00" gives two entries. The times stay strings and are not
            // parsed or validated.
            for (int i = 0; i < arrayResult.Length; i++)
            {
                string[] arrayResult1 = arrayResult[i].Split('-');
                if (arrayResult1.Length == 2)
                {
                    listResult.Add(new clsSchedulingToCall(arrayResult1[0], arrayResult1[1]));
                }
            }

            return listResult;
        }
        public class clsSchedulingToCall
        {
            public string m_strSartTime;
            public string m_strStopTime;

            public clsSchedulingToCall(string strStart, string strStop)
            {
                m_strSartTime = strStart;
                m_strStopTime = strStop;
            }
        }





        /// <summary>
        /// ReadLastNumber and WriteLastNumber share one key, so a written number is what the next
        /// read returns for that channel. The write passes record type 1 directly.
        /// </summary>
        public string ReadLastNumber(string strChannelTF_Id)
        {
            clsMain.m_LogMng.AddReportLog("ReadLastNumber, " + strChannelTF_Id, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
            int iRecordType = 1;
            
            return m_genSetting.GetStrValue_WithoutEncription("08dce40b-e7bf-4cbf-a979-762b4e9ec675", strChannelTF_Id, ref iRecordType);
        }
        public bool WriteLastNumber(string strChannelTF_Id, string strNumber)
        {
            return m_genSetting.UpdateStrValue_WithoutEncription("08dce40b-e7bf-4cbf-a979-762b4e9ec675", strNumber, strChannelTF_Id, 1);
        }


        public bool ReadActive(string strChannelTF_Id)
        {
            int iRecordType = 1;

            // Convert.ToBoolean on an int makes any non-zero value true. WriteActive stores true
            // as 1 and false as 0.
            return Convert.ToBoolean( m_genSetting.GetIntValue("24be2e02-747f-4671-b9cc-330105ccdec6", strChannelTF_Id, ref iRecordType) );
        }
        public bool WriteActive(string strChannelTF_Id, bool bActive)
        {
            return m_genSetting.UpdateIntValue("24be2e02-747f-4671-b9cc-330105ccdec6", Convert.ToInt32(bActive), strChannelTF_Id, 1);
        }



        public bool ReadLoop(string strChannelTF_Id)
        {
            int iRecordType = 1;

            // This uses the same int-to-bool reading as ReadActive; there is no write counterpart
            // here.
            return Convert.ToBoolean( m_genSetting.GetIntValue("bc3f1cc9-9fe4-40f8-ab06-8b43371ce8e3", strChannelTF_Id, ref iRecordType) );
        }



        /// <summary>
        /// These two settings do not depend on a channel; they use the overload that takes only the
        /// key and record type 1. Each logs the value it read.
        /// </summary>
        public string ReadDialInfoLineAccess()
        {
            string strResult = m_genSetting.GetStrValue_WithoutEncription("1cf2abf0-cdba-4057-9bef-c0743075a3cd", 1);
            clsMain.m_LogMng.AddReportLog("Read LineAccessDial : " + strResult, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
            return strResult;
        }
        public string ReadDialInfoCardNumber()
        {
            string strResult = m_genSetting.GetStrValue_WithoutEncription("5030f9db-147e-4dc9-8b04-cf9f37fcea4f", 1);
            clsMain.m_LogMng.AddReportLog("ReadCardNumberToDialUp : " + strResult, 1, (int)eApplicationType.AppType_Telsa_IVR_Server);
            return strResult;
        }
    }
}
