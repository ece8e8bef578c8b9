/*
 * Runs one decoding thread for a single CallCenterMessage table until Stop is called. Each pass
 * reads the table's raw messages and decodes each one with the shared engine, using the message
 * text and physical layer id. The decoded fields are written back to the row, and the raw text is
 * appended to a dated file. An empty table is polled every 5 seconds if it is the current Persian
 * month's table, and every 5 minutes otherwise. A failed read waits 10 seconds.
 */
using System;
using BRIREVEL;
using VelraTor;
using System.Data;
using System.Threading;
using System.Globalization;

namespace Telsa4CallCenterDecoder
{
    #region Class clsDecoder
    internal class clsDecoder
    {
        #region Main Routines
        /// <summary>
        /// Stores the table name, database and engine before the thread starts, because MainTask
        /// uses them at once.
        /// </summary>
        public clsDecoder(string strTableName, clsDatabase database, VelraTor.clsMain engine)
        {
            m_strTableName = strTableName;
            m_Database = database;
            m_CallCenterDecoderEngine = engine;
            Thread t = new Thread(new ThreadStart(MainTask));
            t.Start();
        }

        public void Stop()
        {
            m_bContinue = false;
        }
        #endregion

        #region Main Task
        /// <summary>
        /// One file writer serves the whole thread, so its root directory is resolved once, when
        /// the thread starts.
        /// </summary>
        void MainTask()
        {
            clsWriteToFile w = new clsWriteToFile();
            while (m_bContinue)
            {
                try
                {
                    DataTable dtRaw = new DataTable();
                    clsMain.m_Log.AddReportLog("Table : " + m_strTableName, 1, 3);
                    string strEx = "";
                    if (m_Database.GetRawMessage(m_strTableName, ref dtRaw, ref strEx))
                    {
                        if (dtRaw.Rows.Count > 0)
                        {
                            clsMain.m_Log.AddReportLog("Number of RawMessage : " + dtRaw.Rows.Count.ToString(), 1, 3);

                            for (int index = 0; index < dtRaw.Rows.Count; index++)
                            {
                                string strPortType = dtRaw.Rows[index]["PortType"].ToString();
                                string strPort = dtRaw.Rows[index]["Port"].ToString();
                                string strPLI = dtRaw.Rows[index]["PhysicalLayerId"].ToString();
                                string strRawMsg = dtRaw.Rows[index]["RawMessage"].ToString();
                                clsDecodedMessage dmsg = new clsDecodedMessage();
                                // A failure while decoding, updating or writing affects only this
                                // row. It is logged, and the remaining rows still run.
                                try
                                {
                                    dmsg = m_CallCenterDecoderEngine.Decode(strRawMsg, strPLI);
                                    // The database update comes before the file write. A row whose
                                    // file write throws has already been updated.
                                    UpdateInDB(dtRaw.Rows[index]["TF_Id"].ToString(), dmsg);
                                    w.AddData(strPortType, strPLI, strPort, dmsg.m_iStartDate, strRawMsg);
                                    clsMain.m_Log.AddReportLog(dtRaw.Rows[index]["TF_Id"].ToString() + " >> Update sql database.", 1, 3);
                                }
                                catch (Exception ex)
                                {
                                    clsMain.m_Log.AddExceptionLog(strPLI + " >> Get Raw Message. ex: " + ex.Message, 1, 3);
                                }
                            }
                    }
                        else
                        {
                            // Only the current month's table is expected to get new rows soon, so
                            // it is polled more often than older tables.
                            if (IsLastTable())
                            {
                                clsMain.m_Log.AddReportLog("Table " + m_strTableName + " is empty and is Last table, 5 sec Sleep", 1, 3);
                                Thread.Sleep(5000);
                            }
                            else
                            {
                                clsMain.m_Log.AddReportLog("Table " + m_strTableName + " is empty and is not Last table, 5 min Sleep", 1, 3);
                                Thread.Sleep(300000);
                            }

                        }


                    }
                    else
                    {
                        clsMain.m_Log.AddErrorLog("Can not Read table, " + m_strTableName + ", ex : " + strEx, 1, 3);
                        Thread.Sleep(10000);
                    }


                }
                catch
                {
                }
            }

        }

        /// <summary>
        /// If the decoded-field update fails, the row's status is set to 3 instead.
        /// </summary>
        void UpdateInDB(string strTF_Id, clsDecodedMessage dmsg)
        {

            if (!m_Database.UpdateDecodedMsg(m_strTableName, strTF_Id, dmsg.m_iStatus, dmsg.m_iStartDate, dmsg.m_iStartTime, dmsg.m_strExt, dmsg.m_strCo, dmsg.m_iDirection, dmsg.m_strCallNumber, dmsg.m_strCallerID, dmsg.m_iRing, dmsg.m_iDuration, dmsg.m_bIsInternal, dmsg.m_bIsTransfer, dmsg.m_bIsNotAnswer))
            {
                m_Database.UpdateStatus(m_strTableName, strTF_Id, 3);
            }

        }
        #endregion

        /// <summary>
        /// True only when the table name is "CallCenterMessage_" followed by the current Persian
        /// year (four digits) and month (two digits).
        /// </summary>
        bool IsLastTable()
        {
            DateTime t = DateTime.Now;
            PersianCalendar pc = new PersianCalendar();
            string strCurrentTime =   pc.GetYear(t).ToString("0000") + pc.GetMonth(t).ToString("00");
            if (("CallCenterMessage_" + strCurrentTime) == m_strTableName)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        #region Data
        bool                 m_bContinue = true;
        clsDatabase          m_Database;
        VelraTor.clsMain m_CallCenterDecoderEngine;
        public string        m_strTableName = "";
        #endregion
    }
    #endregion
}
