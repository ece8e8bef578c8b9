/*
 * Edits the rows of tblSTORE_DynamicComments in a grid. The constructor checks the user id and
 * password through clsValidateUserPass and builds the controls only when they match. Load checks
 * the licence, then reads ID, Comment and the three facture flags into a DataTable and binds it.
 * Save, Delete and Exit then act on the grid. Every query opens its own SqlConnection from the
 * string kept in con, which the constructor sets before anything else. Save walks the rows in
 * order and carries the ID of each existing row forward, so that a new last row is probed and
 * updated against that ID plus one.
 */
using System;
using System.Data;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using System.Data.SqlClient;
 

namespace TelteZo
{
    public partial class FormDynamicComments : DevComponents.DotNetBar.Office2007Form
    {
        public int User;
        public string Pass;
        /// <summary>
        /// Connection string for every query of the form; it is assigned first in the constructor
        /// because the credential check already needs it.
        /// </summary>
        public string con;
        /// <summary>
        /// Version text read during Load and shown in the caption.
        /// </summary>
        public string strVersion;

        /// <summary>
        /// InitializeComponent runs only when the credentials match, so a rejected form has no grid
        /// or buttons and its Load handler is never attached. A connection or query error inside
        /// the check is not caught here and escapes the constructor.
        /// </summary>
        public FormDynamicComments(string connName, int User, string Pass)
        {
            bool blnIsValidate;
            int iUser = User;
            string sPass = Pass;
            con = connName;
            blnIsValidate = clsValidateUserPass.validateuserPassword(iUser, con, sPass);
            if (blnIsValidate)
            {
                InitializeComponent();
            }
            else
            {
                MessageBox.Show("UserName or Password Is Incorrect", "Invalid user Or Pass",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                // The window was never created, so Close disposes the form; Program tests
                // IsDisposed for exactly this before calling Application.Run.
                this.Close();
            }
        }

        /// <summary>
        /// Rows whose comment cell is null or empty are skipped. A row with an ID is updated in
        /// place. The last real row, if it has no ID, is inserted when no stored row has the
        /// previous row's ID plus one. After that, like every other row, it also gets an UPDATE
        /// keyed on that same number.
        /// </summary>
        private void buttonXSave_Click(object sender, EventArgs e)
        {
            try
            {
                bool chkSell = false;
                bool chkPre = false;
                bool chkSoory = false;
                // iId is the ID of the most recent row that had one; it stays 0 if the new row
                // comes first, so the probe then asks for ID 1. iIdCur is the key of the UPDATE
                // below.
                int iId = 0;
                int iIdCur = 0;

                // Filled at most once per click, since only one row index can pass the new-row
                // test.
                DataTable dtTC = new DataTable();
                SqlConnection objConnection = new SqlConnection(con);
                objConnection.Open();
                // One connection and one command serve all inserts and updates of this click; the
                // parameters are cleared before each use because the command is reused.
                SqlCommand exec = objConnection.CreateCommand();


                foreach (DataGridViewRow CRow in dataGridViewXComments.Rows)
                {
                    // Column 1 is the comment column; the null test comes before ToString, so
                    // empty rows do not throw.
                    if (dataGridViewXComments.Rows[CRow.Index].Cells[1].Value != null)
                    {
                        if (dataGridViewXComments.Rows[CRow.Index].Cells[1].Value.ToString() != "")
                        {
                            // True only for the last real row when it has no ID yet. For example,
                            // with 4 real rows Count is 5 and this can match only the row at index 3.
                            if ((dataGridViewXComments.Rows.Count - 1) == (CRow.Index + 1) &&
                                (CRow.Cells["iDDataGridViewTextBoxColumn"].Value == null ||
                                 CRow.Cells["iDDataGridViewTextBoxColumn"].Value == DBNull.Value ||
                                 CRow.Cells["iDDataGridViewTextBoxColumn"].Value.ToString() == ""))
                            {
                                // Example: a previous row with ID 7 gives iIdCur 8, and the probe
                                // below asks whether ID 8 is already stored.
                                iIdCur = iId+1;
                                System.Data.SqlClient.SqlDataAdapter myCommand3 = new System.Data.SqlClient.SqlDataAdapter("SELECT * FROM tblSTORE_DynamicComments where ID=" + iIdCur + "", con);
                                myCommand3.Fill(dtTC);
                                // When a row with that ID exists, nothing is inserted, and the
                                // UPDATE after this branch overwrites that stored row with this
                                // grid row's values.
                                if (dtTC.Rows.Count == 0)
                                {

                                    // If any of the three flags is null or empty (DBNull also
                                    // gives an empty ToString), all three are set to false. So a
                                    // ticked box is saved unticked when another box of the same
                                    // row is unset. The null tests come first so that ToString is
                                    // never called on null.
                                    if (CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value == null ||
                                        CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value == null ||
                                        CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value == null ||
                                        CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value.ToString() == "" ||
                                        CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value.ToString() == "" ||
                                        CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value.ToString() == "" ||
                                        CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value == DBNull.Value ||
                                        CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value == DBNull.Value ||
                                        CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value == DBNull.Value)
                                    {
                                        CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value = false;
                                        CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value = false;
                                        CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value = false;
                                    }


                                    // A cell holding anything but a bool makes these casts throw
                                    // outside the inner try, which ends the whole save in the
                                    // outer catch.
                                    if ((bool)CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value == true)
                                        chkSell = true;
                                    else chkSell = false;

                                    if ((bool)CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value == true)
                                        chkPre = true;
                                    else chkPre = false;

                                    if ((bool)CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value == true)
                                        chkSoory = true;
                                    else chkSoory = false;

                                    try
                                    {
                                        Object text = CRow.Cells["commentDataGridViewTextBoxColumn"].Value.ToString();
                                        // Every 'ی' is replaced with 'ي' and written back into the
                                        // cell, so the grid and the @Comment value, read from the
                                        // same cell, match.
                                        text = text.ToString().Replace('ی', 'ي');
                                        CRow.Cells["commentDataGridViewTextBoxColumn"].Value=text;
                                        //insert

                                        exec.CommandText = "Insert into tblSTORE_DynamicComments ([Comment],[SellFacture],[PreFacture],[SooryFacture] ) " +
                                            "values( @Comment , '"
                                        + chkSell + "','" + chkPre + "','" + chkSoory + "')";
                                        // The flags are concatenated as bool.ToString, so the text
                                        // holds 'True' or 'False' in quotes, which SQL Server
                                        // converts to bit 1 or 0; no ID value is supplied.
                                        exec.Parameters.Clear();
                                        exec.Parameters.AddWithValue("@Comment", CRow.Cells[1].Value);
                                        exec.ExecuteNonQuery();
                                    }
                                    catch (Exception ex)
                                    {
                                        // A failed insert is reported, and the code still goes on
                                        // to the UPDATE and the remaining rows.
                                        MessageBox.Show(ex.Message);
                                    }
                                }

                            }
                            else
                            {

                                // Convert.ToInt16 throws for an ID above 32767; this is outside
                                // the inner try, so it ends the save in the outer catch.
                                iId = Convert.ToInt16(dataGridViewXComments.Rows[CRow.Index].Cells["iDDataGridViewTextBoxColumn"].Value);
                                iIdCur = iId;

                            }

                            // The same flag reset and reading run again for every row with text,
                            // including a row just inserted.
                            if (CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value == null ||
                                CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value == null ||
                                CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value == null ||
                                CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value.ToString() == "" ||
                                CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value.ToString() == "" ||
                                CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value.ToString() == "" ||
                                CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value == DBNull.Value ||
                                CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value == DBNull.Value ||
                                CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value == DBNull.Value)
                            {
                                CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value = false;
                                CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value = false;
                                CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value = false;
                            }

                            if ((bool)CRow.Cells["ChkSellDataGridViewCheckBoxColumn"].Value == true)
                                chkSell = true;
                            else chkSell = false;

                            if ((bool)CRow.Cells["ChkPreDataGridViewCheckBoxColumn"].Value == true)
                                chkPre = true;
                            else chkPre = false;

                            if ((bool)CRow.Cells["ChkSooryDataGridViewCheckBoxColumn"].Value == true)
                                chkSoory = true;
                            else chkSoory = false;

                            try
                            {
                                Object text=CRow.Cells["commentDataGridViewTextBoxColumn"].Value.ToString();
                                text = text.ToString().Replace('ی', 'ي');
                                CRow.Cells["commentDataGridViewTextBoxColumn"].Value=text;
                                // Each save also sets cType to null; an iIdCur with no stored row
                                // matches nothing and raises no error.
                                exec.CommandText = "update tblSTORE_DynamicComments set [cType]=null,[Comment]=@Comment," +
                                    "[SellFacture]='" + chkSell + "',[PreFacture]='" + chkPre + "'," +
                                    "[SooryFacture]='" + chkSoory + "' where ID=" + iIdCur + "";
                                exec.Parameters.Clear();
                                exec.Parameters.AddWithValue("@Comment", CRow.Cells[1].Value);
                                exec.ExecuteNonQuery();
                            }
                            catch (Exception ex)
                            {
                                MessageBox.Show(ex.Message);
                            }
                        }
                    }
                }

                // The message appears even when individual inserts or updates failed; each such
                // failure has already been reported.
                MessageBox.Show("Save Finished");
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            
            }


        /// <summary>
        /// Asks for confirmation, deletes the stored row whose ID is in column 0 of the first
        /// selected row, and then closes the form whatever the answer was.
        /// </summary>
        private void buttonXDelete_Click(object sender, EventArgs e)
        {
            int iId;
            DialogResult result = MessageBoxEx.Show("Are you sure?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
            if (result == DialogResult.Yes)
            {
                // SelectedRows[0] and the Int16 conversion run outside the try, so an empty
                // selection or an ID above 32767 throws past this handler.
                iId = Convert.ToInt16(dataGridViewXComments.SelectedRows[0].Cells[0].Value);
                try
                {
                    SqlConnection objConnection = new SqlConnection(con);
                    objConnection.Open();
                    SqlCommand exec = objConnection.CreateCommand();
                    exec.CommandText = "DELETE from tblSTORE_DynamicComments where ID=" + iId + "";
                    exec.ExecuteNonQuery();
                }
                catch
                {
                    // Any failure in opening the connection or deleting gives this one fixed
                    // message; the exception text is not shown.
                    MessageBox.Show("امکان حذف وجود ندارد");
                }
            }
            this.Close();
        }

        /// <summary>
        /// The grid is loaded only when CheckIMS3 accepts the connection; otherwise the form closes
        /// itself.
        /// </summary>
        private void FormDynamicComments_Load(object sender, EventArgs e)
        {
            if (TFLicenceGeneralTools.clsCheck.CheckIMS3(con, true))
            {
                DataSet myDataSetShowVersion;
                myDataSetShowVersion = new DataSet();
                NorvivexShowVerion.Version Version1 = new NorvivexShowVerion.Version();
                strVersion = Version1.VersionCaption("TelteZo").ToString();
                this.Text = "  تعریف توضیحات  نسخه :" + strVersion;
                DataTable DTTip = new DataTable("DynamicComments1");
                {
                    // The table name DynamicComments1 is how the loop below finds these rows in
                    // the DataSet.
                    System.Data.SqlClient.SqlDataAdapter myCommand3 = new System.Data.SqlClient.SqlDataAdapter("SELECT [ID],[Comment],[SellFacture],[PreFacture],[SooryFacture] FROM tblSTORE_DynamicComments", con);
                    myCommand3.Fill(DTTip);
                    myDataSetShowVersion.Tables.Add(DTTip);
                }
                // This unbound empty row is added before any binding; with no stored rows, the
                // grid keeps the designer columns and this row.
                dataGridViewXComments.Rows.Add();
                // The body does not use i: it binds and relabels the same columns once for each
                // stored row. Zero stored rows means no binding at all, and more rows only repeat
                // the same assignments.
                for (int i = 0; i < DTTip.Rows.Count; i++)
                {

                    dataGridViewXComments.DataSource = myDataSetShowVersion.Tables["DynamicComments1"];
                    dataGridViewXComments.Columns[0].HeaderText = "ID";
                    dataGridViewXComments.Columns[0].Visible = false;
                    dataGridViewXComments.Columns[1].HeaderText = "متن توضیحات";
                    dataGridViewXComments.Columns[1].DisplayIndex = 1;
                    dataGridViewXComments.Columns[2].HeaderText = "فاکتور فروش";
                    dataGridViewXComments.Columns[2].DisplayIndex = 2;
                    dataGridViewXComments.Columns[3].HeaderText = "پیش فاکتور ";
                    dataGridViewXComments.Columns[3].DisplayIndex = 3;
                    dataGridViewXComments.Columns[4].HeaderText = "فاکتور صوری";
                    dataGridViewXComments.Columns[4].DisplayIndex = 4;

                }
            }
            else
            {
                // Close is queued with BeginInvoke, so it runs after the Load handler has returned
                // rather than during it.
                this.BeginInvoke(new MethodInvoker(CloseMe));
                return;

            }
        }
        private void CloseMe()
        {
            this.Close();
        }
        private void buttonXExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void SetChkInDataBase()
        {
            foreach (DataGridViewRow row in  dataGridViewXComments.Rows)
            {
                int iId = Convert.ToInt32(row.Cells[0].Value);
                DataTable DTDynamicComents = new DataTable("DynamicComents");
                System.Data.SqlClient.SqlDataAdapter myCommand2 = new System.Data.SqlClient.SqlDataAdapter("SELECT * FROM tblSTORE_DynamicComments where ID=" + iId + "", con);
                {
                    if (dataGridViewXComments.Rows[row.Index].Cells[3].Value.ToString() == "1")
                    {
                        myCommand2.Fill(DTDynamicComents);
                        DTDynamicComents.Rows[0].ItemArray[0] = 1;
                    }

                    if (dataGridViewXComments.Rows[row.Index].Cells[4].Value.ToString() == "1")
                    {
                        myCommand2.Fill(DTDynamicComents);
                        DTDynamicComents.Rows[0].ItemArray[0] = 1;
                    }
                    if (dataGridViewXComments.Rows[row.Index].Cells[5].Value.ToString() == "1")
                    {
                        myCommand2.Fill(DTDynamicComents);
                        DTDynamicComents.Rows[0].ItemArray[0] = 1;
                    }
                }
            }
        }

    }
}
