/*
 * Builds the SQL commands that record stock movements, serial numbers, stock history and
 * counterparty balances, and runs them through a command supplied by the caller. The Save methods
 * read the current rows, work out new values in typed dataset rows, and pass those rows to
 * Evrirel.GenerateSQL to get insert or update commands. They do not execute their writes
 * themselves. The caller's command lends its Connection and Transaction to most stock reads, and
 * ExecuteTCommand later runs each returned command on that same command. A command whose text is
 * "null" marks work to skip, and the static strConnection is shared by the methods that open their
 * own queries.
 */
namespace NorreMex
{
    using FarsiLibrary.Utils;
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;

    internal class CommonCommands
    {
        /// <summary>
        /// Connection string used by every query here that is not bound to the caller's connection.
        /// Within this class it is assigned only at the start of SaveStoreCountsAndSerials, so
        /// PackSerial, UnPackSerial, SaveFinancialCP and the others read whatever value was stored
        /// last.
        /// </summary>
        public static string strConnection;

        /// <summary>
        /// Returns two commands. Index 0 inserts or updates the stuff's row in
        /// tblSTORE_StoreCounts, and index 1 inserts or deletes its serial row; index 1 stays null
        /// when HasSerial is false. IO true subtracts StuffCount from stock and IO false adds it.
        /// </summary>
        public static SqlCommand[] SaveStoreCountsAndSerials(SqlCommand command, bool IO, bool HasSerial, int StoreID, int ShelfID, bool IsBox, bool Damaged, string SerialNO, string ParesntSerialNO, string CountsComments, string SerialsComments, int StuffID, decimal StuffCount)
        {
            // Refreshed from the finance form on every call, and the other methods here rely on
            // this value afterwards.
            strConnection = FormFinance.globalForm.con;
            SqlCommand[] commandArray = new SqlCommand[2];
            DataTable dataTable = new DataTable("GroupComponentProduct");
            // The product check runs on strConnection, outside the caller's transaction.
            new SqlDataAdapter("SELECT * FROM [tblIMS_GroupComponentProduct] WHERE [iId] = " + StuffID.ToString(), strConnection).Fill(dataTable);
            if (dataTable.Rows.Count == 0)
            {
                // Shows an error and then divides an integer by zero, which throws
                // DivideByZeroException. The method therefore ends with an exception that
                // propagates to the caller instead of reaching return null.
                MessageBox.Show("چنین کالایی تعریف نشده است", "", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                int num = 1;
                int num2 = 0;
                num /= num2;
                return null;
            }
            // A product whose fourth column holds 2 skips stock tracking entirely. Both commands
            // get the text "null", which ExecuteTCommand ignores.
            if ((int) dataTable.Rows[0].ItemArray[3] == 2)
            {
                commandArray[0] = new SqlCommand("null");
                commandArray[1] = new SqlCommand("null");
                return commandArray;
            }
            Telsa_StoreDataSet dataSet = new Telsa_StoreDataSet();
            Telsa_StoreDataSet.tblSTORE_StoreCountsRow dataRow = null;
            Telsa_StoreDataSet.tblSTORE_StoreCountsDataTable table = new Telsa_StoreDataSet.tblSTORE_StoreCountsDataTable();
            SqlDataAdapter adapter2 = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreCounts] WHERE [StuffID] = " + StuffID.ToString() + " AND StoreID = " + StoreID.ToString(), strConnection);
            // The count read uses the caller's connection and transaction so it sees changes made
            // earlier in that transaction. A separate connection could miss those uncommitted
            // writes or wait on locks the transaction holds.
            adapter2.SelectCommand.Transaction = command.Transaction;
            adapter2.SelectCommand.Connection = command.Connection;
            adapter2.Fill(table);
            decimal num3 = 0M;
            // One row means the stuff already has a count in this store: its third column becomes
            // the current quantity and the row is edited for an update. No rows starts from zero
            // with a new row. More than one row leaves dataRow null, and the next assignment
            // throws.
            if (table.Rows.Count == 1)
            {
                num3 = (decimal) table.Rows[0].ItemArray[2];
                dataRow = (Telsa_StoreDataSet.tblSTORE_StoreCountsRow) table.Rows[0];
            }
            if (table.Rows.Count == 0)
            {
                num3 = 0M;
                dataRow = (Telsa_StoreDataSet.tblSTORE_StoreCountsRow) dataSet.tblSTORE_StoreCounts.NewRow();
            }
            dataRow.StuffID = StuffID;
            // A serialized item moves one unit at a time, so any StuffCount passed in is replaced
            // by 1. This 1 is also written to the serial row below.
            if (HasSerial)
            {
                StuffCount = 1M;
            }
            // Example: a stock of 10 and a StuffCount of 3 give 13 when IO is false and 7 when IO
            // is true.
            if (!IO)
            {
                dataRow.StuffCount = num3 + StuffCount;
            }
            if (IO)
            {
                dataRow.StuffCount = num3 - StuffCount;
            }
            // Stock may not go negative. With a stock of 2 and an outgoing count of 3 the result
            // is -1, so the message is shown and the same division by zero throws before any
            // command is returned.
            if (dataRow.StuffCount < 0M)
            {
                MessageBox.Show("موجودی انبار برای کلای کد" + StuffID.ToString() + "کمتر از مقدار درخواستی است", "", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                int num4 = 1;
                int num5 = 0;
                num4 /= num5;
                return null;
            }
            dataRow.HasSerial = HasSerial;
            dataRow.StoreID = StoreID;
            dataRow.ShelfID = ShelfID;
            dataRow.Comments = CountsComments;
            // The same row-count test chooses an update for an existing counts row and an insert
            // for a new one.
            if (table.Rows.Count == 1)
            {
                commandArray[0] = Evrirel.GenerateSQL.CreateUpdateCommand(dataRow);
            }
            if (table.Rows.Count == 0)
            {
                commandArray[0] = Evrirel.GenerateSQL.CreateInsertCommand(dataRow);
            }
            // Unserialized stuff returns here, with index 1 still null.
            if (!HasSerial)
            {
                return commandArray;
            }
            // An incoming serial adds a new tblSTORE_StoreSerials row carrying its box flag,
            // parent serial, shelf, damage flag and comments.
            if (!IO)
            {
                Telsa_StoreDataSet.tblSTORE_StoreSerialsRow row = (Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) dataSet.tblSTORE_StoreSerials.NewRow();
                row.SerialNO = SerialNO;
                row.IsBox = IsBox;
                row.ParentSerialNO = ParesntSerialNO;
                row.StoreID = StoreID;
                row.ShelfID = ShelfID;
                row.StuffID = StuffID;
                row.StuffDamaged = Damaged;
                row.StuffCount = StuffCount;
                row.Comments = SerialsComments;
                commandArray[1] = Evrirel.GenerateSQL.CreateInsertCommand(row);
            }
            // An outgoing serial deletes every serial row with that SerialNO, whatever its store
            // or shelf. A null SerialNO is sent as DBNull.
            if (IO)
            {
                SqlCommand command2 = new SqlCommand("DELETE FROM [tblSTORE_StoreSerials] WHERE SerialNO = @SerialNO");
                command2.Parameters.AddWithValue("@SerialNO", (object) SerialNO ?? DBNull.Value);
                commandArray[1] = command2;
            }
            return commandArray;
        }

        /// <summary>
        /// Builds an insert into tblSTORE_StoreHistory for one movement, storing the stock count
        /// read at this moment as CurrentStoreCount. Whether that count already includes this
        /// movement depends on whether the caller has already executed the counts command in the
        /// same transaction.
        /// </summary>
        public static SqlCommand SaveStoreHistory(SqlCommand command, bool IO, bool HasSerial, int StoreID, string SerialNO, int StuffID, decimal StuffCount, decimal FactureID, decimal FactureNO, string FactureType, string TransformSN, string CreatorName, string StuffComment, bool StuffDamaged)
        {
            Telsa_StoreDataSet dataSet = new Telsa_StoreDataSet();
            Telsa_StoreDataSet.tblSTORE_StoreCountsDataTable table = new Telsa_StoreDataSet.tblSTORE_StoreCountsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreCounts] WHERE [StuffID] = " + StuffID.ToString() + " AND StoreID = " + StoreID.ToString(), strConnection);
            adapter.SelectCommand.Transaction = command.Transaction;
            adapter.SelectCommand.Connection = command.Connection;
            adapter.Fill(table);
            decimal num = 0M;
            if (table.Rows.Count == 1)
            {
                num = (decimal) table.Rows[0].ItemArray[2];
            }
            if (table.Rows.Count == 0)
            {
                num = 0M;
            }
            // For outgoing serials, the comment and damage flag come from the stored serial row.
            // This lookup has to run before the DELETE from SaveStoreCountsAndSerials is executed;
            // once that row is gone nothing matches and the values passed in are kept.
            if (IO)
            {
                if (HasSerial)
                {
                    Telsa_StoreDataSet.tblSTORE_StoreSerialsDataTable table2 = new Telsa_StoreDataSet.tblSTORE_StoreSerialsDataTable();
                    SqlDataAdapter adapter2 = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", strConnection);
                    adapter2.SelectCommand.Parameters.AddWithValue("@SerialNO", (object) SerialNO ?? DBNull.Value);
                    adapter2.SelectCommand.Transaction = command.Transaction;
                    adapter2.SelectCommand.Connection = command.Connection;
                    adapter2.Fill(table2);
                    if (table2.Rows.Count == 1)
                    {
                        StuffComment = ((Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) table2.Rows[0]).Comments;
                        StuffDamaged = ((Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) table2.Rows[0]).StuffDamaged;
                    }
                }
                // For outgoing unserialized stuff, the comment comes from the counts row and the
                // damage flag is forced to false. Incoming moves keep the comment and flag that
                // were passed in.
                if (!HasSerial)
                {
                    Telsa_StoreDataSet.tblSTORE_StoreCountsDataTable table3 = new Telsa_StoreDataSet.tblSTORE_StoreCountsDataTable();
                    SqlDataAdapter adapter3 = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreCounts] WHERE ([StuffID] = " + StuffID.ToString() + " AND [StoreID] = " + StoreID.ToString() + ")", strConnection);
                    adapter3.SelectCommand.Transaction = command.Transaction;
                    adapter3.SelectCommand.Connection = command.Connection;
                    adapter3.Fill(table3);
                    if (table3.Rows.Count == 1)
                    {
                        StuffComment = ((Telsa_StoreDataSet.tblSTORE_StoreCountsRow) table3.Rows[0]).Comments;
                    }
                    StuffDamaged = false;
                }
            }
            Telsa_StoreDataSet.tblSTORE_StoreHistoryRow row = (Telsa_StoreDataSet.tblSTORE_StoreHistoryRow) dataSet.tblSTORE_StoreHistory.NewRow();
            row.InOut = IO;
            row.HasSerial = HasSerial;
            // SerialNO is set only for serialized moves; otherwise the column keeps the new row's
            // default.
            if (HasSerial)
            {
                row.SerialNO = SerialNO;
            }
            row.StoreID = StoreID;
            row.StuffID = StuffID;
            row.StuffCount = StuffCount;
            row.CurrentStoreCount = num;
            row.FactureID = FactureID;
            row.FactureNO = FactureNO;
            row.FactureType = FactureType;
            // The timestamp is the local clock when the command is built, not when it is executed.
            row.TransactionDate = DateTime.Now;
            row.TransformSN = TransformSN;
            row.CreatorName = CreatorName;
            row.Damaged = StuffDamaged;
            row.Comment = StuffComment;
            return Evrirel.GenerateSQL.CreateInsertCommand(row);
        }

        /// <summary>
        /// Flags the serial row as a box, sets its ParentSerialNO, and writes it back at once on
        /// strConnection, outside any caller transaction. It returns true whenever it completes. If
        /// no row matches, Rows[0] throws, and a null SerialNO throws on ToString.
        /// </summary>
        public static bool PackSerial(string SerialNO, string ParentSerialNO)
        {
            Telsa_StoreDataSet.tblSTORE_StoreSerialsDataTable table = new Telsa_StoreDataSet.tblSTORE_StoreSerialsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", strConnection);
            adapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO.ToString());
            adapter.Fill(table);
            ((Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).IsBox = true;
            ((Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).ParentSerialNO = ParentSerialNO;
            Evrirel.GenerateSQL.UpdateDataRow(table.Rows[0], strConnection);
            return true;
        }

        /// <summary>
        /// Reverses PackSerial: IsBox is cleared and ParentSerialNO is set to an empty string
        /// rather than DBNull. The same rules apply for a missing row and for running outside a
        /// transaction.
        /// </summary>
        public static bool UnPackSerial(string SerialNO)
        {
            Telsa_StoreDataSet.tblSTORE_StoreSerialsDataTable table = new Telsa_StoreDataSet.tblSTORE_StoreSerialsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", strConnection);
            adapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO.ToString());
            adapter.Fill(table);
            ((Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).IsBox = false;
            ((Telsa_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).ParentSerialNO = "";
            Evrirel.GenerateSQL.UpdateDataRow(table.Rows[0], strConnection);
            return true;
        }

        /// <summary>
        /// Builds an insert into tblSTORE_FinancialTransacts from the arguments alone, with
        /// Comments left empty. Nothing is read from the database.
        /// </summary>
        public static SqlCommand SaveFinancialTransacts(string tType, decimal FormID, decimal FactureNO, DateTime fDate, string CreatorName, int CPID, string CPName, decimal Debtor, decimal Creditor, string Payfor)
        {
            Telsa_StoreDataSet dataSet = new Telsa_StoreDataSet();
            Telsa_StoreDataSet.tblSTORE_FinancialTransactsRow row = (Telsa_StoreDataSet.tblSTORE_FinancialTransactsRow) dataSet.tblSTORE_FinancialTransacts.NewRow();
            row.Type = tType;
            row.FormID = FormID;
            row.FactureNO = FactureNO;
            row.Date = fDate;
            row.CreatorName = CreatorName;
            row.CPID = CPID;
            row.CPName = CPName;
            row.Debtor = Debtor;
            row.Creditor = Creditor;
            row.Payfor = Payfor;
            row.Comments = "";
            return Evrirel.GenerateSQL.CreateInsertCommand(row);
        }

        /// <summary>
        /// Builds an insert or update for the counterparty's running balance in
        /// tblSTORE_FinancialCP. The current row is read on strConnection, outside any transaction.
        /// The new amounts are added to the totals, and the totals are then netted.
        /// </summary>
        public static SqlCommand SaveFinancialCP(int CPID, string CPName, decimal Debtor, decimal Creditor)
        {
            Telsa_StoreDataSet dataSet = new Telsa_StoreDataSet();
            Telsa_StoreDataSet.tblSTORE_FinancialCPDataTable table = new Telsa_StoreDataSet.tblSTORE_FinancialCPDataTable();
            new SqlDataAdapter("SELECT * FROM [tblSTORE_FinancialCP] WHERE [CPID] = " + CPID.ToString(), strConnection).Fill(table);
            Telsa_StoreDataSet.tblSTORE_FinancialCPRow dataRow = null;
            if (table.Rows.Count == 0)
            {
                dataRow = (Telsa_StoreDataSet.tblSTORE_FinancialCPRow) dataSet.tblSTORE_FinancialCP.NewRow();
                dataRow.TotalCred = 0M;
                dataRow.TotalDebt = 0M;
            }
            if (table.Rows.Count == 1)
            {
                dataRow = (Telsa_StoreDataSet.tblSTORE_FinancialCPRow) table.Rows[0];
            }
            dataRow.CPID = CPID;
            dataRow.CPName = CPName;
            dataRow.TotalCred += Creditor;
            dataRow.TotalDebt += Debtor;
            // Example: a credit of 100 against a debt of 40 becomes credit 60 and debt 0; a credit
            // of 100 against a debt of 110 becomes credit 0 and debt 10. After the first branch
            // the credit cannot be below the zeroed debt, so exactly one branch runs and one side
            // always ends at zero.
            if (dataRow.TotalCred >= dataRow.TotalDebt)
            {
                dataRow.TotalCred -= dataRow.TotalDebt;
                dataRow.TotalDebt = 0M;
            }
            if (dataRow.TotalCred < dataRow.TotalDebt)
            {
                dataRow.TotalDebt -= dataRow.TotalCred;
                dataRow.TotalCred = 0M;
            }
            dataRow.Comm = "";
            if (table.Rows.Count == 1)
            {
                return Evrirel.GenerateSQL.CreateUpdateCommand(dataRow);
            }
            if (table.Rows.Count == 0)
            {
                return Evrirel.GenerateSQL.CreateInsertCommand(dataRow);
            }
            // The text "null" is the marker that ExecuteTCommand skips.
            return new SqlCommand("null");
        }

        /// <summary>
        /// Runs tCommand's SQL through the caller's command, so it executes on that command's
        /// connection and transaction. A null tCommand, or one whose text is "null", does nothing.
        /// </summary>
        public static void ExecuteTCommand(SqlCommand command, SqlCommand tCommand)
        {
            if (tCommand != null)
            {
                if (tCommand.CommandText != "null")
                {
                    command.CommandText = tCommand.CommandText;
                    // Parameters from an earlier call are dropped. Each new one is rebuilt rather
                    // than moved, because a SqlParameter already held by one collection cannot be
                    // added to another.
                    command.Parameters.Clear();
                    foreach (SqlParameter parameter in tCommand.Parameters)
                    {
                        SqlParameter value = new SqlParameter(parameter.ParameterName, parameter.SqlDbType, parameter.Size, parameter.Direction, parameter.IsNullable, parameter.Precision, parameter.Scale, parameter.SourceColumn, parameter.SourceVersion, parameter.Value);
                        command.Parameters.Add(value);
                    }
                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Finds a row in tableName by a display string and returns its second column as a decimal.
        /// It returns -100 on any exception, including no match. The table and field names go into
        /// the SQL text inside brackets, while the values are passed as parameters.
        /// </summary>
        public static decimal GetCPID(string filter, string fieldName1, string fieldName2, string tableName, string connectionString)
        {
            decimal num = -100M;
            try
            {
                // Without the separator, fieldName2 must be empty for a row to match.
                if (!filter.Contains(" ، "))
                {
                    DataTable table = new DataTable(tableName);
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [" + tableName + "] WHERE ([" + fieldName1 + "] = @Value1 AND [" + fieldName2 + "] = '')", connectionString);
                    adapter.SelectCommand.Parameters.AddWithValue("@Value1", filter);
                    adapter.Fill(table);
                    num = Convert.ToDecimal(table.Rows[0].ItemArray[1]);
                }
                else
                {
                    string str = filter;
                    string str2 = filter;
                    str = str.Remove(str.IndexOf(" ، "));
                    // The separator is three characters long, hence the +3. For "A ، B", the
                    // Remove leaves "A" for fieldName1 and the Substring gives "B" for fieldName2.
                    str2 = str2.Substring(str2.IndexOf(" ، ") + 3);
                    DataTable table2 = new DataTable(tableName);
                    SqlDataAdapter adapter2 = new SqlDataAdapter("SELECT * FROM [" + tableName + "] WHERE ([" + fieldName1 + "] = @Value1 AND [" + fieldName2 + "] = @Value2)", connectionString);
                    adapter2.SelectCommand.Parameters.AddWithValue("@Value1", str);
                    adapter2.SelectCommand.Parameters.AddWithValue("@Value2", str2);
                    adapter2.Fill(table2);
                    num = Convert.ToDecimal(table2.Rows[0].ItemArray[1]);
                }
            }
            catch
            {
            }
            return num;
        }

        /// <summary>
        /// Selects the tblSTORE_SellFacturesDetails row with the highest id among those whose
        /// ParentFactureID equals PID. With no match, Rows[0] throws.
        /// </summary>
        public static bool getFunc(decimal PID)
        {
            DataTable dataTable = new DataTable("table0");
            string selectCommandText = "select * from tblSTORE_SellFacturesDetails where id = (select MAX(id) from tblSTORE_SellFacturesDetails where ParentFactureID= ";
            decimal num = PID;
            new SqlDataAdapter(selectCommandText + num.ToString() + ")", strConnection).Fill(dataTable);
            dataTable.Rows[0].ItemArray[17] = false;
            return (bool) dataTable.Rows[0].ItemArray[17];
        }

        /// <summary>
        /// Resolves two display names in name-plus-separator form to ids in tblIMS_CompanyPerson.
        /// qName is matched first, among persons listed as iPId in tblIMS_Quarantine. Any failure
        /// at either step returns -100.
        /// </summary>
        public static decimal GetCPIDQ(string cpName, string qName)
        {
            decimal num = -100M;
            decimal num2 = -100M;
            try
            {
                if (!qName.Contains(" ، "))
                {
                    DataTable table = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = '') AND ([iId] IN (SELECT [iPId] FROM [tblIMS_Quarantine]))", strConnection);
                    adapter.SelectCommand.Parameters.AddWithValue("@Name", qName);
                    adapter.Fill(table);
                    num2 = Convert.ToDecimal(table.Rows[0].ItemArray[1]);
                }
                else
                {
                    string str = qName;
                    string str2 = qName;
                    str = str.Remove(str.IndexOf(" ، "));
                    str2 = str2.Substring(str2.IndexOf(" ، ") + 3);
                    DataTable table2 = new DataTable();
                    SqlDataAdapter adapter2 = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = @PFName) AND ([iId] IN (SELECT [iPId] FROM [tblIMS_Quarantine]))", strConnection);
                    adapter2.SelectCommand.Parameters.AddWithValue("@Name", str);
                    adapter2.SelectCommand.Parameters.AddWithValue("@PFName", str2);
                    adapter2.Fill(table2);
                    num2 = Convert.ToDecimal(table2.Rows[0].ItemArray[1]);
                }
                // The literal "GetRequesterID" in place of a name asks for the first id only.
                if (cpName == "GetRequesterID")
                {
                    return num2;
                }
                if (!cpName.Contains(" ، "))
                {
                    DataTable table3 = new DataTable();
                    // cpName is matched only among persons listed as iCPId for the id found above.
                    // That id goes into the SQL text as a number.
                    SqlDataAdapter adapter3 = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = '') AND ([iId] IN (SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE [iPId] = " + num2.ToString() + "))", strConnection);
                    adapter3.SelectCommand.Parameters.AddWithValue("@Name", cpName);
                    adapter3.Fill(table3);
                    num = Convert.ToDecimal(table3.Rows[0].ItemArray[1]);
                }
                else
                {
                    string str3 = cpName;
                    string str4 = cpName;
                    str3 = str3.Remove(str3.IndexOf(" ، "));
                    str4 = str4.Substring(str4.IndexOf(" ، ") + 3);
                    DataTable table4 = new DataTable();
                    SqlDataAdapter adapter4 = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = @PFName) AND ([iId] IN (SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE [iPId] = " + num2.ToString() + "))", strConnection);
                    adapter4.SelectCommand.Parameters.AddWithValue("@Name", str3);
                    adapter4.SelectCommand.Parameters.AddWithValue("@PFName", str4);
                    adapter4.Fill(table4);
                    num = Convert.ToDecimal(table4.Rows[0].ItemArray[1]);
                }
            }
            catch
            {
            }
            return num;
        }
    }
}
