/*
 * Builds SQL text for inspecting and resetting the processing-state columns of the
 * OfflineCallInfo_* tables, and runs whatever text ends up in the query box. The constructor
 * stores a caller-supplied filter condition in the checkbox Tag and fills the table combo from
 * sys.tables. Each function button writes a SELECT or UPDATE for the chosen table into txtBoxQuery
 * and then calls ManageWHERE, which appends or strips that stored condition according to the
 * checkbox. Nothing touches the data until btnOK is pressed: text starting with "select" is shown
 * in the grid, anything else is executed as a command. The call-center pair works in order: "Query
 * CallInfo" sets a flag and lists calls, and "Query CallCenter" then reads the selected grid row
 * to build a time-windowed query on the matching CallCenterMessage table.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Data.SqlClient;
using BRADATEC;

namespace CyneRel
{
    public partial class ucCallInfo : UserControl
    {
        /// <summary>
        /// Path expression joining the OfflinePath row's folder, the call's FileName and an
        /// extension chosen by SaveType: 0 gives '.BIN', 4 gives '.tif', 5 gives '.tls', and any
        /// other value, including NULL, falls to ELSE and gives '.WAV'. The SELECT handlers below
        /// spell the same expression out inline, so the two texts must be kept in step if the
        /// extension rules change.
        /// </summary>
        private const string m_cPath = "p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path";
        /// <summary>
        /// Set once in the constructor and handed to every database call here: the table listing,
        /// the Co lookup in GetCallCenterCo, and both execution paths of btnOK.
        /// </summary>
        private string m_strConnectionString = "";
        /// <summary>
        /// Gate for btnQueryCallCenterOfCallCenterMapper. Only the "Query CallInfo" handler sets it
        /// to true; most other query builders reset it to false, so the CallCenter lookup can only
        /// follow a CallInfo query whose result grid has the ChannelID, CallType,
        /// StartSaveDataGregorian, StartSaveTime and Duration columns it reads.
        /// </summary>
        private bool m_bQueryCallInfoCammCenterMapper = false;

        /// <summary>
        /// strWhereCondition must not be null, because Trim and ToLower are called on it straight
        /// away. An empty string is accepted; ManageWHERE then treats the checkbox as having
        /// nothing to add and unchecks itself when ticked.
        /// </summary>
        public ucCallInfo(string strConnectionString, string strWhereCondition)
        {
            // Must run first: chBoxWhere and cmbBoxTables are created inside InitializeComponent,
            // so touching them earlier would dereference null fields.
            InitializeComponent();
            // Stored before GetAllCallInfoTables runs below, which reads this field; swapping the
            // two steps would send the table listing to an empty connection string.
            m_strConnectionString = strConnectionString;
            
            //Manage Where
            chBoxWhere.Tag = strWhereCondition.Trim();
            // The full trimmed condition lives in Tag and is what ManageWHERE splices into
            // queries; Text is only a short caption for the checkbox. The caption is cut after the
            // first "or", or, if there is none, after the first "and", with "or" tested first.
            if (strWhereCondition.ToLower().Contains("or"))
            {
                // Worked example: for "ChannelID = 5 or ChannelID = 6" the lowered text finds "or"
                // at index 14, so the caption keeps 17 characters, "ChannelID = 5 or ", and
                // becomes "ChannelID = 5 or ...".
                int iPos = strWhereCondition.ToLower().IndexOf("or");
                // The +3 keeps the two letters plus the following space; Math.Min caps the length
                // when "or" sits at the very end, where iPos + 3 would run past the string and
                // Substring would throw ArgumentOutOfRangeException.
                chBoxWhere.Text = strWhereCondition.Substring(0, Math.Min(iPos + 3, strWhereCondition.Length)) + "...";
            }
            else if (strWhereCondition.ToLower().Contains("and"))
            {
                // Worked example: "a = 1 and b = 2" has "and" at index 6, so Substring(0, 10)
                // yields "a = 1 and " and the caption reads "a = 1 and ...". The +4 covers the
                // three letters and one space, again capped by Math.Min.
                int iPos = strWhereCondition.ToLower().IndexOf("and");
                chBoxWhere.Text = strWhereCondition.Substring(0, Math.Min(iPos + 4, strWhereCondition.Length)) + "...";
            }
            else
            {
                // A condition with neither connective is shown whole; an empty condition leaves
                // the checkbox with no caption.
                chBoxWhere.Text = strWhereCondition.Trim();
            }
            //Manage Tables
            List<string> lstTables = GetAllCallInfoTables();
            // Items are added in the order the listing returned them; GetAllCallInfoTables applies
            // no ORDER BY, so that order is whatever the server returns.
            for (int iCount = 0; iCount < lstTables.Count; iCount++)
            {
                cmbBoxTables.Items.Add(lstTables[iCount]);
            }
            // Selecting the last item gives cmbBoxTables.Text a value, so the table-dependent
            // buttons work without a manual choice. With no tables the combo stays blank and those
            // buttons stop at the "Please select the table" message; the combo keeps its default
            // editable style, so a typed name also passes that check.
            if (lstTables.Count > 0)
                cmbBoxTables.SelectedIndex = cmbBoxTables.Items.Count - 1;
        }

        /// <summary>
        /// Banck gereftane asami yeki yeki table ha
        /// </summary>
        private List<string> GetAllCallInfoTables()
        {
            // Starts empty and is returned unchanged when the query fails, so a failed listing
            // shows up as an empty combo rather than an exception.
            List<string> lstTables = new List<string>();
            // In a LIKE pattern the underscore matches any single character, so the pattern needs
            // at least one character after "OfflineCallInfo" and the following % accepts anything
            // beyond it.
            string strQuery = " select * from  sys.tables where name like 'OfflineCallInfo_%'";
            DataTable dtResult = new DataTable();
            string strError = "";
            // strError is filled by FillDataTable but not shown anywhere; only the boolean result
            // decides whether rows are read.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtResult, ref strError))
            {
                // sys.tables exposes the table name in its "name" column; each value becomes one
                // combo entry.
                lstTables = dtResult.AsEnumerable().Select(row => row["name"].ToString()).ToList();
            }
            return lstTables;
        }

        /// <summary>
        /// Manage Where Condition
        /// </summary>
        private void ManageWHERE()
        {
            // Three outcomes: ticked with a condition appends it to the current query text; ticked
            // with an empty Tag unticks the box; unticked with a condition strips the appended
            // fragment. Every query builder calls this after writing fresh text, and the checkbox
            // event calls it when the user toggles the box.
            if (chBoxWhere.Checked)
            {
                // Setting Checked to false raises CheckedChanged, which re-enters ManageWHERE in
                // the unticked branch; there Tag is empty, so that nested call changes nothing and
                // the recursion ends after one level.
                if (chBoxWhere.Tag.ToString().Length == 0)
                {
                    chBoxWhere.Checked = false;
                }
                else
                {
                    // The test is case-insensitive, so a builder ending in " WHERE IsFax = 1 "
                    // gets " and <cond>", while an UPDATE such as " UPDATE [dbo].[t] SET IsFax =
                    // NULL" has no where and gets " WHERE <cond>", turning an all-rows update into
                    // a filtered one.
                    if (txtBoxQuery.Text.ToLower().Trim().Contains("where"))
                        txtBoxQuery.Text += " and " + chBoxWhere.Tag.ToString();
                    else
                        txtBoxQuery.Text += " WHERE " + chBoxWhere.Tag.ToString();
                }
            }
            else
            {
                // Removal is plain case-sensitive string replacement of the exact fragments this
                // method appends, so the query text must still contain the condition exactly as it
                // was added.
                if (chBoxWhere.Tag.ToString().Length > 0)
                {
                    // Order matters: "WHERE <cond>" is tried first, so a fragment appended as "
                    // WHERE <cond>" is removed here with its leading space left behind, and Trim
                    // drops that space. Example: "UPDATE t SET X = NULL WHERE a = 1" becomes
                    // "UPDATE t SET X = NULL".
                    txtBoxQuery.Text = txtBoxQuery.Text.Replace("WHERE " + chBoxWhere.Tag.ToString(), "").Trim();
                    // Removes the " and <cond>" form that was appended to queries which already
                    // had their own WHERE clause.
                    txtBoxQuery.Text = txtBoxQuery.Text.Replace(" and " + chBoxWhere.Tag.ToString(), "").Trim();
                    // Catches a " WHERE <cond>" still left after the first replacement.
                    txtBoxQuery.Text = txtBoxQuery.Text.Replace(" WHERE " + chBoxWhere.Tag.ToString(), "").Trim();
                }
            }
        }

        /// <summary>
        /// CartablId pak shodeh
        /// </summary>
        private void btnQueryOfOfflineCartable_Click(object sender, EventArgs e)
        {
            // Every builder that writes a normal query clears the CallCenter gate first, so a
            // later "Query CallCenter" press cannot read a grid row from an unrelated result.
            m_bQueryCallInfoCammCenterMapper = false;
            // An empty table name would yield "[dbo].[]" in the generated SQL, so the builder
            // stops here and leaves the previous query text untouched.
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // The cartable columns have three states tested by the buttons of this group: NULL
            // (listed here), empty string (listed by "not Mached") and any other value (listed by
            // "Mached"). The inner join to OfflinePath drops call rows whose LocationID has no
            // matching path row.
            txtBoxQuery.Text = " SELECT i.[TF_Id], " + Environment.NewLine +
                                "        p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[CallNumbers], " + Environment.NewLine +
                                "        i.[OfflineTone], " + Environment.NewLine +
                                "        i.[CallerID], " + Environment.NewLine +
                                "        i.[OfflineCid], " + Environment.NewLine +
                                "        i.[PRISubscriber], " + Environment.NewLine +
                                "        i.[SecurityCartablID] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on  i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (i.IsDeleted = 0) and (i.IsProcessed = 0 or i.IsProcessed = 1) and (i.SecurityCartablID is NULL) ";
            // Called after the text is replaced, so the checkbox condition lands at the end of the
            // new query; this SELECT already has a WHERE, so the condition is joined with " and ".
            ManageWHERE();
        }

        /// <summary>
        /// Reprocess Offline Cartable
        /// </summary>
        private void btnReprocessOfflineCartable_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Setting SecurityCartablID back to NULL puts rows into the state the "Query" button
            // of this group lists. Without the checkbox condition this UPDATE has no WHERE and
            // touches every row of the table when run.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " SET SecurityCartablID = NULL ";
            ManageWHERE();
        }

        /// <summary>
        /// CartablId pak nashodeh
        /// </summary>
        private void btnMachedOfflineCartable_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists rows whose SecurityCartablID is neither NULL nor the empty string.
            txtBoxQuery.Text = " SELECT i.[TF_Id], " + Environment.NewLine +
                                "        p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[CallNumbers], " + Environment.NewLine +
                                "        i.[OfflineTone], " + Environment.NewLine +
                                "        i.[CallerID], " + Environment.NewLine +
                                "        i.[OfflineCid], " + Environment.NewLine +
                                "        i.[PRISubscriber], " + Environment.NewLine +
                                "        i.[SecurityCartablID] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on  i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (i.IsDeleted = 0) and (i.IsProcessed = 0 or i.IsProcessed = 1) and (not i.SecurityCartablID is NULL) and (i.SecurityCartablID <> '') ";
            ManageWHERE();
        }

        /// <summary>
        /// NO CartablId pak nashodeh
        /// </summary>
        private void btnNoMachedOfflineCartable_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists only the empty-string state; NULL rows are excluded because NULL = '' is not
            // true in SQL.
            txtBoxQuery.Text = " SELECT i.[TF_Id], " + Environment.NewLine +
                                "        p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[CallNumbers], " + Environment.NewLine +
                                "        i.[OfflineTone], " + Environment.NewLine +
                                "        i.[CallerID], " + Environment.NewLine +
                                "        i.[OfflineCid], " + Environment.NewLine +
                                "        i.[PRISubscriber], " + Environment.NewLine +
                                "        i.[SecurityCartablID] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on  i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (i.IsDeleted = 0) and (i.IsProcessed = 0 or i.IsProcessed = 1) and (i.SecurityCartablID = '') ";
            ManageWHERE();
        }

        /// <summary>
        /// PhoneBookId pak nashodeh
        /// </summary>
        private void btnQueryOfOfflinePhoneBook_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Single-table query with no path join, so rows are listed even when their LocationID
            // has no OfflinePath row. The PhoneBookID states tested in this group are NULL here,
            // -1 in "not Mached", and any other value in "Mached".
            txtBoxQuery.Text = " SELECT [TF_Id], [OfflineTone], [OfflineCid], [CallNumbers], [CallerID] " + Environment.NewLine +
                                " FROM   [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " WHERE  (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and ([PhoneBookID] is null) ";
            ManageWHERE();
        }

        /// <summary>
        /// Reprocess Phone Book
        /// </summary>
        private void btnReprocessOfflinePhoneBook_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Resets PhoneBookID to NULL, the state the "Query" button of this group lists; all
            // rows unless the checkbox condition narrows it.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " SET PhoneBookID = NULL ";
            ManageWHERE();
        }

        /// <summary>
        /// pak shodeh
        /// </summary>
        private void btnMachedOfflinePhoneBook_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Excludes both NULL and -1, and adds PhoneBookName so the matched entry can be seen
            // in the grid.
            txtBoxQuery.Text = " SELECT [TF_Id], [OfflineTone], [OfflineCid], [CallNumbers], [CallerID], [PhoneBookName] " + Environment.NewLine +
                                " FROM   [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " WHERE  (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (not [PhoneBookID] is null) and (PhoneBookID <> -1)";
            ManageWHERE();
        }

        /// <summary>
        /// pak nashodeh
        /// </summary>
        private void btnNoMachedOfflinePhoneBook_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists rows whose PhoneBookID is exactly -1.
            txtBoxQuery.Text = " SELECT [TF_Id], [OfflineTone], [OfflineCid], [CallNumbers], [CallerID] " + Environment.NewLine +
                                " FROM   [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " WHERE  (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (PhoneBookID = -1)";
            ManageWHERE();
        }

        /// <summary>
        /// btnQueryOfEncryption
        /// </summary>
        private void btnQueryOfEncryption_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // The IsEncrypt states used by this group are NULL (here) and the values 0, 1, 2 and 3
            // tested by the handlers below. IsDeleted, IsProcessed and IsEncrypt are written
            // without the "i." alias, so they resolve only while OfflinePath has no columns of
            // those names.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], " + Environment.NewLine +
                                "        i.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (IsEncrypt is null)";
            ManageWHERE();
        }

        /// <summary>
        /// btnReprocessEncryption
        /// </summary>
        private void btnReprocessEncryption_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Sets IsEncrypt back to NULL, the state listed by the encryption "Query" button.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " SET  IsEncrypt = NULL";
            ManageWHERE();
        }

        /// <summary>
        /// btnNoLicenseEncryption
        /// </summary>
        private void btnNoLicenseEncryption_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Same shape as the other encryption queries, filtered to IsEncrypt = 3.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], " + Environment.NewLine +
                                "        i.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (IsEncrypt = 3)";
            ManageWHERE();
        }

        /// <summary>
        /// btnNoSettingEncryption
        /// </summary>
        private void btnNoSettingEncryption_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Same shape, filtered to IsEncrypt = 2.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], " + Environment.NewLine +
                                "        i.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (IsEncrypt = 2)";
            ManageWHERE();
        }

        /// <summary>
        /// btnSuccessEncryption
        /// </summary>
        private void btnSuccessEncryption_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Wired to the "Success" button; filters IsEncrypt = 1.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], " + Environment.NewLine +
                                "        i.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (IsEncrypt = 1)";
            ManageWHERE();
        }

        /// <summary>
        /// btnErrorEncryption
        /// </summary>
        private void btnErrorEncryption_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Wired to the "Error" button; filters IsEncrypt = 0.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], " + Environment.NewLine +
                                "        i.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " WHERE (IsDeleted = 0) and (IsProcessed = 0 or IsProcessed = 1) and (IsEncrypt = 0)";
            ManageWHERE();
        }

        /// <summary>
        /// btnQueryOfFaxDetection
        /// </summary>
        private void btnQueryOfFaxDetection_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // The fax queries inner-join OfflinePath, OfflineChannel and OfflineRecordServers, so
            // a row missing from any of the three is not listed, and unlike the other groups they
            // apply no IsDeleted or IsProcessed filter. The IsFax states are NULL here and 1, 0, 2
            // and -1 in the buttons below.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], i.[ChannelID],i.SaveType" + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join OfflinePath p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " inner join OfflineChannel c on c.ChannelId = i.ChannelId " + Environment.NewLine +
                                " inner join OfflineRecordServers rs on rs.[ServerId] = i.[RecordServerID] " + Environment.NewLine +
                                " WHERE IsFax is null ";
            ManageWHERE();
        }

        /// <summary>
        /// btnReprocessFaxDetection
        /// </summary>
        private void btnReprocessFaxDetection_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Resets IsFax to NULL, the state the fax "Query" button lists; every row unless the
            // checkbox condition narrows it.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                     " SET  IsFax = NULL";
            ManageWHERE();
        }

        /// <summary>
        /// btnIsFaxFaxDetection
        /// </summary>
        private void btnIsFaxFaxDetection_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Wired to "is Fax"; filters IsFax = 1 with the same joins.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                               "        i.[TF_Id], i.[ChannelID],i.SaveType" + Environment.NewLine +
                               " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                               " inner join OfflinePath p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                               " inner join OfflineChannel c on c.ChannelId = i.ChannelId " + Environment.NewLine +
                               " inner join OfflineRecordServers rs on rs.[ServerId] = i.[RecordServerID] " + Environment.NewLine +
                               " WHERE IsFax = 1 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnNoFaxFaxDetection
        /// </summary>
        private void btnNoFaxFaxDetection_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Wired to "no Fax"; filters IsFax = 0.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], i.[ChannelID],i.SaveType" + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join OfflinePath p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " inner join OfflineChannel c on c.ChannelId = i.ChannelId " + Environment.NewLine +
                                " inner join OfflineRecordServers rs on rs.[ServerId] = i.[RecordServerID] " + Environment.NewLine +
                                " WHERE IsFax = 0 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnErrorFaxDetection
        /// </summary>
        private void btnErrorFaxDetection_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Wired to "Error"; filters IsFax = 2.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], i.[ChannelID],i.SaveType" + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join OfflinePath p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " inner join OfflineChannel c on c.ChannelId = i.ChannelId " + Environment.NewLine +
                                " inner join OfflineRecordServers rs on rs.[ServerId] = i.[RecordServerID] " + Environment.NewLine +
                                " WHERE IsFax = 2 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnNoSettingFaxDetection
        /// </summary>
        private void btnNoSettingFaxDetection_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Wired to "no Setting"; filters IsFax = -1.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                                "        i.[TF_Id], i.[ChannelID],i.SaveType" + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] i " + Environment.NewLine +
                                " inner join OfflinePath p on i.[LocationID] = p.[TF_Id] " + Environment.NewLine +
                                " inner join OfflineChannel c on c.ChannelId = i.ChannelId " + Environment.NewLine +
                                " inner join OfflineRecordServers rs on rs.[ServerId] = i.[RecordServerID] " + Environment.NewLine +
                                " WHERE IsFax = -1 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnQueryOfOfflineProcess
        /// </summary>
        private void btnQueryOfOfflineProcess_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists undeleted rows with IsProcessed = -1, the value both reprocess buttons of this
            // group write, and only where the channel's FaxDetection is 0 or IsFax is already set.
            // A row waiting for fax detection on a channel with detection enabled is therefore
            // left out.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                               "        i.[TF_Id]," + Environment.NewLine +
                               "        c.[OutputFileType]," + Environment.NewLine +
                               "        c.[FaxDetection]," + Environment.NewLine +
                               "        c.[MdcDetection]," + Environment.NewLine +
                               "        i.[filename]," + Environment.NewLine +
                               "        i.[CallType]," + Environment.NewLine +
                               "        i.[SaveType]," + Environment.NewLine +
                               "        i.[ChannelID]," + Environment.NewLine +
                               "        i.[CallerID]," + Environment.NewLine +
                               "        i.[CallNumbers]," + Environment.NewLine +
                               "        i.[PRISubscriber]," + Environment.NewLine +
                               "        i.[RecordServerId]," + Environment.NewLine +
                               "        i.[StartSaveDatePersian]," + Environment.NewLine +
                               "        i.[StartSaveDataGregorian]," + Environment.NewLine +
                               "        i.[startsavetime]," + Environment.NewLine +
                               "        i.[Locationid]," + Environment.NewLine +
                               "        i.[IsFax]" + Environment.NewLine +
                               " FROM  [dbo].[" + cmbBoxTables.Text + "] i" + Environment.NewLine +
                               " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id]" + Environment.NewLine +
                               " inner join [dbo].[OfflineChannel] c on c.ChannelId = i.ChannelId" + Environment.NewLine +
                               " inner join [dbo].[OfflineRecordServers] rs on rs.[ServerId] = i.[RecordServerID]" + Environment.NewLine +
                               " WHERE IsDeleted = 0 and (IsProcessed = -1) and (c.FaxDetection= 0 or not i.IsFax is null)";
            ManageWHERE();
        }

        /// <summary>
        /// btnReprocessOfflineProcess
        /// </summary>
        private void btnReprocessOfflineProcess_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Moves rows from IsProcessed 0 (the set the "Error" button lists) to -1 (the set the
            // "Query" button lists). This text already carries a WHERE, so a ticked checkbox adds
            // its condition with " and ".
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                               " SET IsProcessed = -1 " + Environment.NewLine +
                               " WHERE IsProcessed = 0 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnReporessAllOfflineProcess
        /// </summary>
        private void btnReporessAllOfflineProcess_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Unlike the handler above there is no IsProcessed filter: every row, whatever its
            // current state, is set to -1 unless the checkbox condition narrows it.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                               " SET IsProcessed = -1 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnErrorOfflineProcess
        /// </summary>
        private void btnErrorOfflineProcess_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists undeleted rows with IsProcessed = 0, which the "Reporcess err" button moves
            // back to -1.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                               "        i.[TF_Id]," + Environment.NewLine +
                               "        i.[filename]," + Environment.NewLine +
                               "        i.[CallType]," + Environment.NewLine +
                               "        i.[SaveType]," + Environment.NewLine +
                               "        i.[ChannelID]," + Environment.NewLine +
                               "        i.[CallerID]," + Environment.NewLine +
                               "        i.[CallNumbers]," + Environment.NewLine +
                               "        i.[PRISubscriber]," + Environment.NewLine +
                               "        i.[RecordServerId]," + Environment.NewLine +
                               "        i.[StartSaveDatePersian]," + Environment.NewLine +
                               "        i.[StartSaveDataGregorian]," + Environment.NewLine +
                               "        i.[startsavetime]," + Environment.NewLine +
                               "        i.[Locationid]," + Environment.NewLine +
                               "        i.[IsFax]" + Environment.NewLine +
                               " FROM  [dbo].[" + cmbBoxTables.Text + "] i" + Environment.NewLine +
                               " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id]" + Environment.NewLine +
                               " WHERE IsDeleted = 0 and (IsProcessed = 0)";
            ManageWHERE();
        }

        /// <summary>
        /// btnSuccessOfflineProcess
        /// </summary>
        private void btnSuccessOfflineProcess_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Same columns as the error list, filtered to IsProcessed = 1, the state the
            // call-center and backup queries also start from.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                               "        i.[TF_Id]," + Environment.NewLine +
                               "        i.[filename]," + Environment.NewLine +
                               "        i.[CallType]," + Environment.NewLine +
                               "        i.[SaveType]," + Environment.NewLine +
                               "        i.[ChannelID]," + Environment.NewLine +
                               "        i.[CallerID]," + Environment.NewLine +
                               "        i.[CallNumbers]," + Environment.NewLine +
                               "        i.[PRISubscriber]," + Environment.NewLine +
                               "        i.[RecordServerId]," + Environment.NewLine +
                               "        i.[StartSaveDatePersian]," + Environment.NewLine +
                               "        i.[StartSaveDataGregorian]," + Environment.NewLine +
                               "        i.[startsavetime]," + Environment.NewLine +
                               "        i.[Locationid]," + Environment.NewLine +
                               "        i.[IsFax]" + Environment.NewLine +
                               " FROM  [dbo].[" + cmbBoxTables.Text + "] i" + Environment.NewLine +
                               " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id]" + Environment.NewLine +
                               " WHERE IsDeleted = 0 and (IsProcessed = 1)";
            ManageWHERE();
        }

        /// <summary>
        /// btnQueryOfBackup
        /// </summary>
        private void btnQueryOfBackup_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }

            // PersianCalendar converts the current local date into Persian year and month numbers.
            PersianCalendar pcCalendar = new PersianCalendar();
            // Builds a cutoff of year, two-digit month and "00": for Persian year YYYY and month 5
            // the value is "YYYY0500". Any StartSaveDatePersian of the form year-month-day in an
            // earlier month is smaller, while days in the current month are all at or above it.
            string strRelPathDir = pcCalendar.GetYear(DateTime.Now).ToString("0000") + pcCalendar.GetMonth(DateTime.Now).ToString("00") + "00";

            // Lists rows at IsProcessed = 1 whose fax, encryption, phone-book and cartable steps
            // are all set and whose Persian date is before the current month. The cutoff is
            // inserted as a bare number, not a quoted string; FaxDetection comes from the joined
            // channel row "ch".
            txtBoxQuery.Text = " SELECT  c.[TF_Id] " + Environment.NewLine +
                                "        ,c.[CallId] " + Environment.NewLine +
                                "        ,c.[IsProccesedMsg] " + Environment.NewLine +
                                "        ,c.[Row] " + Environment.NewLine +
                                "        ,c.[RecordServerID] " + Environment.NewLine +
                                "        ,c.[CardID] " + Environment.NewLine +
                                "        ,c.[ChannelID] " + Environment.NewLine +
                                "        ,c.[LocationID] " + Environment.NewLine +
                                "        ,c.[PhoneBookName] " + Environment.NewLine +
                                "        ,c.[PhoneBookPercent] " + Environment.NewLine +
                                "        ,c.[Comment] " + Environment.NewLine +
                                "        ,c.[Refrence] " + Environment.NewLine +
                                "        ,c.[IsMark] " + Environment.NewLine +
                                "        ,c.[IsArchived] " + Environment.NewLine +
                                "        ,c.[PalsNumber] " + Environment.NewLine +
                                "        ,c.[PRICallerID] " + Environment.NewLine +
                                "        ,c.[PRINumber] " + Environment.NewLine +
                                "        ,c.[PRISubscriber] " + Environment.NewLine +
                                "        ,c.[PhoneBookID] " + Environment.NewLine +
                                "        ,c.[PlayLock] " + Environment.NewLine +
                                "        ,c.[CartablID] " + Environment.NewLine +
                                "        ,c.[SecurityCartablID] " + Environment.NewLine +
                                "        ,c.[FaxID] " + Environment.NewLine +
                                "        ,c.[IsDeleted] " + Environment.NewLine +
                                "        ,c.[IsProcessed] " + Environment.NewLine +
                                "        ,c.[OfflineCid] " + Environment.NewLine +
                                "        ,c.[CallCenterTone] " + Environment.NewLine +
                                "        ,c.[CallCenterCid] " + Environment.NewLine +
                                "        ,c.[Mdc] " + Environment.NewLine +
                                "        ,c.[CallerIDType] " + Environment.NewLine +
                                "        ,c.[Played] " + Environment.NewLine +
                                "        ,c.[CallType] " + Environment.NewLine +
                                "        ,c.[FilesCount] " + Environment.NewLine +
                                "        ,c.[CallNumbers] " + Environment.NewLine +
                                "        ,c.[CallerID] " + Environment.NewLine +
                                "        ,c.[CallCenterSubscriber] " + Environment.NewLine +
                                "        ,c.[OfflineTone] " + Environment.NewLine +
                                "        ,c.[GregorianStartSaveDateTime] " + Environment.NewLine +
                                "        ,c.[WeekDay] " + Environment.NewLine +
                                "        ,c.[StartSaveMode] " + Environment.NewLine +
                                "        ,c.[EndSaveMode] " + Environment.NewLine +
                                "        ,c.[RingCount] " + Environment.NewLine +
                                "        ,c.[Duration] " + Environment.NewLine +
                                "        ,c.[FileName] " + Environment.NewLine +
                                "        ,c.[SaveType] " + Environment.NewLine +
                                "        ,c.[StartSaveDatePersian] " + Environment.NewLine +
                                "        ,c.[StartSaveDataGregorian] " + Environment.NewLine +
                                "        ,c.[StartSaveTime] " + Environment.NewLine +
                                "        ,c.[PersianStartSaveDateTime] " + Environment.NewLine +
                                "        ,c.[IsFax] " + Environment.NewLine +
                                "        ,c.[IsMp3] " + Environment.NewLine +
                                "        ,c.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] as c" + Environment.NewLine +
                                " inner join [dbo].[OfflineChannel] as ch on ch.ChannelID = c.ChannelID " + Environment.NewLine +
                               " WHERE (IsProcessed = 1) and " + Environment.NewLine +
                                 "       (FaxDetection = 0 or not IsFax is null) and " + Environment.NewLine +
                                 "       (not IsEncrypt is null) and " + Environment.NewLine +
                                 "       (not PhoneBookID is null) and " + Environment.NewLine +
                                 "       (not SecurityCartablID is null) and " + Environment.NewLine +
                                 "       (StartSaveDatePersian < " + strRelPathDir + ") ";
            ManageWHERE();
        }

        /// <summary>
        /// btnReprocessBackup
        /// </summary>
        private void btnReprocessBackup_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Moves rows from IsProcessed 10 back to 1, the set listed by the backup query above.
            // The text already has a WHERE, so the checkbox condition is added with " and ".
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                                " SET  IsProcessed = 1 " + Environment.NewLine +
                                " WHERE IsProcessed = 10 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnErrorBackup
        /// </summary>
        private void btnErrorBackup_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }

            // Same current-month cutoff as the backup query; the SELECT below does not use it.
            PersianCalendar pcCalendar = new PersianCalendar();
            string strRelPathDir = pcCalendar.GetYear(DateTime.Now).ToString("0000") + pcCalendar.GetMonth(DateTime.Now).ToString("00") + "00";

            // Lists every row at IsProcessed = 10 with all of its columns and no join, so rows are
            // shown even without matching path or channel rows.
            txtBoxQuery.Text = " SELECT  c.[TF_Id] " + Environment.NewLine +
                                "        ,c.[CallId] " + Environment.NewLine +
                                "        ,c.[IsProccesedMsg] " + Environment.NewLine +
                                "        ,c.[Row] " + Environment.NewLine +
                                "        ,c.[RecordServerID] " + Environment.NewLine +
                                "        ,c.[CardID] " + Environment.NewLine +
                                "        ,c.[ChannelID] " + Environment.NewLine +
                                "        ,c.[LocationID] " + Environment.NewLine +
                                "        ,c.[PhoneBookName] " + Environment.NewLine +
                                "        ,c.[PhoneBookPercent] " + Environment.NewLine +
                                "        ,c.[Comment] " + Environment.NewLine +
                                "        ,c.[Refrence] " + Environment.NewLine +
                                "        ,c.[IsMark] " + Environment.NewLine +
                                "        ,c.[IsArchived] " + Environment.NewLine +
                                "        ,c.[PalsNumber] " + Environment.NewLine +
                                "        ,c.[PRICallerID] " + Environment.NewLine +
                                "        ,c.[PRINumber] " + Environment.NewLine +
                                "        ,c.[PRISubscriber] " + Environment.NewLine +
                                "        ,c.[PhoneBookID] " + Environment.NewLine +
                                "        ,c.[PlayLock] " + Environment.NewLine +
                                "        ,c.[CartablID] " + Environment.NewLine +
                                "        ,c.[SecurityCartablID] " + Environment.NewLine +
                                "        ,c.[FaxID] " + Environment.NewLine +
                                "        ,c.[IsDeleted] " + Environment.NewLine +
                                "        ,c.[IsProcessed] " + Environment.NewLine +
                                "        ,c.[OfflineCid] " + Environment.NewLine +
                                "        ,c.[CallCenterTone] " + Environment.NewLine +
                                "        ,c.[CallCenterCid] " + Environment.NewLine +
                                "        ,c.[Mdc] " + Environment.NewLine +
                                "        ,c.[CallerIDType] " + Environment.NewLine +
                                "        ,c.[Played] " + Environment.NewLine +
                                "        ,c.[CallType] " + Environment.NewLine +
                                "        ,c.[FilesCount] " + Environment.NewLine +
                                "        ,c.[CallNumbers] " + Environment.NewLine +
                                "        ,c.[CallerID] " + Environment.NewLine +
                                "        ,c.[CallCenterSubscriber] " + Environment.NewLine +
                                "        ,c.[OfflineTone] " + Environment.NewLine +
                                "        ,c.[GregorianStartSaveDateTime] " + Environment.NewLine +
                                "        ,c.[WeekDay] " + Environment.NewLine +
                                "        ,c.[StartSaveMode] " + Environment.NewLine +
                                "        ,c.[EndSaveMode] " + Environment.NewLine +
                                "        ,c.[RingCount] " + Environment.NewLine +
                                "        ,c.[Duration] " + Environment.NewLine +
                                "        ,c.[FileName] " + Environment.NewLine +
                                "        ,c.[SaveType] " + Environment.NewLine +
                                "        ,c.[StartSaveDatePersian] " + Environment.NewLine +
                                "        ,c.[StartSaveDataGregorian] " + Environment.NewLine +
                                "        ,c.[StartSaveTime] " + Environment.NewLine +
                                "        ,c.[PersianStartSaveDateTime] " + Environment.NewLine +
                                "        ,c.[IsFax] " + Environment.NewLine +
                                "        ,c.[IsMp3] " + Environment.NewLine +
                                "        ,c.[IsEncrypt] " + Environment.NewLine +
                                " FROM  [dbo].[" + cmbBoxTables.Text + "] as c" + Environment.NewLine +
                                " WHERE (IsProcessed = 10)";
            ManageWHERE();
        }

        /// <summary>
        /// btnQueryOfArchive
        /// </summary>
        private void btnQueryOfArchive_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists undeleted rows at IsProcessed = 2 whose record server has an
            // OfflineRecordServerPath entry of Type 1. A server with several such entries makes
            // its rows appear once per entry, because of the inner join.
            txtBoxQuery.Text = " SELECT p.Path + i.[FileName] + CASE i.SaveType WHEN 0 THEN '.BIN' WHEN 4 THEN '.tif' WHEN 5 THEN '.tls' ELSE '.WAV' END as Path, " + Environment.NewLine +
                               "        i.[TF_Id]," + Environment.NewLine +
                               "        i.[filename]," + Environment.NewLine +
                               "        i.[CallType]," + Environment.NewLine +
                               "        i.[SaveType]," + Environment.NewLine +
                               "        i.[ChannelID]," + Environment.NewLine +
                               "        i.[CallerID]," + Environment.NewLine +
                               "        i.[CallNumbers]," + Environment.NewLine +
                               "        i.[PRISubscriber]," + Environment.NewLine +
                               "        i.[RecordServerId]," + Environment.NewLine +
                               "        i.[StartSaveDatePersian]," + Environment.NewLine +
                               "        i.[StartSaveDataGregorian]," + Environment.NewLine +
                               "        i.[startsavetime]," + Environment.NewLine +
                                 "        i.[Locationid] " + Environment.NewLine +
                               " FROM  [dbo].[" + cmbBoxTables.Text + "] i" + Environment.NewLine +
                               " inner join [dbo].[OfflinePath] p on i.[LocationID] = p.[TF_Id]" + Environment.NewLine +
                               " inner join [dbo].[OfflineChannel] c on c.ChannelId = i.ChannelId" + Environment.NewLine +
                               " inner join [dbo].[OfflineRecordServers] rs on rs.[ServerId] = i.[RecordServerID]" + Environment.NewLine +
                               " inner join [dbo].[OfflineRecordServerPath] rsp on rs.[TF_Id] = rsp.[RecorderServerPointer] " + Environment.NewLine +
                               " WHERE IsDeleted = 0 and IsProcessed = 2 and rsp.Type = 1 ";
            ManageWHERE();
        }

        /// <summary>
        /// btnReprocessArchive
        /// </summary>
        private void btnReprocessArchive_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Sets IsProcessed = 2 for rows whose RecordServerID appears in the Type 1 subquery,
            // the same condition the archive "Query" uses, so rows reset here show up there.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                               " SET IsProcessed = 2  WHERE RecordServerID in " +
                               " (SELECT RecordServerID FROM [dbo].[OfflineRecordServers] rs " +
                               "  inner join [dbo].[OfflineRecordServerPath] rsp on rs.[TF_Id] = rsp.[RecorderServerPointer]   WHERE rsp.[Type] = 1)";
            ManageWHERE();
        }

        /// <summary>
        /// Unlike the other builders this one has no table check, does not touch the CallCenter
        /// gate and does not call ManageWHERE, so the checkbox condition is never added. The UPDATE
        /// targets OfflinePath, not the selected call table.
        /// </summary>
        private void btnUpdatePathArchive_Click(object sender, EventArgs e)
        {
            // REPLACE swaps every occurrence of 'c:' in each Path, so a path beginning "c:"
            // becomes one beginning "d:" with the rest unchanged; without a WHERE every
            // OfflinePath row is rewritten when run.
            txtBoxQuery.Text = " UPDATE [dbo].[OfflinePath]" + Environment.NewLine +
                               " SET [Path] = REPLACE([Path], 'c:', 'd:') ";
        }

        /// <summary>
        /// query CallInfo : btnQueryCallInfoOfCallCenterMapper
        /// </summary>
        private void btnQueryCallInfoOfCallCenterMapper_Click(object sender, EventArgs e)
        {
            // The gate is raised before the table check, so it stays true even if the check below
            // returns early with an empty table name.
            m_bQueryCallInfoCammCenterMapper = true;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Lists calls at IsProcessed = 1 whose three CallCenter columns are all NULL.
            // ChannelID, CallType, Duration, StartSaveDataGregorian and StartSaveTime must stay in
            // this column list, because the "Query CallCenter" handler reads those cells from the
            // selected row by name.
            txtBoxQuery.Text = " select CallId, " + Environment.NewLine +
                               "        ChannelID, " + Environment.NewLine +
                               "        CallNumbers, " + Environment.NewLine +
                               "        CallerID, " + Environment.NewLine +
                               "        OfflineCid, " + Environment.NewLine +
                               "        OfflineTone, " + Environment.NewLine +
                               "        PRICallerID, " + Environment.NewLine +
                               "        PRINumber, " + Environment.NewLine +
                               "        PRISubscriber, " + Environment.NewLine +
                               "        CallType, " + Environment.NewLine +
                               "        Duration, " + Environment.NewLine +
                               "        StartSaveDataGregorian, " + Environment.NewLine +
                               "        StartSaveTime " + Environment.NewLine +
                               " from[dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                               " where CallCenterSubscriber is null and " + Environment.NewLine +
                               "       CallCenterCid is null and " + Environment.NewLine +
                               "       CallCenterTone is null and " + Environment.NewLine +
                               "       IsProcessed = 1";
            // This text already has a "where", so a ticked checkbox adds its condition with " and
            // ".
            ManageWHERE();
        }

        /// <summary>
        /// query CallCenter : btnQueryCallCenterOfCallCenterMapper
        /// </summary>
        private void btnQueryCallCenterOfCallCenterMapper_Click(object sender, EventArgs e)
        {
            // Requires both the gate and a selected grid row; without them SelectedRows[0] below
            // would throw. Because the grid uses FullRowSelect, selecting any cell selects its
            // row.
            if (!m_bQueryCallInfoCammCenterMapper || dgvResult.SelectedRows.Count == 0)
            {
                MessageBox.Show("Please first press the 'Query CallInfo' then select a row in result the press 'Query CallCenter'");
                return;
            }
            // The message table name is derived from the call table: "OfflineCallInfo_A" is
            // lowered to "offlinecallinfo_a" and becomes "CallCenterMessage_a", so the rest of the
            // name ends up in lower case.
            txtBoxQuery.Text = "select MessageID, " + Environment.NewLine +
                               "       Ext, " + Environment.NewLine +
                               "       CallNumber, " + Environment.NewLine +
                               "       CallerID " + Environment.NewLine +
                               "from [dbo].[" + cmbBoxTables.Text.ToLower().Replace("offlinecallinfo", "CallCenterMessage") + "] " + Environment.NewLine +
                               "where ";
            // The Co value comes from OfflineChannel for the selected call's channel; an empty
            // result, whether from a NULL column, no row or a failed lookup, replaces the query
            // with a message instead of SQL.
            string strCo = GetCallCenterCo(Convert.ToInt32(dgvResult.SelectedRows[0].Cells["ChannelID"].Value));
            if (strCo.Length == 0)
                txtBoxQuery.Text = "Co line is not assigned with any channel!";
            else
            {
                // This replace is case-sensitive on the original combo text, so
                // "OfflineCallInfo_A" becomes "CallCenterMessage_A" with the suffix case kept; a
                // name in another casing would pass through unchanged.
                txtBoxQuery.Text = "select MessageID, Ext, CallNumber, CallerID " + Environment.NewLine +
                                "from [dbo].[" + cmbBoxTables.Text.Replace("OfflineCallInfo", "CallCenterMessage") + "] " + Environment.NewLine +
                                " where ";

                // Direction 1 is used for a CallType containing "Outgoing" and 0 for one
                // containing "Incoming". Any other CallType accepts any direction.
                if (dgvResult.SelectedRows[0].Cells["CallType"].Value.ToString().Contains("Outgoing"))
                    txtBoxQuery.Text += " Direction=1 " + Environment.NewLine;
                else if (dgvResult.SelectedRows[0].Cells["CallType"].Value.ToString().Contains("Incoming"))
                    txtBoxQuery.Text += " Direction=0 " + Environment.NewLine;
                else
                    txtBoxQuery.Text += " 1=1 " + Environment.NewLine;

                // The cells are converted through their string form, so each must hold a plain
                // integer; a DBNull cell becomes "" and Convert.ToInt64 throws FormatException on
                // it.
                string strWhere = GetTimeInWhere(Convert.ToInt64(dgvResult.SelectedRows[0].Cells["StartSaveDataGregorian"].Value.ToString()),
                                                Convert.ToInt64(dgvResult.SelectedRows[0].Cells["StartSaveTime"].Value.ToString()),
                                                Convert.ToInt32(dgvResult.SelectedRows[0].Cells["Duration"].Value.ToString()));
                // The time clause is joined to the direction term with " and ", so the final text
                // reads "where Direction=1 and <time clause> and Co=... and IsInternal=0".
                if (strWhere.Length > 0)
                    txtBoxQuery.Text += " and " + strWhere + " " + Environment.NewLine;

                // Doubling single quotes keeps a Co value containing an apostrophe inside the SQL
                // string literal, so O'Neil becomes O''Neil.
                txtBoxQuery.Text += " and Co='" + strCo.Replace("'", "''") + "' " + Environment.NewLine +
                                    " and IsInternal=0 " + Environment.NewLine;
                // The query contains "where", so a ticked checkbox condition is appended with "
                // and " onto the CallCenterMessage query and must only name columns that table
                // has.
                ManageWHERE();
            }
        }

        /// <summary>
        /// Builds a StartDate/StartTime filter covering the call from 30 seconds before it starts
        /// to 30 seconds after it ends. Dates are yyyymmdd numbers and times hhmmss numbers, so
        /// leading zeros vanish: 09:59:30 is written 95930. Example: a call on day D at 100000
        /// lasting 60 seconds gives " StartDate = D and  (StartTime &gt;= 95930 and StartTime &lt;=
        /// 100130) ".
        /// </summary>
        private string GetTimeInWhere(long iCallInfoStartDate, long iCallInfoStartTime, int iCallInfoDuration)
        {
            long iNewDate = 0;
            long iNewTime = 0;
            // First finds the call's end, start plus Duration seconds; the ±30 second margins are
            // applied to the start and to this end separately.
            GetNewTime(iCallInfoStartDate, iCallInfoStartTime, iCallInfoDuration, ref iNewDate, ref iNewTime);
            long iStartDate = 0;
            long iStartTime = 0;
            // Moves the start back 30 seconds, which can fall onto the previous day: 000010 on day
            // D becomes 235940 on the day before.
            GetNewTime(iCallInfoStartDate, iCallInfoStartTime, -30, ref iStartDate, ref iStartTime);
            long iEndDate = 0;
            long iEndTime = 0;
            // Pushes the computed end forward 30 seconds from iNewDate/iNewTime, so if the end
            // step failed this starts from 0 and also fails, leaving both end values at 0.
            GetNewTime(iNewDate, iNewTime, 30, ref iEndDate, ref iEndTime);
            string strDateWhere = "";
            // A zero here means GetNewTime could not parse its input and left the value at 0, so
            // the date filter falls back to the call's own date. Equal start and end dates give a
            // single equality; across midnight the first and last dates are each bounded by their
            // own time.
            if (iStartDate != 0 && iEndDate != 0)
            {
                // Worked cross-midnight case: a call on day D at 235950 lasting 20 seconds ends on
                // D+1 at 10 and the window runs from D 235920 to D+1 40. The dates differ, so the
                // method returns at once with a three-part OR: D from 235920, any day strictly
                // between, and D+1 up to 40.
                if (iStartDate == iEndDate)
                    strDateWhere += String.Format(" StartDate = {0}", iStartDate);
                else
                    return String.Format(" ((StartDate = {0} and StartTime >= {1}) or (StartDate > {0} and StartDate < {2}) or (StartDate = {2} and StartTime <= {3})) ", iStartDate, iStartTime, iEndDate, iEndTime);
            }
            else
                strDateWhere += String.Format(" StartDate = {0}", iCallInfoStartDate);

            string strTimeWhere = "";
            // Uses the widened window when both bounds are nonzero, otherwise the raw call start
            // to the computed end. An exact midnight bound formats as 000000, which is 0, and so
            // also takes this fallback.
            if (iStartTime != 0 && iEndTime != 0)
                strTimeWhere += String.Format(" (StartTime >= {0} and StartTime <= {1}) ", iStartTime, iEndTime);
            else
                strTimeWhere += String.Format(" (StartTime >= {0} and StartTime <= {1}) ", iCallInfoStartTime, iNewTime);

            // Only reached in the same-day or fallback cases; the result is always the date term
            // followed by " and " and the time term.
            string strWhere = strDateWhere;
            if (strTimeWhere.Length > 0)
                strWhere += " and " + strTimeWhere;
            return strWhere;
        }

        /// <summary>
        /// Adds iSecDiff seconds, negative to go back, to a date/time pair and writes the result as
        /// yyyymmdd and hhmmss numbers. On any parse or range error it returns false and leaves
        /// both ref outputs untouched, which is why the caller sets them to 0 beforehand.
        /// </summary>
        private bool GetNewTime(long iDate, long iTime, int iSecDiff, ref long iNewDate, ref long iNewTime)
        {
            try
            {
                // The date must have at least eight digits read as year, month, day; the time is
                // zero-padded to six digits first, so 93000 becomes "093000" and parses as
                // 09:30:00. An invalid month or day, or a date shorter than eight digits, throws
                // and lands in the catch.
                DateTime dtStartDate = new DateTime(Convert.ToInt32(iDate.ToString().Substring(0, 4)),
                                                    Convert.ToInt32(iDate.ToString().Substring(4, 2)),
                                                    Convert.ToInt32(iDate.ToString().Substring(6, 2)),
                                                    Convert.ToInt32(iTime.ToString("000000").Substring(0, 2)),
                                                    Convert.ToInt32(iTime.ToString("000000").Substring(2, 2)),
                                                    Convert.ToInt32(iTime.ToString("000000").Substring(4, 2)));
                // AddSeconds rolls over minutes, hours, days, months and years as needed, so a
                // window that crosses midnight or a month end needs no special handling here.
                DateTime dtEndDate = dtStartDate.AddSeconds(iSecDiff);
                // Rebuilds yyyymmdd from the shifted value; a shift from 235950 on the last day of
                // a month by +20 seconds yields the first day of the next month.
                iNewDate = Convert.ToInt64(dtEndDate.Year.ToString("0000") + dtEndDate.Month.ToString("00") + dtEndDate.Day.ToString("00"));
                // The padded "hhmmss" string is parsed as a number, so 00:00:10 becomes 10 and
                // exact midnight becomes 0.
                iNewTime = Convert.ToInt64(dtEndDate.Hour.ToString("00") + dtEndDate.Minute.ToString("00") + dtEndDate.Second.ToString("00"));
                // The caller ignores this result and relies on the outputs staying 0 on failure.
                return true;
            }
            catch { return false; }
        }

        /// <summary>
        /// Clears all three CallCenter columns, returning rows to the state the "Query CallInfo"
        /// button lists, provided IsProcessed is 1. Without the checkbox condition every row of the
        /// table is reset.
        /// </summary>
        private void btnReprocessCallCenterMapper_CallInfo_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text + "] " + Environment.NewLine +
                               " SET CallCenterSubscriber = null, CallCenterCid = null, CallCenterTone = null" ;
            ManageWHERE();
        }

        /// <summary>
        /// Does not lower the CallCenter gate, so a "Query CallCenter" press after building this
        /// text still uses the grid from the last CallInfo query.
        /// </summary>
        private void btnReprocessCallCenterMapper_CallCenter_Click(object sender, EventArgs e)
        {
            if (cmbBoxTables.Text == "")
            {
                MessageBox.Show("Please select the table");
                return;
            }
            // Uses the lower-casing form of the table mapping, so "OfflineCallInfo_A" targets
            // "CallCenterMessage_a"; every message row's CallID is cleared unless the checkbox
            // condition narrows it.
            txtBoxQuery.Text = " UPDATE [dbo].[" + cmbBoxTables.Text.ToLower().Replace("offlinecallinfo", "CallCenterMessage") + "] " + Environment.NewLine +
                               " SET CallID = null";
            ManageWHERE();
        }

        /// <summary>
        /// Returns the CallCenterCo of one channel, or "" when the query fails, returns no row or
        /// the column is NULL; the caller treats "" as "no Co assigned".
        /// </summary>
        private string GetCallCenterCo(int iChannelId)
        {
            string strCo = "";
            // The channel id is an int, so it is formatted into the SQL as a bare number.
            string strQuery = string.Format("select CallCenterCo from [dbo].[OfflineChannel] where ChannelID={0}", iChannelId);
            DataTable dtResult = new DataTable();
            string strError = "";
            if (clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dtResult, ref strError))
            {
                if (dtResult.Rows.Count > 0)
                {
                    // Only the first row and first column are read; if several OfflineChannel rows
                    // share the ChannelID, the first one returned wins.
                    strCo = dtResult.Rows[0][0] == DBNull.Value ? "" : dtResult.Rows[0][0].ToString();
                }
            }
            return strCo;
        }

        /// <summary>
        /// Lists channels that have a Co assigned; these are the channels for which "Query
        /// CallCenter" can build a query.
        /// </summary>
        private void btnCoMatched_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            txtBoxQuery.Text = "SELECT Name, CallCenterCo" + Environment.NewLine +
                               "FROM [dbo].[OfflineChannel]" + Environment.NewLine +
                               "WHERE not CallCenterCo is Null";
            // The checkbox condition is appended here too, even though the query targets
            // OfflineChannel, so it must only use columns that table has.
            ManageWHERE();

        }

        /// <summary>
        /// Lists channels with no Co; calls on these channels make "Query CallCenter" show the "Co
        /// line is not assigned" message.
        /// </summary>
        private void btnCoNoMatched_Click(object sender, EventArgs e)
        {
            m_bQueryCallInfoCammCenterMapper = false;
            txtBoxQuery.Text = "SELECT Name, CallCenterCo" + Environment.NewLine +
                               "FROM [dbo].[OfflineChannel]" + Environment.NewLine +
                               "WHERE CallCenterCo is Null";
            ManageWHERE();
        }

        /// <summary>
        /// Leaves the CallCenter gate as it is and needs no table selection. Clearing CallCenterCo
        /// on every channel, or on those matching the checkbox condition, makes GetCallCenterCo
        /// return "" for them afterwards.
        /// </summary>
        private void btnCoSettingReprocess_Click(object sender, EventArgs e)
        {
            txtBoxQuery.Text = "UPDATE [dbo].[OfflineChannel]" + Environment.NewLine +
                               "SET CallCenterCo = Null";
            ManageWHERE();
        }

        /// <summary>
        /// Run Query
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // Only an entirely empty box is refused; all other text, including text produced by
            // the error branch of "Query CallCenter", is sent to the server.
            if (txtBoxQuery.Text.Length == 0)
                MessageBox.Show("Query is empty!");
            else
            {
                string strError = "";
                // The builders' queries begin with a space, so Trim is needed before the prefix
                // test. The test is case-insensitive, so "Select" and "SELECT" both go to the
                // grid; any text that does not start with "select" is treated as a command.
                if (txtBoxQuery.Text.Trim().ToLower().StartsWith("select"))
                {
                    // The grid starts hidden from the designer and is shown only before a SELECT
                    // is run, so after a command the previous grid contents stay hidden instead of
                    // looking current.
                    dgvResult.Visible = true;
                    // ShowQuery receives the grid and the result label, so filling the rows and
                    // reporting the outcome are left to it.
                    ucCallCenterMsg.ShowQuery(m_strConnectionString, txtBoxQuery.Text, dgvResult, lblResult);
                }
                else
                {
                    // Commands produce no rows, so the grid is hidden and only the label reports
                    // success in green or the returned error text in red.
                    dgvResult.Visible = false;
                    if (clsGeneralTools.ExecuteCommand(m_strConnectionString, txtBoxQuery.Text, ref strError))
                    {
                        lblResult.ForeColor = Color.Green;
                        lblResult.Text = "Is done Successfully.";
                    }
                    else
                    {
                        lblResult.ForeColor = Color.Red;
                        lblResult.Text = "Error, " + strError;
                    }
                }
            }
        }

        /// <summary>
        /// Ticking appends the stored condition to whatever is in the query box at that moment and
        /// unticking removes it again, so toggling works on hand-edited queries as long as the
        /// appended fragment is left intact.
        /// </summary>
        private void chBoxWhere_CheckedChanged(object sender, EventArgs e)
        {
            ManageWHERE();
        }
    }
}
