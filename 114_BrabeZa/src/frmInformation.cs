/*
 * Gathers call statistics for either a phone number or a phone-book contact, shows them in labels,
 * and lets the host form open matching record lists. The constructor stores the number, the caller
 * id and the person id, and Load picks the panel to show from the phone-book flag, then starts
 * bgWorker. DoWork calls the query helpers one after another on the worker thread. Each helper
 * builds a SQL string, runs it through FillDataTable and returns either text or "Error". DoWork
 * passes that text to a label through SetControlPropertyThreadSafe and reports progress after each
 * step, and the bar is hidden when the worker completes. The magnifier buttons build WHERE
 * fragments that use the table alias i and raise events, and the subscriber decides what to show.
 */
using BRADATEC;
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

namespace BrabeZa
{
    public partial class frmInformation : Form
    {
        /// <summary>
        /// The phone-book id. The call queries compare it with PhoneBookID, and the facture,
        /// finance and work counts use it as their person key.
        /// </summary>
        private int m_iPersonId;
        /// <summary>
        /// When this is greater than zero, every person query and WHERE fragment also matches calls
        /// whose PhoneBookID equals it. The only code that assigns it is GetPersonalId, so it
        /// otherwise keeps its default of 0 and the extra condition is left out.
        /// </summary>
        private int m_iParentOfPersonId;
        /// <summary>
        /// Chooses both the visible panel and the set of queries DoWork runs: false selects the
        /// number statistics and true selects the person statistics.
        /// </summary>
        private bool m_bHasPhoneBookName = false;
        /// <summary>
        /// Stored with single quotes doubled because it is pasted between quotes in SQL LIKE
        /// conditions.
        /// </summary>
        private string m_strNumber;
        private string m_strCallerId;

        /// <summary>
        /// InitializeComponent must run before anything else so that the panels, labels and
        /// bgWorker exist when Load fires. A null number or caller id stays null after ?.Replace.
        /// The number queries read Length on both, so both must be non-null whenever
        /// bHasPhoneBookName is false.
        /// </summary>
        public frmInformation(bool bHasPhoneBookName, string strNumber, string strCallerId, int iPersonalId)
        {
            InitializeComponent();
            m_bHasPhoneBookName = bHasPhoneBookName;
            // Doubling quotes keeps a quote inside the value from ending the SQL literal, for
            // example 12'3 becomes 12''3.
            m_strNumber = strNumber?.Replace("'", "''");
            m_strCallerId = strCallerId?.Replace("'", "''");
            m_iPersonId = iPersonalId;
        }
        /// <summary>
        /// Runs once when the form first shows. Only one of the two panels is left visible because
        /// both sit at nearly the same place on the form.
        /// </summary>
        private void frmInformation_Load(object sender, EventArgs e)
        {
            if(m_bHasPhoneBookName == false)
            {
                pnlPerson.Visible = false;
                pnlNumber.Visible = true;
            }
            else
            {
                pnlNumber.Visible = false;
                pnlPerson.Visible = true;
            }
            // The bar is made visible before the worker starts. ProgressChanged then fills it and
            // RunWorkerCompleted hides it again.
            pBar.Visible = true;
            bgWorker.RunWorkerAsync();          
        }
        /// <summary>
        /// Runs on a thread-pool thread, so no label can be set directly from here; every value
        /// goes through SetControlPropertyThreadSafe. The steps run in a fixed order, and each
        /// ReportProgress value is the share of steps finished so far.
        /// </summary>
        private void bgWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            var worker = sender as BackgroundWorker;

            if (m_bHasPhoneBookName == false)
            {
                // Number branch, with eight steps of about 12.5 percent each. The two duration
                // steps and the two average steps turn seconds into hh:mm:ss with GetTimeFormat.
                // The plain counts are shown as they come back.
                SetControlPropertyThreadSafe(lblNumberOFNumberInCurrentMonth, "Text", GetNumberOf_ContactNumber_InCurrentMonth());
                bgWorker.ReportProgress(12);

                SetControlPropertyThreadSafe(lblNumberOfNumberInAllMonths, "Text", GetNumberOf_ContactNumber_InAllMonths());
                bgWorker.ReportProgress(25);

                // The sum arrives as a whole number of seconds, for example "3725", and
                // GetTimeFormat turns it into "01:02:05".
                SetControlPropertyThreadSafe(lblSumOfNumberInCurrentMonth, "Text", GetTimeFormat(GetSumOfDurationOf_ContactNumber_InCurrentMonth()));
                bgWorker.ReportProgress(37);

                SetControlPropertyThreadSafe(lblSumOfNumberInAllMonth, "Text", GetTimeFormat(GetSumOfDurationOf_ContactNumber_InAllMonths()));
                bgWorker.ReportProgress(50);

                SetControlPropertyThreadSafe(lblAvgOfNumberInCurrentMonth, "Text", GetTimeFormat(GetAvgOfDuration_ContactNumber_InCurrentMonth()));
                bgWorker.ReportProgress(62);

                SetControlPropertyThreadSafe(lblAvgOfNumberInAllMonth, "Text", GetTimeFormat(GetAvgOfDuration_ContactNumber_InAllMonths()));
                bgWorker.ReportProgress(75);

                SetControlPropertyThreadSafe(lblMoreThan5NumberInCurrentMonth, "Text", GetNumberOf_More5_ContactNumber_InCurrentMonth());
                bgWorker.ReportProgress(87);

                SetControlPropertyThreadSafe(lblMoreThan5NumberInAllMonth, "Text", GetNumberOf_More5_ContactNumber_InAllMonths());
                bgWorker.ReportProgress(100);
            }
            else
            {
                // Person branch, with eleven steps. The first eight mirror the number branch but
                // match on PhoneBookID instead of number text. The last three count factures,
                // finance forms and work rows for m_iPersonId.
                SetControlPropertyThreadSafe(lblNumberOfPersonInCurrentMonth, "Text", GetNumberOf_ContactPerson_InCurrentMonth());
                bgWorker.ReportProgress(10);

                SetControlPropertyThreadSafe(lblNumberOfPersonInAllMonths, "Text", GetNumberOf_ContactPerson_InAllMonths());
                bgWorker.ReportProgress(20);

                SetControlPropertyThreadSafe(lblSumOfPersonInCurrentMonth, "Text", GetTimeFormat(GetSumOfDurationOf_ContactPerson_InCurrentMonth()));
                bgWorker.ReportProgress(30);

                SetControlPropertyThreadSafe(lblSumOfPersonInAllMonth, "Text", GetTimeFormat(GetSumOfDurationOf_ContactPerson_InAllMonths()));
                bgWorker.ReportProgress(40);

                SetControlPropertyThreadSafe(lblAvgOfPersonInCurrentMonth, "Text", GetTimeFormat(GetAvgOfDuration_ContactPerson_InCurrentMonth()));
                bgWorker.ReportProgress(50);

                SetControlPropertyThreadSafe(lblAvgOfPersonInAllMonth, "Text", GetTimeFormat(GetAvgOfDuration_ContactPerson_InAllMonths()));
                bgWorker.ReportProgress(60);

                SetControlPropertyThreadSafe(lblMoreThan5PersonInCurrentMonth, "Text", GetNumberOf_More5_ContactPerson_InCurrentMonth());
                bgWorker.ReportProgress(70);

                SetControlPropertyThreadSafe(lblMoreThan5PersonInAllMonth, "Text", GetNumberOf_More5_ContactPerson_InAllMonths());
                bgWorker.ReportProgress(80);

                // Unlike the call queries, these three counts never add the parent id, so they
                // cover the person id alone.
                SetControlPropertyThreadSafe(lblNumberOfFacturs, "Text", GetNumberOf_Factures());
                bgWorker.ReportProgress(90);

                SetControlPropertyThreadSafe(lblNumberOfFinancialDocuments, "Text", GetNumberOf_FinancialDocuments());
                bgWorker.ReportProgress(95);

                SetControlPropertyThreadSafe(lblNumberOfInteractions, "Text", GetNumberOf_Interactions());
                bgWorker.ReportProgress(100);
            }
        }
        /// <summary>
        /// The signature Control.Invoke needs in order to call SetControlPropertyThreadSafe again
        /// on the control's own thread.
        /// </summary>
        private delegate void SetControlPropertyThreadSafeDelegate(Control control, string propertyName, object propertyValue);
        /// <summary>
        /// Sets any public property by name. Called from the worker, InvokeRequired is true, so
        /// Invoke queues a call to this same method on the UI thread and blocks the worker until it
        /// has run. On that second pass InvokeRequired is false and the reflection branch sets the
        /// value. The property must have a public setter and accept the value's type, as Text does
        /// with a string.
        /// </summary>
        public static void SetControlPropertyThreadSafe(Control control, string propertyName, object propertyValue)
        {
            if (control.InvokeRequired)
            {
                control.Invoke(new SetControlPropertyThreadSafeDelegate(SetControlPropertyThreadSafe), new object[] { control, propertyName, propertyValue });
            }
            else
            {
                // The property is looked up on the control's runtime type, so any Control subclass
                // works. A misspelled name only fails here, at run time.
                control.GetType().InvokeMember(propertyName, System.Reflection.BindingFlags.SetProperty, null, control, new object[] { propertyValue });
            }
        }
        /// <summary>
        /// Raised on the UI thread, so pBar can be set directly. Every value DoWork reports lies
        /// between 10 and 100, inside the bar's range.
        /// </summary>
        private void bgWorker_ProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            pBar.Value = e.ProgressPercentage;
        }
        /// <summary>
        /// Runs on the UI thread after DoWork returns and hides the bar again. By then every label
        /// has already been set.
        /// </summary>
        private void bgWorker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            pBar.Visible = false;
        }
        /// <summary>
        /// Looks up a company person by tf_id. It returns iid, the first column, or -1 when the
        /// query fails. When bC, the third column, is 0, it also stores iCId, the second column, as
        /// m_iParentOfPersonId. It reads Rows[0], so it expects at least one matching row. The
        /// tf_id value has its quotes doubled before being pasted into the SQL.
        /// </summary>
        private int GetPersonalId(string strTF_Id)
        {
            string strQuery = @" SELECT iid, iCId, bC FROM [dbo].[tblIMS_CompanyPerson] where tf_id = '" + strTF_Id?.Replace("'", "''") + "'";
            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                if (Convert.ToInt32(dtTemp.Rows[0][2].ToString()) == 0)
                {
                    m_iParentOfPersonId = Convert.ToInt32(dtTemp.Rows[0][1].ToString());
                }
                return Convert.ToInt32(dtTemp.Rows[0][0].ToString());
            }
            return -1;
        }
        /// <summary>
        /// Turns a count of seconds into hh:mm:ss. Null or empty input, which is what
        /// DBNull.ToString gives for a SUM or AVG over no rows, leaves iInputSecond at 0 and yields
        /// "00:00:00".
        /// </summary>
        private string GetTimeFormat(string strSecond)
        {
            int iInputSecond = 0;
            // Text that is not a whole number, such as "Error", is shown as it is.
            if (!string.IsNullOrEmpty(strSecond) && !int.TryParse(strSecond, out iInputSecond))
                return strSecond;
            // Worked example with 3725 seconds: 3725 % 60 = 5 seconds, 3725 / 60 = 62 minutes, 62
            // % 60 = 2 minutes and 62 / 60 = 1 hour, giving "01:02:05".
            int iSecond = iInputSecond % 60;
            int iMinute = iInputSecond / 60;

            int iMinToHour = iMinute % 60;
            int iHour = iMinute / 60;


            // The "00" format pads to two digits but does not cut off longer numbers, so 100 hours
            // or more shows three or more digits.
            return iHour.ToString("00") + ":" + iMinToHour.ToString("00") + ":" + iSecond.ToString("00");
        }

        #region ContactNumber
        /// <summary>
        /// Counts rows of OfflineCallInfo alone, with no date condition in this query. The same
        /// nine columns are compared with LIKE against the number and, separately, against the
        /// caller id, and all conditions are joined with OR. No % is added, so each LIKE matches
        /// the whole column value, except for any _ or % already present in the text.
        /// </summary>
        private string GetNumberOf_ContactNumber_InCurrentMonth()
        {
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            // Values shorter than three characters are left out. With number "123" and caller id
            // "12", only the number's nine conditions are used. If both are short, no WHERE is
            // added and every row is counted.
            if (m_strNumber.Length >= 3)
            {
                strWhere += @" CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or  OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or  CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or  PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                // The " or " goes in only when the number part exists, so the clause never starts
                // with a dangling OR.
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @" CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or  OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or  CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or  PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            DataTable dtTemp = new DataTable();
            string strError = "";
            // FillDataTable reports success as a bool and fills dtTemp by ref. count(*) without
            // GROUP BY always returns exactly one row, even when nothing matches.
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }

        /// <summary>
        /// Builds the same filter as the current-month count. The query is then passed to
        /// MakeQueryForAllCallInfoTable, whose result may hold several rows, and the first column
        /// of each row is added up.
        /// </summary>
        private string GetNumberOf_ContactNumber_InAllMonths()
        {
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @"  CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or   OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or   CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or   PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @"  CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or   OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or   CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or   PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            // The generated query, not strQuery, is what gets executed. strQuery only serves as
            // input to the generator.
            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                // Null cells are skipped instead of being converted. For example, rows holding 4,
                // null and 7 give 11.
                int ieSum = 0;
                for (int i = 0; i < dtTemp.Rows.Count; i++)
                {
                    if(dtTemp.Rows[i][0] != DBNull.Value)
                    {
                        ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                    }
                }
                return ieSum.ToString();
            }
            return "Error";
        }
        /// <summary>
        /// SUM over the current table only. When no row matches, SUM returns NULL, which becomes an
        /// empty string here and then "00:00:00" after GetTimeFormat.
        /// </summary>
        private string GetSumOfDurationOf_ContactNumber_InCurrentMonth()
        {
            string strQuery = @" SELECT sum(duration)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @" CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or  OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or  CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or  PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @" CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or  OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or  CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or  PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            DataTable dtTemp = new DataTable();
            string strError = "";
            // A failed query returns "Error", which GetTimeFormat passes through unchanged because
            // it does not parse as a number.
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Adds up the per-row sums from the generated query. A row whose SUM is NULL, meaning
        /// nothing matched in it, adds nothing.
        /// </summary>
        private string GetSumOfDurationOf_ContactNumber_InAllMonths()
        {
            string strQuery = @" SELECT sum(duration)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @"  CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or   OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or   CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or   PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @"  CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or   OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or   CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or   PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                int ieSum = 0;
                for (int i = 0; i < dtTemp.Rows.Count; i++)
                {
                    if (dtTemp.Rows[i][0] != DBNull.Value)
                    {
                        ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                    }
                }
                return ieSum.ToString();
            }
            return "Error";
        }

        /// <summary>
        /// AVG is computed by SQL over the matching rows of the current table, and the result
        /// string goes straight to GetTimeFormat.
        /// </summary>
        private string GetAvgOfDuration_ContactNumber_InCurrentMonth()
        {
            string strQuery = @" SELECT avg(duration)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @" CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or  OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or  CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or  PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @" CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or  OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or  CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or  PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Averages the per-row AVG values from the generated query with integer division. Every
        /// non-null row counts equally, whatever number of calls it stands for. For example, rows
        /// 250 and 301 give 551 / 2 = 275.
        /// </summary>
        private string GetAvgOfDuration_ContactNumber_InAllMonths()
        {
            string strQuery = @" SELECT avg(duration)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @"  CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or   OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or   CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or   PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @"  CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or   OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or   CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or   PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                // An empty result gives "0" instead of dividing by zero.
                if (dtTemp.Rows.Count > 0)
                {
                    int ieSum = 0;
                    int ieCount = 0;
                    for (int i = 0; i < dtTemp.Rows.Count; i++)
                    {
                        if (dtTemp.Rows[i][0] != DBNull.Value)
                        {
                            ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                            ieCount++;
                        }
                    }
                    // ieCount stays 0 when every row is null, and the ternary then returns 0
                    // seconds.
                    int ieResult = ieCount > 0 ? ieSum / ieCount : 0;
                    return ieResult.ToString();
                }
                else
                {
                    return "0";
                }
                
            }
            return "Error";
        }
        /// <summary>
        /// Counts calls of 300 seconds or more, inclusive, that match the number or the caller id
        /// in the current table.
        /// </summary>
        private string GetNumberOf_More5_ContactNumber_InCurrentMonth()
        {
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @" CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or  OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or  CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or  PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @" CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or  OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or  CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or  PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                // The OR group is put in parentheses before AND is appended. Without them, AND
                // would bind only to the last LIKE, and every other LIKE would match calls of any
                // length.
                strWhere = @"(" + strWhere + @") and ";
            }
            // The duration test is added even when no number or caller id qualified, so the query
            // then counts every long call.
            strWhere += @" duration >= 5 * 60 ";
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }
            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Uses the same filter as the current-month version, including the parentheses and the
        /// 300-second limit. It runs through MakeQueryForAllCallInfoTable and adds the non-null
        /// first-column values of all rows.
        /// </summary>
        private string GetNumberOf_More5_ContactNumber_InAllMonths()
        {
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo] ";
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere += @"  CallNumbers    like '" + m_strNumber + @"' or CallerID      like '" + m_strNumber + @"' or   OfflineTone    like '" + m_strNumber + @"' or OfflineCid    like '" + m_strNumber + @"' or   CallCenterTone like '" + m_strNumber + @"' or CallCenterCid like '" + m_strNumber + @"' or   PRINumber      like '" + m_strNumber + @"' or PRICallerID   like '" + m_strNumber + @"' or PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @"  CallNumbers    like '" + m_strCallerId + @"' or CallerID      like '" + m_strCallerId + @"' or   OfflineTone    like '" + m_strCallerId + @"' or OfflineCid    like '" + m_strCallerId + @"' or   CallCenterTone like '" + m_strCallerId + @"' or CallCenterCid like '" + m_strCallerId + @"' or   PRINumber      like '" + m_strCallerId + @"' or PRICallerID   like '" + m_strCallerId + @"' or PRISubscriber like '" + m_strCallerId + @"' ";
            }
            if (strWhere.Length > 0)
            {
                strWhere = @"(" + strWhere + @") and ";
            }
            strWhere += @" duration >= 5 * 60 ";
            if (strWhere.Length > 0)
            {
                strQuery += " where " + strWhere;
            }

            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                int ieSum = 0;
                for (int i = 0; i < dtTemp.Rows.Count; i++)
                {
                    if (dtTemp.Rows[i][0] != DBNull.Value)
                    {
                        ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                    }
                }
                return ieSum.ToString();
            }
            return "Error";
        }
        #endregion

        #region ContactPerson
        /// <summary>
        /// Counts calls tied to the contact through PhoneBookID. With person id 42 and parent 7,
        /// the condition reads (PhoneBookID = 42 or PhoneBookID = 7); with parent 0, it is only
        /// (PhoneBookID = 42).
        /// </summary>
        private string GetNumberOf_ContactPerson_InCurrentMonth()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            // The ids are integers turned into text with ToString, so no quoting is needed here.
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ")";

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Uses the same PhoneBookID filter as the current-month count. The generated query's rows
        /// are added up, and null rows are skipped.
        /// </summary>
        private string GetNumberOf_ContactPerson_InAllMonths()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ")";

            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                int ieSum = 0;
                for (int i = 0; i < dtTemp.Rows.Count; i++)
                {
                    if (dtTemp.Rows[i][0] != DBNull.Value)
                    {
                        ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                    }
                }
                return ieSum.ToString();
            }
            return "Error";
        }

        /// <summary>
        /// A contact with no matching calls yields a NULL sum, which shows as "00:00:00".
        /// </summary>
        private string GetSumOfDurationOf_ContactPerson_InCurrentMonth()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT sum(duration)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ")";

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Adds up the per-row sums from the generated query. The total is whole seconds and is
        /// formatted by the caller.
        /// </summary>
        private string GetSumOfDurationOf_ContactPerson_InAllMonths()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT sum(duration)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ")";

            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                int ieSum = 0;
                for (int i = 0; i < dtTemp.Rows.Count; i++)
                {
                    if (dtTemp.Rows[i][0] != DBNull.Value)
                    {
                        ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                    }
                }
                return ieSum.ToString();
            }
            return "Error";
        }

        /// <summary>
        /// A single AVG over the current table's matching rows. An empty match gives NULL, which
        /// shows as "00:00:00".
        /// </summary>
        private string GetAvgOfDuration_ContactPerson_InCurrentMonth()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT avg(duration)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ")";

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Uses the same unweighted integer average of per-row AVG values as the number version.
        /// The result is "0" when the result is empty or every row is null.
        /// </summary>
        private string GetAvgOfDuration_ContactPerson_InAllMonths()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT avg(duration)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ")";

            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                if (dtTemp.Rows.Count > 0)
                {
                    int ieSum = 0;
                    int ieCount = 0;
                    for (int i = 0; i < dtTemp.Rows.Count; i++)
                    {
                        if (dtTemp.Rows[i][0] != DBNull.Value)
                        {
                            ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                            ieCount++;
                        }
                    }
                    int ieResult = ieCount > 0 ? ieSum / ieCount : 0;
                    return ieResult.ToString();
                }
                else
                {
                    return "0";
                }
            }
            return "Error";
        }
        /// <summary>
        /// The parentheses around the PhoneBookID pair make the 300-second limit apply to both ids,
        /// not only to the parent.
        /// </summary>
        private string GetNumberOf_More5_ContactPerson_InCurrentMonth()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + @") and duration >= 5 * 60 ";

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        /// <summary>
        /// Runs the all-tables version of the long-call count for the contact, adding up the
        /// non-null counts of every row.
        /// </summary>
        private string GetNumberOf_More5_ContactPerson_InAllMonths()
        {
            string strOrTagName = "";
            if (m_iParentOfPersonId > 0)
            {
                strOrTagName = " or PhoneBookID = " + m_iParentOfPersonId.ToString();
            }
            string strQuery = @" SELECT count(*)  FROM [dbo].[OfflineCallInfo]  where (PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + @") and duration >= 5 * 60 ";

            string strqQueryAllTable = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(clsMng.m_strConnectionString, strQuery);

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strqQueryAllTable, ref dtTemp, ref strError))
            {
                int ieSum = 0;
                for (int i = 0; i < dtTemp.Rows.Count; i++)
                {
                    if (dtTemp.Rows[i][0] != DBNull.Value)
                    {
                        ieSum += Convert.ToInt32(dtTemp.Rows[i][0].ToString());
                    }
                }
                return ieSum.ToString();
            }
            return "Error";
        }

        #endregion

        #region Facture
        /// <summary>
        /// Counts tblSTORE_SellFacture rows whose PurchaserCPID equals the person id, and gives
        /// "Error" if the query fails.
        /// </summary>
        private string GetNumberOf_Factures()
        {
            string strQuery = @"SELECT Count(*)  FROM [dbo].[tblSTORE_SellFacture]  where PurchaserCPID = " + m_iPersonId.ToString();

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        #endregion

        #region FinancialDocuments
        /// <summary>
        /// Counts tblSTORE_FinanceForm rows whose CPID equals the person id.
        /// </summary>
        private string GetNumberOf_FinancialDocuments()
        {
            string strQuery = @" SELECT Count(*)  FROM [dbo].[tblSTORE_FinanceForm]  where CPID = " + m_iPersonId.ToString();

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        #endregion

        #region Interactions
        /// <summary>
        /// Counts tblIMS_Work rows whose icpid equals the person id. This is the value shown next
        /// to the interactions button.
        /// </summary>
        private string GetNumberOf_Interactions()
        {
            string strQuery = @"SELECT Count(*)  FROM [dbo].[tblIMS_Work]  where icpid = " + m_iPersonId.ToString();

            DataTable dtTemp = new DataTable();
            string strError = "";
            if (BRADATEC.clsGeneralTools.FillDataTable(clsMng.m_strConnectionString, strQuery, ref dtTemp, ref strError))
            {
                return dtTemp.Rows[0][0].ToString();
            }
            return "Error";
        }
        #endregion

        /// <summary>
        /// A subscriber receives a condition without the WHERE keyword that expects the call table
        /// under the alias i. It also receives true for the current month only, or false for all
        /// months.
        /// </summary>
        public delegate void delShowRecords(string strWhere, bool bInCurrentMonth);
        /// <summary>
        /// Raised by all eight record buttons. With no subscriber, clicking them does nothing.
        /// </summary>
        public event delShowRecords m_evtShowRecord;
        /// <summary>
        /// Builds the same number and caller-id match as the count helpers, but with columns
        /// prefixed by i. and the duration column written as Duration. It returns an empty string
        /// when neither value has three characters and bMoreThan5 is false, so the subscriber may
        /// receive no condition at all.
        /// </summary>
        private string GetWhereStringOfContactNumber(bool bMoreThan5)
        {
            string strWhere = "";
            if (m_strNumber.Length >= 3)
            {
                strWhere = @"  i.CallNumbers    like '" + m_strNumber + @"' or i.CallerID      like '" + m_strNumber + @"' or   i.OfflineTone    like '" + m_strNumber + @"' or i.OfflineCid    like '" + m_strNumber + @"' or   i.CallCenterTone like '" + m_strNumber + @"' or i.CallCenterCid like '" + m_strNumber + @"' or   i.PRINumber      like '" + m_strNumber + @"' or i.PRICallerID   like '" + m_strNumber + @"' or i.PRISubscriber like '" + m_strNumber + @"' ";
            }
            if (m_strCallerId.Length >= 3)
            {
                if (strWhere.Length > 0)
                    strWhere += " or ";
                strWhere += @"  i.CallNumbers    like '" + m_strCallerId + @"' or i.CallerID      like '" + m_strCallerId + @"' or   i.OfflineTone    like '" + m_strCallerId + @"' or i.OfflineCid    like '" + m_strCallerId + @"' or   i.CallCenterTone like '" + m_strCallerId + @"' or i.CallCenterCid like '" + m_strCallerId + @"' or   i.PRINumber      like '" + m_strCallerId + @"' or i.PRICallerID   like '" + m_strCallerId + @"' or i.PRISubscriber like '" + m_strCallerId + @"' ";
            }
            // As in the count helpers, the OR group is put in parentheses before the 300-second
            // test. Without a group, the fragment is only the duration test.
            if(bMoreThan5)
            {
                if (strWhere.Length > 0)
                {
                    strWhere = @"(" + strWhere + @") and ";
                }
                strWhere += @" i.Duration >= 5 * 60 ";
            }
            return strWhere;
        }
        /// <summary>
        /// With person id 42, parent 7 and bMoreThan5 true, the result is "(i.PhoneBookID = 42 or
        /// i.PhoneBookID = 7) and i.Duration &gt;= 5 * 60", give or take spaces. Unlike the number
        /// version, it is never empty.
        /// </summary>
        private string GetWhereStringOfContactPerson(bool bMoreThan5)
        {
           string strWhere = "";
           string strOrTagName = "";
           if(bMoreThan5)
           {
              strWhere = @" and i.Duration >= 5 * 60 ";
           }
           if(m_iParentOfPersonId > 0 )
           {
                strOrTagName = " or i.PhoneBookID = " + m_iParentOfPersonId.ToString();
           }
           return "  (i.PhoneBookID = " + m_iPersonId.ToString() + strOrTagName + ") " + strWhere;
        }
        /// <summary>
        /// Shows all calls of the contact, with the flag set to true for the current month only.
        /// </summary>
        private void btnShowRecordsInCurrentMonth_Person_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactPerson(false), true);
        }

        /// <summary>
        /// Uses the same condition as the current-month button, but false asks the subscriber for
        /// all months.
        /// </summary>
        private void btnShowRecordInAllMonths_Person_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactPerson(false), false);
        }
        /// <summary>
        /// Carries only the company-person id, which is the same id the facture count uses.
        /// </summary>
        public delegate void delShowFactors(int iCompanyPersonId);
        public event delShowFactors m_evtShowFacturs;
        /// <summary>
        /// Passes m_iPersonId unchanged; the parent id is not sent.
        /// </summary>
        private void btnShowFacturs_Click(object sender, EventArgs e)
        {
            m_evtShowFacturs?.Invoke(m_iPersonId);
        }
        public delegate void delShowFinancialDocuments(int iCompanyPersonId);
        public event delShowFinancialDocuments m_evtShowFinancialDocuments;
        /// <summary>
        /// Passes the person id to the subscriber that lists finance forms.
        /// </summary>
        private void btnShowFinancialDocuments_Click(object sender, EventArgs e)
        {
            m_evtShowFinancialDocuments?.Invoke(m_iPersonId);
        }

        /// <summary>
        /// Sends the number and caller-id match without the duration limit, limited to the current
        /// month.
        /// </summary>
        private void btnShowRecordsInCurrentMonth_Number_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactNumber(false), true);
        }

        /// <summary>
        /// Sends the same match as the button above, for all months.
        /// </summary>
        private void btnShowRecordInAllMonths_Number_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactNumber(false), false);
        }
        public delegate void delShowInteractions(int iCompanyPersonId);
        public event delShowInteractions m_evtShowInteractions;
        /// <summary>
        /// Passes the person id, which the interactions count also uses, to the subscriber.
        /// </summary>
        private void btnShowInteractions_Click(object sender, EventArgs e)
        {
            m_evtShowInteractions?.Invoke(m_iPersonId);
        }

        /// <summary>
        /// Sends the contact condition with the 300-second limit, for the current month.
        /// </summary>
        private void btnShowMore5InCurrentMonth_Person_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactPerson(true), true);
        }

        /// <summary>
        /// Sends the same long-call condition for all months.
        /// </summary>
        private void btnShowMore5InAllMonths_Person_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactPerson(true), false);
        }

        /// <summary>
        /// Sends the number match with the 300-second limit, for the current month.
        /// </summary>
        private void btnShowMore5InCurrentMonth_Number_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactNumber(true), true);
        }

        /// <summary>
        /// Sends the number match with the 300-second limit for all months, the list behind the
        /// all-months long-call count.
        /// </summary>
        private void btnShowMore5InAllMonths_Number_Click(object sender, EventArgs e)
        {
            m_evtShowRecord?.Invoke(GetWhereStringOfContactNumber(true), false);
        }
    }
}
