/*
 * Lets a signed-in user edit the rows of tblSTORE_DynamicStoreIO in a grid, where each row holds a
 * type name, two flags and a hidden ID. The constructor checks the user and password against the
 * database before it builds any controls. It also stores the connection string in con, which the
 * load, save and delete handlers each use to open their own connection. Loading copies every table
 * row into the grid. Saving inserts rows that have no ID and then updates each named row. Deleting
 * removes one row by its ID and then closes the form.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using System.Data.SqlClient;
using NorvivexShowVerion;
namespace GarveRen
{
    public partial class FormStoreIOTypes : Office2007Form
    {
        public int User = 0;
        public string Pass = null;
        /// <summary>
        /// Connection string passed to the constructor and read by every handler that touches the
        /// database.
        /// </summary>
        public string con = null;
        public string strVersion = null;
        /// <summary>
        /// Controls are built only when the credential check succeeds; otherwise a message is shown
        /// and the form is closed, so the grid and buttons are never created.
        /// </summary>
        public FormStoreIOTypes(string connName, int User,string Pass)
        {
            int iUser = User;
            string sPass=Pass;
            con = connName;
            bool bflag = clsValidateUserPass.validateuserPassword(con,iUser,sPass); 
            if (bflag == true)
            {
                InitializeComponent();
            }
            else
            {
                MessageBox.Show("UserName or Password Is Incorrect", "Invalid user Or Pass", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                this.Close();
            }

        }
        private void FormStoreIOTypes_Load(object sender, EventArgs e)
        {
            // The window title gets the version caption appended after the fixed title text.
            NorvivexShowVerion.Version ver = new NorvivexShowVerion.Version();
            strVersion = ver.VersionCaption("TelteZo").ToString();
            this.Text = "انواع اسناد ورود و خروج انبار"+"  نسخه :"+strVersion;
            DataSet ds = new DataSet();
            DataTable dt0 = new DataTable("DynamicComments");
            // The SELECT column order matches the grid's column order, so the loop below copies by
            // index: ID goes into hidden column 0, FType into 1, IO and IsRelated into the two
            // check box columns, and Comments into hidden column 4.
            SqlDataAdapter sqldata0 = new SqlDataAdapter("SELECT [ID],[FType],[IO],[IsRelated],[Comments] FROM tblSTORE_DynamicStoreIO", con);
            sqldata0.Fill(dt0);
            ds.Tables.Add(dt0);
            // Each Rows.Add inserts before any new-row entry, so grid row i lines up with table
            // row i.
            for (int i = 0; i < dt0.Rows.Count; i++)
            {
                dataGridViewXIOType.Rows.Add();
                dataGridViewXIOType.Rows[i].Cells[0].Value = dt0.Rows[i].ItemArray[0];
                dataGridViewXIOType.Rows[i].Cells[1].Value = dt0.Rows[i].ItemArray[1];
                dataGridViewXIOType.Rows[i].Cells[2].Value = dt0.Rows[i].ItemArray[2];
                dataGridViewXIOType.Rows[i].Cells[3].Value = dt0.Rows[i].ItemArray[3];
                dataGridViewXIOType.Rows[i].Cells[4].Value = dt0.Rows[i].ItemArray[4];
            }
        }

        /// <summary>
        /// Walks every grid row and writes it back through one open connection and one reused
        /// command. A row with an empty or missing type name is skipped. A row with no ID is
        /// inserted first and gets its new identity value in the hidden ID column. Every row that
        /// is not skipped, new or existing, then runs the update below. Any exception in a row sets
        /// bSaveError and the loop moves on, so a single message at the end reports whether
        /// anything failed.
        /// </summary>
        private void buttonXSave_Click(object sender, EventArgs e)
        {
            bool Chk1 = false, Chk2 = false, bSaveError = false;
            int ID = 0;
            System.Data.SqlClient.SqlConnection db = new System.Data.SqlClient.SqlConnection(con);
            db.Open();
            System.Data.SqlClient.SqlCommand cmd = db.CreateCommand();
            foreach (DataGridViewRow row in dataGridViewXIOType.Rows)
            {
                if (dataGridViewXIOType.Rows[row.Index].Cells[1].Value != null)
                {
                    if (dataGridViewXIOType.Rows[row.Index].Cells[1].Value.ToString() != "")
                    {
                        // Null or DBNull in the hidden ID column marks a row typed in by the user
                        // rather than one loaded from the table.
                        if (row.Cells["ColumnID"].Value == null || row.Cells["ColumnID"].Value == DBNull.Value)//newrow
                        {
                            ID = 0;
                            if (row.Cells["ColumnIO"].Value != null)
                            {
                                if (row.Cells["ColumnIsRelated"].Value != null)
                                {
                                    // If both check box cells hold a value but either one is empty
                                    // text or DBNull, both are reset to false so the later code
                                    // sees real booleans.
                                    if (row.Cells["ColumnIO"].Value.ToString() == "" || row.Cells["ColumnIsRelated"].Value.ToString() == "" || row.Cells["ColumnIO"].Value == DBNull.Value || row.Cells["ColumnIsRelated"].Value == DBNull.Value)
                                    {
                                        row.Cells["ColumnIO"].Value = false;
                                        row.Cells["ColumnIsRelated"].Value = false;
                                    }
                                }
                            }
                            if (row.Cells["ColumnIO"].Value == null)
                                Chk1 = false;
                            else
                                Chk1 = true;
                            if (row.Cells["ColumnIsRelated"].Value == null)
                                Chk2 = false;
                            else
                                Chk2 = true;
                            try
                            {
                                String strFtype = row.Cells["ColumnFType"].Value.ToString();
                                // The Persian yeh is replaced with the Arabic yeh, and the cell is
                                // rewritten too, so the grid shows the same text that was stored.
                                strFtype = strFtype.Replace('ی', 'ي');
                                row.Cells["ColumnFType"].Value = strFtype;
                                cmd.Parameters.Clear();
                                // SCOPE_IDENTITY returns the identity created by this insert, and
                                // storing it in ColumnID lets the update below target the new row.
                                cmd.CommandText = "Insert into tblSTORE_DynamicStoreIO ([FType],[IO],[IsRelated]) values( @FType , @IO, @IsRelated); SELECT CAST(SCOPE_IDENTITY() AS int)";
                                cmd.Parameters.AddWithValue("@FType", row.Cells[1].Value);
                                cmd.Parameters.AddWithValue("@IO", Chk1);
                                cmd.Parameters.AddWithValue("@IsRelated", Chk2);
                                ID = Convert.ToInt32(cmd.ExecuteScalar());
                                row.Cells["ColumnID"].Value = ID;
                            }
                            catch { bSaveError = true; }
                        }
                        else
                        {
                            // Rows loaded from the table reuse the ID held in the hidden column.
                            ID = Convert.ToInt16(dataGridViewXIOType.Rows[row.Index].Cells["ColumnID"].Value);
                        }
                        if (row.Cells["ColumnIO"].Value != null)
                        {
                            if (row.Cells["ColumnIsRelated"].Value != null)
                            {
                                if (row.Cells["ColumnIO"].Value.ToString() == "" || row.Cells["ColumnIsRelated"].Value.ToString() == "" || row.Cells["ColumnIO"].Value == DBNull.Value || row.Cells["ColumnIsRelated"].Value == DBNull.Value)
                                {
                                    row.Cells["ColumnIO"].Value = false;
                                    row.Cells["ColumnIsRelated"].Value = false;
                                }
                            }
                        }
                        // An untouched check box cell holds null and counts as false; otherwise
                        // the cell's boolean is sent. For example, IO checked and IsRelated never
                        // clicked gives Chk1 true and Chk2 false.
                        if (row.Cells["ColumnIO"].Value == null)
                            Chk1 = false;
                        else
                            if ((bool)row.Cells["ColumnIO"].Value == false)
                                Chk1 = false;
                            else
                                Chk1 = true;
                        if (row.Cells["ColumnIsRelated"].Value == null)
                            Chk2 = false;
                        else
                            if ((bool)row.Cells["ColumnIsRelated"].Value == false)
                                Chk2 = false;
                            else
                                Chk2 = true;
                        try
                        {
                            String strFtype = row.Cells["ColumnFType"].Value.ToString();
                            strFtype = strFtype.Replace('ی', 'ي');
                            row.Cells["ColumnFType"].Value = strFtype;
                            cmd.Parameters.Clear();
                            // The update rewrites FType, IO and IsRelated from the grid and always
                            // clears Comments.
                            cmd.CommandText = "update tblSTORE_DynamicStoreIO set [Comments]=null,[FType]=@FType,[IO]=@IO,[IsRelated]=@IsRelated where ID=@ID";
                            cmd.Parameters.AddWithValue("@FType", row.Cells[1].Value);
                            cmd.Parameters.AddWithValue("@IO", Chk1);
                            cmd.Parameters.AddWithValue("@IsRelated", Chk2);
                            cmd.Parameters.AddWithValue("@ID", ID);
                            cmd.ExecuteNonQuery();
                        }
                        catch { bSaveError = true; }
                    }
                }
            }
            MessageBoxEx.Show(bSaveError ? "Save Failed" : "Save Finished");

        }

        /// <summary>
        /// Asks for confirmation, then deletes the table row whose ID is in column 0 of the first
        /// selected row, or of the current row when nothing is selected. A database error shows a
        /// message instead. The form closes after either answer.
        /// </summary>
        private void buttonXDelete_Click(object sender, EventArgs e)
        {
            int iID;
            DialogResult dr2 = MessageBoxEx.Show("Are you sure?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
            if (dr2 == DialogResult.Yes)
            {
                iID = Convert.ToInt16((dataGridViewXIOType.SelectedRows.Count > 0 ? dataGridViewXIOType.SelectedRows[0] : dataGridViewXIOType.CurrentRow).Cells[0].Value);
                try
                {
                    System.Data.SqlClient.SqlConnection db = new System.Data.SqlClient.SqlConnection(con);
                    db.Open();
                    System.Data.SqlClient.SqlCommand cmd = db.CreateCommand();
                    cmd.CommandText = "DELETE from tblSTORE_DynamicStoreIO where ID=" + iID + "";
                    cmd.ExecuteNonQuery();
                }
                catch { MessageBox.Show("امکان حذف وجود ندارد"); }
            }
            this.Close();

        }
    }
}
