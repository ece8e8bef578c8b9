/*
 * Keeps settings in TF_GeneralSetting, where a row is found by its TFPointer plus either a
 * Sequence number or a RecordIdPointer and carries an integer in intValue and/or text in strValue.
 * Reads build a select, fill a DataSet through clsGeneralTools.FillDataSet and use the first
 * matching row, falling back to 0, "" or false when there is no row or a step inside the try
 * throws. Writes build insert, update or delete text and return clsGeneralTools.ExecuteCommand's
 * result. The _WithEncription methods wrap the plain text methods, sending non-empty values
 * through clsStringCipher, and the IfExistUpdateElseInsert methods choose update or insert from an
 * existence check.
 */
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using BRADATEC;
using MSIEncryption;

namespace DraleDor
{
    /// <summary>
    /// Holds only a connection string and a key constant; nothing is cached, so every getter
    /// queries the table again.
    /// </summary>
    public class clsGeneralSetting
    {
        public const string c_TableName = "TF_GeneralSetting";
        /// <summary>
        /// Set once by the constructor and passed to every FillDataSet and ExecuteCommand call.
        /// </summary>
        private string m_strConnectionString = "";
        /// <summary>
        /// Every Encrypt and Decrypt call in this class passes this same constant, so the
        /// _WithEncription writers and getters use one key.
        /// </summary>
        private const string m_strKeyString = "ENCRYPTION_KEY_PLACEHOLDER";

        /// <summary>
        /// One TF_GeneralSetting row as GetAllValue returns it.
        /// </summary>
        public class clsRow
        {
            public string m_strID;
            /// <summary>
            /// 0 when the column is null, so a null value and a stored 0 look the same.
            /// </summary>
            public int m_iIntValue;
            public string m_strStrValue;
            public string m_strTFPointer;
            /// <summary>
            /// The alternative key to Sequence; "" when the column is null.
            /// </summary>
            public string m_strRecordIdPointer;
            /// <summary>
            /// Position within a TFPointer: GetAllValue orders by it and GetLastSequence returns
            /// its maximum.
            /// </summary>
            public int m_iSequence;

            public clsRow()
            {
                m_strID = "";
                m_iIntValue = 0;
                m_strStrValue = "";
                m_strTFPointer = "";
                m_strRecordIdPointer = "";
                m_iSequence = 0;
            }

            /// <summary>
            /// Copies the first six arguments into the fields as given.
            /// </summary>
            public clsRow(string strID, int iIntValue, string strStrValue, string strTFPointer, string strRecordIdPointer, int iSequence, string strSelfPointer)
            {                
                m_strID = strID;
                m_iIntValue = iIntValue;
                m_strStrValue = strStrValue;
                m_strTFPointer = strTFPointer;
                m_strRecordIdPointer = strRecordIdPointer;
                m_iSequence = iSequence;
            }

            /// <summary>
            /// intValue, strValue and RecordIdPointer are null-mapped; TFPointer and Sequence are
            /// not. A null Sequence gives "" from ToString, and Convert.ToInt32("") throws a
            /// FormatException, which the GetAllValue loop catches.
            /// </summary>
            public clsRow(DataRow r)
            {
                m_strID = r[structColumnName.cId].ToString();
                // Parsed through its text: a stored 42 becomes "42" and then 42.
                m_iIntValue = (r[structColumnName.cIntValue] is System.DBNull) ? 0 : Convert.ToInt32(r[structColumnName.cIntValue].ToString());
                m_strStrValue = (r[structColumnName.cStrValue] is System.DBNull) ? "" : r[structColumnName.cStrValue].ToString();
                m_strTFPointer = (r[structColumnName.cTFPointer].ToString());
                m_strRecordIdPointer = (r[structColumnName.cRecordIdPointer] is System.DBNull) ? "" : r[structColumnName.cRecordIdPointer].ToString();
                m_iSequence = Convert.ToInt32(r[structColumnName.cSequence].ToString());
            }

            /// <summary>
            /// Overwrites the six fields of an existing row object with the same assignments as the
            /// matching constructor.
            /// </summary>
            public void Fill(string strID, int iIntValue, string strStrValue, string strTFPointer, string strRecordIdPointer, int iSequence, string strSelfPointer)
            {
                m_strID = strID;
                m_iIntValue = iIntValue;
                m_strStrValue = strStrValue;
                m_strTFPointer = strTFPointer;
                m_strRecordIdPointer = strRecordIdPointer;
                m_iSequence = iSequence;
            }
        }


        /// <summary>
        /// clsRow(DataRow) and the statement builders below use these names, while the existence
        /// checks and getters write the table and column names literally, so a rename must touch
        /// both.
        /// </summary>
        public struct structColumnName
        {
            public const string cId = "TF_Id";
            public const string cIntValue = "intValue";
            public const string cStrValue = "strValue";
            public const string cTFPointer = "TFPointer";
            public const string cRecordIdPointer = "RecordIdPointer";
            public const string cSequence = "Sequence";
        }


        /// <summary>
        /// Only stores the connection string; no query runs until a method is called.
        /// </summary>
        public clsGeneralSetting(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
        }

        /// <summary>
        /// Doubles single quotes so a value fits inside a '...' literal, for example it's becomes
        /// it''s; null becomes "".
        /// </summary>
        private static string SqlEscape(string strValue)
        {
            return (strValue == null) ? "" : strValue.Replace("'", "''");
        }

        /// <summary>
        /// Returns the single row whose TF_Id equals strID. No match, more than one match, or any
        /// exception gives a default clsRow with m_strID "", and the exception text is appended to
        /// strLog.
        /// </summary>
        private clsRow GetRow( string strID, ref string strLog)
        {            
            try
            {
                DataSet ds = new DataSet();
                string strCommand = clsGenerateScript.GenerateSelectCommand(c_TableName, "*", structColumnName.cId+"='"+SqlEscape(strID)+"'");
                clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strLog);
                if (ds.Tables[0].Rows.Count == 1)
                {
                    return new clsRow(ds.Tables[0].Rows[0]);
                }
                else
                {
                    return new clsRow();
                }
            }
            catch (Exception ex)
            {
                strLog += "exception in GetRow : " + ex.Message;
                return new clsRow();
            }
        }

        /// <summary>
        /// True when any row has this TFPointer and Sequence, whether or not its intValue is set.
        /// Messages from the fill go into the local strOutMsg and are not returned.
        /// </summary>
        public bool IsExistIntValue(string strTFPointer, int iSequence)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and Sequence="+iSequence.ToString();
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            // Only the table access is inside the try: if the fill leaves the DataSet without a
            // table, Tables[0] throws and the method answers false.
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return true;
                }                                
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Matches on TFPointer and RecordIdPointer only, so a row with any Sequence counts.
        /// </summary>
        public bool IsExistIntValue(string strTFPointer, string strRecordId)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and RecordIdPointer='" + SqlEscape(strRecordId) + "'";
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return true;
                }
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Runs the same select as IsExistIntValue, so any row under that TFPointer and Sequence
        /// counts, whether strValue is set or not.
        /// </summary>
        public bool IsExistStrValue(string strTFPointer, int iSequence)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and Sequence="+iSequence.ToString();
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return true;
                }
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Like the sequence overload, but matches on TFPointer and RecordIdPointer.
        /// </summary>
        public bool IsExistStrValue(string strTFPointer, string strRecordId)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and RecordIdPointer='" + SqlEscape(strRecordId) + "'";
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return true;
                }
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Returns the largest Sequence under strTFPointer, for example 5 for rows numbered 1, 2
        /// and 5. With no rows, max gives NULL, whose text is "", so Convert.ToInt32 throws and the
        /// catch returns 0.
        /// </summary>
        public int GetLastSequence(string strTFPointer)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select max(Sequence) from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "'";
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {               
                return Convert.ToInt32(ds.Tables[0].Rows[0][0].ToString());                
            }
            catch { }
            return 0;
        }

        /// <summary>
        /// Reads intValue from the first row for this TFPointer and Sequence, which defaults to 1.
        /// A missing row returns 0. A null intValue also returns 0, because its empty text fails to
        /// parse and the catch swallows the exception. A stored 0 looks the same as both.
        /// </summary>
        public int GetIntValue(string strTFPointer, int iSequence = 1)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and Sequence="+iSequence.ToString();
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return Convert.ToInt32(ds.Tables[0].Rows[0][structColumnName.cIntValue].ToString());
                }
            }
            catch { }
            return 0;
        }

        /// <summary>
        /// Looks the row up by RecordIdPointer and reports its Sequence through iSequence.
        /// iSequence is assigned before intValue is parsed, so a row with a null intValue still
        /// updates iSequence but returns 0. With no row, iSequence keeps the caller's value.
        /// </summary>
        public int GetIntValue(string strTFPointer, string strRecordId, ref int iSequence)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and RecordIdPointer='" + SqlEscape(strRecordId) + "'";
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    iSequence = Convert.ToInt32(ds.Tables[0].Rows[0][structColumnName.cSequence].ToString());
                    return Convert.ToInt32(ds.Tables[0].Rows[0][structColumnName.cIntValue].ToString());
                }
            }
            catch { }
            return 0;
        }

        /// <summary>
        /// Returns strValue as text; a null column reads as "" because DBNull's ToString is empty,
        /// the same as a missing row.
        /// </summary>
        public string GetStrValue_WithoutEncription(string strTFPointer, int iSequence = 1)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and Sequence="+iSequence.ToString();
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return ds.Tables[0].Rows[0][structColumnName.cStrValue].ToString();
                }                
            }
            catch { }
            return "";            
        }

        /// <summary>
        /// iSequence is changed only when a row is found and its Sequence parses; otherwise the
        /// caller's value stays and "" is returned.
        /// </summary>
        public string GetStrValue_WithoutEncription(string strTFPointer, string strRecordId, ref int iSequence)
        {
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' and RecordIdPointer='" + SqlEscape(strRecordId) + "'";
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    iSequence = Convert.ToInt32(ds.Tables[0].Rows[0][structColumnName.cSequence].ToString());   
                    return ds.Tables[0].Rows[0][structColumnName.cStrValue].ToString();
                }
            }
            catch { }
            return "";
        }

        /// <summary>
        /// An empty result, from a missing row or a null strValue, is returned as is without
        /// calling Decrypt; only non-empty text is decrypted.
        /// </summary>
        public string GetStrValue_WithEncription(string strTFPointer, int iSequence = 1)
        {
            string strResult = GetStrValue_WithoutEncription(strTFPointer, iSequence);
            return (strResult.Length == 0) ? strResult : clsStringCipher.Decrypt(strResult,m_strKeyString);            
        }

        /// <summary>
        /// The record-id form of the decrypting getter; iSequence is filled by the plain getter
        /// before decryption.
        /// </summary>
        public string GetStrValue_WithEncription(string strTFPointer, string strRecordId, ref int iSequence)
        {
            string strResult = GetStrValue_WithoutEncription(strTFPointer, strRecordId, ref iSequence);
            return (strResult.Length == 0) ? strResult : clsStringCipher.Decrypt(strResult,m_strKeyString);                        
        }

        /// <summary>
        /// Returns every row under strTFPointer in Sequence order. With no rows the collection is
        /// empty. If converting a row throws, the catch returns the rows collected up to that
        /// point.
        /// </summary>
        public Collection<clsRow> GetAllValue(string strTFPointer)
        {
            Collection<clsRow> cRows = new Collection<clsRow>();
            DataSet ds = new DataSet();
            string strOutMsg = "";
            string strCommand = "select * from TF_GeneralSetting where TFPointer='" + SqlEscape(strTFPointer) + "' order by Sequence";
            clsGeneralTools.FillDataSet(m_strConnectionString, strCommand, ref ds, ref strOutMsg);
            try
            {
                for(int i=0; i<ds.Tables[0].Rows.Count; i++)
                {
                    cRows.Add(new clsRow(ds.Tables[0].Rows[i]));
                }
            }
            catch { }
            return cRows;
        }

        /// <summary>
        /// Deletes every row matching TFPointer and Sequence; string.Format writes the number
        /// unquoted, for example "Sequence = 3". The log stays local, and any exception yields
        /// false.
        /// </summary>
        public bool DeleteSetting(string strTFPointer, int iSequence)
        {
            try
            {
                string strLog = "";

                string strCommand =
                    " delete from " + clsGeneralSetting.c_TableName + " " +
                    " where " + clsGeneralSetting.structColumnName.cTFPointer + " = '" + SqlEscape(strTFPointer) + "' and " +
                            string.Format("{0} = {1}", clsGeneralSetting.structColumnName.cSequence, iSequence);
                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// All three of TFPointer, RecordIdPointer and Sequence (default 1) must match, so rows for
        /// the same record id with another Sequence are kept.
        /// </summary>
        public bool DeleteSetting(string strTFPointer, string strRecordId, int iSequence = 1)
        {
            try
            {
                string strLog = "";

                string strCommand =
                    " delete from " + clsGeneralSetting.c_TableName + " " +
                    " where " + clsGeneralSetting.structColumnName.cTFPointer + " = '" + SqlEscape(strTFPointer) + "' and " +
                    "       " + clsGeneralSetting.structColumnName.cRecordIdPointer + " = '" + SqlEscape(strRecordId) + "' and " +
                            string.Format("{0} = {1}", clsGeneralSetting.structColumnName.cSequence, iSequence);
                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Inserts without checking for an existing row, so calling it twice with the same pointer
        /// and Sequence adds two rows. strValue and RecordIdPointer are left out. Example: ("Port",
        /// 8080, 1) gives insert into TF_GeneralSetting(intValue, TFPointer, Sequence) VALUES
        /// (8080, 'Port', 1).
        /// </summary>
        public bool NewIntSetting(string strTFPointer, int iIntValue, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "insert into " + c_TableName;
                string strColumns = "(" +
                                    clsGeneralSetting.structColumnName.cIntValue + ", " +
                                    clsGeneralSetting.structColumnName.cTFPointer + ", " +
                                    clsGeneralSetting.structColumnName.cSequence +
                                    ")";
                string strValues = "(" + iIntValue.ToString() + ", '" + SqlEscape(strTFPointer) + "', " + iSequence.ToString() + ")";
                strCommand += strColumns + " VALUES " + strValues;

                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Like the other NewIntSetting, with RecordIdPointer added as a quoted value between
        /// TFPointer and Sequence.
        /// </summary>
        public bool NewIntSetting(string strTFPointer, int iIntValue, string strRecordId, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "insert into " + c_TableName;
                string strColumns = "(" +
                                    clsGeneralSetting.structColumnName.cIntValue + ", " +
                                    clsGeneralSetting.structColumnName.cTFPointer + ", "+
                                    clsGeneralSetting.structColumnName.cRecordIdPointer + ", " +
                                    clsGeneralSetting.structColumnName.cSequence +
                                    ")";
                string strValues = "(" + iIntValue.ToString() + ", '" + SqlEscape(strTFPointer) + "', '"+SqlEscape(strRecordId)+"', " + iSequence.ToString() + ")";
                strCommand += strColumns + " VALUES " + strValues;

                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// The text goes in quoted after escaping, so a null strStrValue is stored as an empty
        /// string rather than NULL. intValue is not written.
        /// </summary>
        public bool NewStrSetting_WithoutEncription(string strTFPointer, string strStrValue, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "insert into " + c_TableName;
                string strColumns = "(" +
                                    clsGeneralSetting.structColumnName.cStrValue + ", " +
                                    clsGeneralSetting.structColumnName.cTFPointer + ", " +
                                    clsGeneralSetting.structColumnName.cSequence +
                                    ")";
                string strValues = "('" + SqlEscape(strStrValue) + "', '" + SqlEscape(strTFPointer) + "', " + iSequence.ToString() + ")";
                strCommand += strColumns + " VALUES " + strValues;

                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Record-id form of the plain text insert; the column and value lists must stay in the
        /// same four-item order.
        /// </summary>
        public bool NewStrSetting_WithoutEncription(string strTFPointer, string strStrValue, string strRecordId, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "insert into " + c_TableName;
                string strColumns = "(" +
                                    clsGeneralSetting.structColumnName.cStrValue + ", " +
                                    clsGeneralSetting.structColumnName.cTFPointer + ", " +
                                    clsGeneralSetting.structColumnName.cRecordIdPointer + ", " +
                                    clsGeneralSetting.structColumnName.cSequence +
                                    ")";
                string strValues = "('" + SqlEscape(strStrValue) + "', '" + SqlEscape(strTFPointer) + "', '"+SqlEscape(strRecordId)+"', " + iSequence.ToString() + ")";
                strCommand += strColumns + " VALUES " + strValues;

                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Empty text is stored unencrypted, which matches the getter's rule of not decrypting
        /// empty values. strStrValue must be non-null: its Length is read here, outside the try of
        /// the called method.
        /// </summary>
        public bool NewStrSetting_WithEncription(string strTFPointer, string strStrValue, int iSequence)
        {
            return NewStrSetting_WithoutEncription(strTFPointer, (strStrValue.Length == 0)?strStrValue:clsStringCipher.Encrypt(strStrValue,m_strKeyString), iSequence);            
        }

        /// <summary>
        /// Same empty-value rule as the overload above, then the record-id insert.
        /// </summary>
        public bool NewStrSetting_WithEncription(string strTFPointer, string strStrValue, string strRecordId, int iSequence)
        {
            return NewStrSetting_WithoutEncription(strTFPointer, (strStrValue.Length == 0) ? strStrValue : clsStringCipher.Encrypt(strStrValue,m_strKeyString), strRecordId, iSequence);            
        }

        /// <summary>
        /// Updates intValue on every row matching TFPointer and Sequence; the integers are
        /// concatenated straight into the text.
        /// </summary>
        public bool UpdateIntValue(string strTFPointer, int iIntValue, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "update " + c_TableName+" set "+structColumnName.cIntValue+"="+iIntValue+
                    " where "+structColumnName.cTFPointer+"='"+SqlEscape(strTFPointer)+"' and "+structColumnName.cSequence+"="+iSequence;
                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// The where clause matches TFPointer and RecordIdPointer, so every row for that record
        /// under the pointer receives the new value.
        /// </summary>
        public bool UpdateIntValue(string strTFPointer, int iIntValue, string strRecordId, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "update " + c_TableName + " set " + structColumnName.cIntValue + "=" + iIntValue +
                    " where " + structColumnName.cTFPointer + "='" + SqlEscape(strTFPointer) + "' and " + structColumnName.cRecordIdPointer + "='" + SqlEscape(strRecordId) + "'"; ;
                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Sets strValue on every row matching TFPointer and Sequence; a null strStrValue writes an
        /// empty string.
        /// </summary>
        public bool UpdateStrValue_WithoutEncription(string strTFPointer, string strStrValue, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "update " + c_TableName + " set " + structColumnName.cStrValue + "='" + SqlEscape(strStrValue) + "'" +
                    " where " + structColumnName.cTFPointer + "='" + SqlEscape(strTFPointer) + "' and " + structColumnName.cSequence + "=" + iSequence;
                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// The where clause matches TFPointer and RecordIdPointer, the same rows
        /// IsExistStrValue(strTFPointer, strRecordId) looks for.
        /// </summary>
        public bool UpdateStrValue_WithoutEncription(string strTFPointer, string strStrValue, string strRecordId, int iSequence)
        {
            try
            {
                string strLog = "";
                string strCommand = "update " + c_TableName + " set " + structColumnName.cStrValue + "='" + SqlEscape(strStrValue) + "'" +
                    " where " + structColumnName.cTFPointer + "='" + SqlEscape(strTFPointer) + "' and " + structColumnName.cRecordIdPointer + "='" + SqlEscape(strRecordId) + "'";
                return clsGeneralTools.ExecuteCommand(m_strConnectionString, strCommand, ref strLog);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Encrypts non-empty text before delegating, so an empty value clears strValue without
        /// going through the cipher.
        /// </summary>
        public bool UpdateStrValue_WithEncription(string strTFPointer, string strStrValue, int iSequence)
        {
            return UpdateStrValue_WithoutEncription(strTFPointer, (strStrValue.Length == 0) ? strStrValue : clsStringCipher.Encrypt(strStrValue,m_strKeyString), iSequence);            
        }

        /// <summary>
        /// Record-id form; strStrValue must be non-null because its Length is read before the call.
        /// </summary>
        public bool UpdateStrValue_WithEncription(string strTFPointer, string strStrValue, string strRecordId, int iSequence)
        {
            return UpdateStrValue_WithoutEncription(strTFPointer, (strStrValue.Length == 0) ? strStrValue : clsStringCipher.Encrypt(strStrValue,m_strKeyString), strRecordId, iSequence);                        
        }

        /// <summary>
        /// Picks update or insert from the existence check, so repeated calls keep a single row for
        /// the pointer and Sequence instead of adding one each time.
        /// </summary>
        public bool IfExistUpdateElseInsertIntValue(string strTFPointer, int iIntValue, int iSequence)
        { 
            if(IsExistIntValue(strTFPointer,iSequence))
            {
                return UpdateIntValue(strTFPointer, iIntValue, iSequence);
            }
            else
            {
                return NewIntSetting(strTFPointer, iIntValue, iSequence);
            }
        }

        /// <summary>
        /// The check and the update use TFPointer and RecordIdPointer; iSequence, default 1, is
        /// passed to whichever writer is picked.
        /// </summary>
        public bool IfExistUpdateElseInsertIntValue(string strTFPointer, int iIntValue, string strRecordId, int iSequence = 1)
        {
            if (IsExistIntValue(strTFPointer, strRecordId))
            {
                return UpdateIntValue(strTFPointer, iIntValue,strRecordId, iSequence);
            }
            else
            {
                return NewIntSetting(strTFPointer, iIntValue,strRecordId, iSequence);
            }
        }

        /// <summary>
        /// Same choice as the integer form, using IsExistStrValue, which runs the same select.
        /// </summary>
        public bool IfExistUpdateElseInsertStrValue_WithoutEncription(string strTFPointer, string strStrValue, int iSequence = 1)
        {
            if (IsExistStrValue(strTFPointer, iSequence))
            {
                return UpdateStrValue_WithoutEncription(strTFPointer,strStrValue, iSequence);
            }
            else
            {
                return NewStrSetting_WithoutEncription(strTFPointer,strStrValue, iSequence);
            }
        }

        /// <summary>
        /// Record-id form of the plain text upsert; iSequence defaults to 1 when omitted.
        /// </summary>
        public bool IfExistUpdateElseInsertStrValue_WithoutEncription(string strTFPointer, string strStrValue,string strRecordId, int iSequence = 1)
        {
            if (IsExistStrValue(strTFPointer, strRecordId))
            {
                return UpdateStrValue_WithoutEncription(strTFPointer,strStrValue, strRecordId,iSequence);
            }
            else
            {
                return NewStrSetting_WithoutEncription(strTFPointer,strStrValue,strRecordId, iSequence);
            }
        }

        /// <summary>
        /// The check looks only at pointer and Sequence; encryption happens inside whichever writer
        /// is chosen, so the stored text is always the encrypted form.
        /// </summary>
        public bool IfExistUpdateElseInsertStrValue_WithEncription(string strTFPointer, string strStrValue, int iSequence)
        {
            if (IsExistStrValue(strTFPointer, iSequence))
            {
                return UpdateStrValue_WithEncription(strTFPointer, strStrValue, iSequence);
            }
            else
            {
                return NewStrSetting_WithEncription(strTFPointer,strStrValue,iSequence);
            }
        }

        /// <summary>
        /// Record-id form of the encrypting upsert; an empty strStrValue is written unencrypted by
        /// either branch.
        /// </summary>
        public bool IfExistUpdateElseInsertStrValue_WithEncription(string strTFPointer, string strStrValue, string strRecordId, int iSequence)
        {
            if (IsExistStrValue(strTFPointer, strRecordId))
            {
                return UpdateStrValue_WithEncription(strTFPointer, strStrValue,strRecordId,iSequence);
            }
            else
            {
                return NewStrSetting_WithEncription(strTFPointer, strStrValue,strRecordId, iSequence);
            }
        }
    }
}
