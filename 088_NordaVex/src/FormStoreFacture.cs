using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using CommonClasses;

namespace NordaVex
{
    /// <summary>
    /// The store in/out document (سند انبار): a numbered document of one in/out type
    /// (tblSTORE_DynamicStoreIO) with its stuff rows in tblSTORE_StoreIOFacture and
    /// tblSTORE_StoreIOFactureDetails; saved, found again by number and deleted.
    /// </summary>
    public partial class FormStoreFacture : Office2007Form
    {
        public static string con;
        public int user;
        public string pass;
        bool IsFactureLoaded = false;
        decimal thisFormID = 0;
        decimal initialFactureNO = 1;
        DataTable tblIOTypes = new DataTable("tblSTORE_DynamicStoreIO");
        DataTable tblStores = new DataTable("tblSTORE_DynamicStores");

        public FormStoreFacture(string connName, int User, string Pass)
        {
            con = connName;
            user = User;
            pass = Pass;
            if (clsValidateUserPass.ValidateUserPassword(connName, User, Pass))
            {
                InitializeComponent();
            }
            else
            {
                MessageBox.Show("UserName or Password Is Incorrect", "Invalid user Or Pass", MessageBoxButtons.OK, MessageBoxIcon.Error);
                this.Close();
            }
        }

        private void FormStoreFacture_Load(object sender, EventArgs e)
        {
            new SqlDataAdapter("SELECT [ID],[FType],[IO] FROM [tblSTORE_DynamicStoreIO]", con).Fill(tblIOTypes);
            comboBoxExIOType.DataSource = tblIOTypes;
            comboBoxExIOType.DisplayMember = "FType";
            comboBoxExIOType.SelectedIndex = -1;
            new SqlDataAdapter("SELECT [StoreID],[StoreName] FROM [tblSTORE_DynamicStores]", con).Fill(tblStores);
            foreach (DataRow r in tblStores.Rows)
                ColumnStore.Items.Add(r["StoreName"].ToString());
            faDatePickerDate.SelectedDateTime = DateTime.Now;
            textBoxXFactureNO.Text = NextFactureNO().ToString();
        }

        private decimal NextFactureNO()
        {
            object last = new SqlCommand("SELECT [LastNO] FROM [tblSTORE_iniFactures] WHERE [FactureName] = 'StoreIO'", new SqlConnection(con)).ExecuteScalarOpen();
            return last == null || last == DBNull.Value ? initialFactureNO : Convert.ToDecimal(last) + 1;
        }

        /// <summary>Checks the fields; says what is wrong and returns false when a required one is empty.</summary>
        private bool CheckFields()
        {
            decimal no;
            if (!decimal.TryParse(textBoxXFactureNO.Text, out no))
            {
                MessageBox.Show("فیلد شمارۀ سند را اصلاح کنید");
                return false;
            }
            if (comboBoxExIOType.SelectedIndex < 0)
            {
                MessageBox.Show("لطفا نوع سند را انتخاب کنید");
                return false;
            }
            foreach (DataGridViewRow row in dataGridViewXStuff.Rows)
            {
                if (row.IsNewRow) continue;
                int count;
                if (StuffID(row) < 0 || !int.TryParse(Convert.ToString(row.Cells["ColumnCount"].Value), out count) || StoreRow(row) == null)
                {
                    MessageBox.Show("ردیف " + (row.Index + 1) + " را اصلاح کنید");
                    return false;
                }
            }
            if (dataGridViewXStuff.Rows.Count - (dataGridViewXStuff.AllowUserToAddRows ? 1 : 0) == 0)
            {
                MessageBox.Show("هیچ کالایی وارد نشده است");
                return false;
            }
            return true;
        }

        private int StuffID(DataGridViewRow row)
        {
            SqlDataAdapter da = new SqlDataAdapter("SELECT [iId] FROM [tblIMS_GroupComponentProduct] WHERE [chName] = @Name", con);
            da.SelectCommand.Parameters.AddWithValue("@Name", Convert.ToString(row.Cells["ColumnStuffName"].Value));
            DataTable dt = new DataTable();
            da.Fill(dt);
            return dt.Rows.Count == 0 ? -1 : Convert.ToInt32(dt.Rows[0][0]);
        }

        private DataRow StoreRow(DataGridViewRow row)
        {
            foreach (DataRow r in tblStores.Rows)
                if (r["StoreName"].ToString() == Convert.ToString(row.Cells["ColumnStore"].Value)) return r;
            return null;
        }

        private void buttonXSave_Click(object sender, EventArgs e)
        {
            if (!CheckFields()) return;
            decimal no = Convert.ToDecimal(textBoxXFactureNO.Text);
            if (!IsFactureLoaded && Convert.ToInt32(new SqlCommand("SELECT COUNT(*) FROM [tblSTORE_StoreIOFacture] WHERE [FactureNO] = " + no, new SqlConnection(con)).ExecuteScalarOpen()) > 0)
            {
                MessageBox.Show("یک سند با این شماره موجود است");
                return;
            }
            Norvivex_StoreDataSet store = new Norvivex_StoreDataSet();
            Norvivex_StoreDataSet.tblSTORE_StoreIOFactureRow head = (Norvivex_StoreDataSet.tblSTORE_StoreIOFactureRow)store.tblSTORE_StoreIOFacture.NewRow();
            DataRowView type = (DataRowView)comboBoxExIOType.SelectedItem;
            head.FactureNO = no;
            head.FormDate = faDatePickerDate.SelectedDateTime;
            head.IOTypeID = Convert.ToDecimal(type["ID"]);
            head.IOType = type["FType"].ToString();
            head.IO = type["IO"] != DBNull.Value && (bool)type["IO"];
            head.Comments = textBoxXComments.Text;
            head.CreatorName = user.ToString();
            head.CreationDate = DateTime.Now;

            SqlConnection connection = new SqlConnection(con);
            connection.Open();
            SqlTransaction transaction = connection.BeginTransaction();
            SqlCommand command = connection.CreateCommand();
            command.Transaction = transaction;
            try
            {
                if (IsFactureLoaded)
                {
                    head.FormID = thisFormID;
                    CommonCommands.ExecuteTCommand(command, Evrirel.GenerateSQL.CreateUpdateCommand(head));
                    command.Parameters.Clear();
                    command.CommandText = "DELETE FROM [tblSTORE_StoreIOFactureDetails] WHERE [ParentFormID] = " + thisFormID;
                    command.ExecuteNonQuery();
                }
                else
                {
                    SqlCommand insert = Evrirel.GenerateSQL.CreateInsertCommand(head);
                    insert.Connection = connection;
                    insert.Transaction = transaction;
                    thisFormID = Convert.ToDecimal(insert.ExecuteScalar());
                }
                foreach (DataGridViewRow row in dataGridViewXStuff.Rows)
                {
                    if (row.IsNewRow) continue;
                    Norvivex_StoreDataSet.tblSTORE_StoreIOFactureDetailsRow line = store.tblSTORE_StoreIOFactureDetails.NewtblSTORE_StoreIOFactureDetailsRow();
                    DataRow storeRow = StoreRow(row);
                    line.ParentFormID = thisFormID;
                    line.HasSerial = Convert.ToString(row.Cells["ColumnSerialNO"].Value) != "";
                    line.StuffID = StuffID(row);
                    line.StuffSerialNO = Convert.ToString(row.Cells["ColumnSerialNO"].Value);
                    line.StuffName = Convert.ToString(row.Cells["ColumnStuffName"].Value);
                    line.StuffCount = Convert.ToInt32(row.Cells["ColumnCount"].Value);
                    line.StuffComments = Convert.ToString(row.Cells["ColumnComments"].Value);
                    line.StuffDamaged = Convert.ToBoolean(row.Cells["ColumnDamaged"].Value ?? false);
                    line.StoreID = Convert.ToInt32(storeRow["StoreID"]);
                    line.StoreName = storeRow["StoreName"].ToString();
                    CommonCommands.ExecuteTCommand(command, Evrirel.GenerateSQL.CreateInsertCommand(line));
                }
                if (!IsFactureLoaded)
                {
                    command.Parameters.Clear();
                    command.Parameters.AddWithValue("@LastNO", no);
                    command.CommandText = "UPDATE [tblSTORE_iniFactures] SET [LastNO] = @LastNO WHERE [FactureName] = 'StoreIO' AND [LastNO] < @LastNO";
                    if (command.ExecuteNonQuery() == 0)
                    {
                        command.CommandText = "INSERT INTO [tblSTORE_iniFactures] ([FactureName], [SellerName], [LastNO]) SELECT 'StoreIO', '', @LastNO WHERE NOT EXISTS (SELECT * FROM [tblSTORE_iniFactures] WHERE [FactureName] = 'StoreIO')";
                        command.ExecuteNonQuery();
                    }
                }
                transaction.Commit();
                IsFactureLoaded = true;
                buttonXDelete.Enabled = true;
                MessageBox.Show("ثبت با موفقیت انجام شد");
            }
            catch (Exception err)
            {
                transaction.Rollback();
                if (!IsFactureLoaded) thisFormID = 0;
                MessageBox.Show("ثبت انجام نشد\n" + err.Message);
            }
            finally
            {
                connection.Close();
            }
        }

        /// <summary>Loads the document whose number is in the number box, with its rows.</summary>
        private bool IsFactureExist()
        {
            Norvivex_StoreDataSet.tblSTORE_StoreIOFactureDataTable heads = new Norvivex_StoreDataSet.tblSTORE_StoreIOFactureDataTable();
            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreIOFacture] WHERE [FactureNO] = @FactureNO", con);
            da.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
            da.Fill(heads);
            IsFactureLoaded = heads.Rows.Count > 0;
            buttonXDelete.Enabled = IsFactureLoaded;
            dataGridViewXStuff.Rows.Clear();
            if (!IsFactureLoaded)
            {
                MessageBox.Show("هیچ موردی یافت نشد");
                return false;
            }
            Norvivex_StoreDataSet.tblSTORE_StoreIOFactureRow head = heads[0];
            thisFormID = head.FormID;
            faDatePickerDate.SelectedDateTime = head.FormDate;
            textBoxXComments.Text = head["Comments"].ToString();
            comboBoxExIOType.SelectedIndex = -1;
            for (int i = 0; i < tblIOTypes.Rows.Count; i++)
                if (Convert.ToDecimal(tblIOTypes.Rows[i]["ID"]) == head.IOTypeID) comboBoxExIOType.SelectedIndex = i;
            Norvivex_StoreDataSet.tblSTORE_StoreIOFactureDetailsDataTable lines = new Norvivex_StoreDataSet.tblSTORE_StoreIOFactureDetailsDataTable();
            SqlDataAdapter daLines = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreIOFactureDetails] WHERE [ParentFormID] = " + thisFormID + " ORDER BY [ID]", con);
            daLines.Fill(lines);
            foreach (Norvivex_StoreDataSet.tblSTORE_StoreIOFactureDetailsRow l in lines.Rows)
                dataGridViewXStuff.Rows.Add(l.StuffName, l.IsStuffSerialNONull() ? "" : l.StuffSerialNO, l.StuffCount.ToString(), l.StoreName,
                    !l.IsStuffDamagedNull() && l.StuffDamaged, l.IsStuffCommentsNull() ? "" : l.StuffComments);
            return true;
        }

        private void buttonXFactureNOSearch_Click(object sender, EventArgs e)
        {
            IsFactureExist();
        }

        private void textBoxXFactureNO_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter) IsFactureExist();
        }

        private void buttonXDelete_Click(object sender, EventArgs e)
        {
            if (!IsFactureLoaded) return;
            if (MessageBox.Show("سند حذف خواهد شد\nآیا مطمئن هستید؟", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                return;
            SqlConnection connection = new SqlConnection(con);
            connection.Open();
            SqlTransaction transaction = connection.BeginTransaction();
            SqlCommand command = new SqlCommand("DELETE FROM [tblSTORE_StoreIOFactureDetails] WHERE [ParentFormID] = " + thisFormID, connection, transaction);
            try
            {
                command.ExecuteNonQuery();
                command.CommandText = "DELETE FROM [tblSTORE_StoreIOFacture] WHERE [FormID] = " + thisFormID;
                command.ExecuteNonQuery();
                transaction.Commit();
                IsFactureLoaded = false;
                buttonXDelete.Enabled = false;
                dataGridViewXStuff.Rows.Clear();
                MessageBox.Show("سند حذف گردید");
            }
            catch (Exception err)
            {
                transaction.Rollback();
                MessageBox.Show("سند حذف نشد\n" + err.Message);
            }
            finally
            {
                connection.Close();
            }
        }

        private void buttonXExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }

    static class SqlCommandExtensions
    {
        /// <summary>Opens the command's connection, runs it for one value and closes it again.</summary>
        public static object ExecuteScalarOpen(this SqlCommand command)
        {
            using (command.Connection)
            {
                command.Connection.Open();
                return command.ExecuteScalar();
            }
        }
    }
}
