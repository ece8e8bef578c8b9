/*
 * Builds and runs SQL Server commands for store stock counts, serial numbers, stock history and
 * counterparty balances, and looks up person ids by display name. The Save methods fill typed
 * dataset rows, reading existing rows where they need them, and return commands instead of
 * executing them. The caller then passes each result to ExecuteTCommand on a command bound to its
 * own connection and transaction. A command whose text is "null" marks work to skip. The static
 * strConnection is assigned in this class only by SaveStoreCountsAndSerials, so the other members
 * that read it depend on that method having run first.
 */
namespace DalvaZa
{
    using FormFinanceReport;
    using Evrirel;
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Windows.Forms;
    using NorvivexFinanceForm;

    internal class CommonCommands
    {
        /// <summary>
        /// Connection string shared by the static methods. It is overwritten from globalForm.Con on
        /// each SaveStoreCountsAndSerials call and is not assigned anywhere else in this class.
        /// </summary>
        public static string strConnection;

        /// <summary>
        /// Returns two commands for the caller to run. Slot 0 updates or inserts the stock count
        /// row for StuffID in StoreID. When HasSerial is true, slot 1 inserts a serial row on
        /// intake or deletes it on issue; otherwise slot 1 stays null. IO true means stock goes out
        /// and is subtracted, false means it comes in and is added. When the product's fourth
        /// column equals 2, both slots hold "null" commands, which ExecuteTCommand skips. The
        /// command argument only supplies the connection and transaction for the counts read.
        /// </summary>
        public static SqlCommand[] SaveStoreCountsAndSerials(SqlCommand command,bool IO, bool HasSerial, int StoreID, int ShelfID, bool IsBox, bool Damaged, string SerialNO, string ParesntSerialNO, string CountsComments, string SerialsComments, int StuffID, decimal StuffCount)
        {
            strConnection = globalForm.Con;
            SqlCommand[] commandArray = new SqlCommand[2];
            DataTable dataTable = new DataTable("GroupComponentProduct");
            // The product lookup runs on its own connection from the connection string, outside
            // the caller's transaction.
            new SqlDataAdapter("SELECT * FROM [tblIMS_GroupComponentProduct] WHERE [iId] = " + StuffID.ToString(), strConnection).Fill(dataTable);
            if (dataTable.Rows.Count == 0)
            {
                MessageBox.Show("چنین کالایی تعریف نشده است", "", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                int abortValue = 1;
                int zero = 0;
                // Integer division by zero raises DivideByZeroException right after the message,
                // so the method ends with an exception rather than a return value.
                abortValue /= zero;
                return null;
            }
            if (((int) dataTable.Rows[0].ItemArray[3]) != 2)
            {
                Norvivex_StoreDataSet storeDataSet = new Norvivex_StoreDataSet();
                Norvivex_StoreDataSet.tblSTORE_StoreCountsRow row = null;
                Norvivex_StoreDataSet.tblSTORE_StoreCountsDataTable countsTable = new Norvivex_StoreDataSet.tblSTORE_StoreCountsDataTable();
                SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreCounts] WHERE [StuffID] = " + StuffID.ToString() + " AND StoreID = " + StoreID.ToString(), strConnection);
                // Binding the caller's connection and transaction makes this read see counts that
                // the same transaction has already changed.
                adapter.SelectCommand.Transaction = command.Transaction;
                adapter.SelectCommand.Connection = command.Connection;
                adapter.Fill(countsTable);
                decimal currentCount = 0m;
                // At most one counts row per product and store is expected. With two or more rows,
                // row stays null and the StuffID assignment below throws NullReferenceException.
                if (countsTable.Rows.Count == 1)
                {
                    currentCount = (decimal) countsTable.Rows[0].ItemArray[2];
                    row = (Norvivex_StoreDataSet.tblSTORE_StoreCountsRow) countsTable.Rows[0];
                }
                if (countsTable.Rows.Count == 0)
                {
                    currentCount = 0m;
                    row = (Norvivex_StoreDataSet.tblSTORE_StoreCountsRow) storeDataSet.tblSTORE_StoreCounts.NewRow();
                }
                row.StuffID = StuffID;
                // A serial-tracked item is always one unit, whatever StuffCount was passed, and
                // the serial row below stores that 1 as well.
                if (HasSerial)
                {
                    StuffCount = 1m;
                }
                if (!IO)
                {
                    row.StuffCount = currentCount + StuffCount;
                }
                if (IO)
                {
                    row.StuffCount = currentCount - StuffCount;
                }
                // Example: with 10 in stock, issuing 3 leaves 7, while issuing 12 gives -2, which
                // shows the message and aborts the same way as a missing product. Intake only
                // drives the count negative if StuffCount itself is negative.
                if (row.StuffCount < 0m)
                {
                    MessageBox.Show("موجودی انبار برای کلای کد" + StuffID.ToString() + "کمتر از مقدار درخواستی است", "", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    int abortValue = 1;
                    int zero = 0;
                    abortValue /= zero;
                    return null;
                }
                row.HasSerial = HasSerial;
                row.StoreID = StoreID;
                row.ShelfID = ShelfID;
                row.Comments = CountsComments;
                // The update-or-insert choice reuses the row count read above: an existing row is
                // updated and a missing one is inserted.
                if (countsTable.Rows.Count == 1)
                {
                    commandArray[0] = GenerateSQL.CreateUpdateCommand(row);
                }
                if (countsTable.Rows.Count == 0)
                {
                    commandArray[0] = GenerateSQL.CreateInsertCommand(row);
                }
                if (HasSerial)
                {
                    if (!IO)
                    {
                        Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow serialRow = (Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) storeDataSet.tblSTORE_StoreSerials.NewRow();
                        serialRow.SerialNO = SerialNO;
                        serialRow.IsBox = IsBox;
                        serialRow.ParentSerialNO = ParesntSerialNO;
                        serialRow.StoreID = StoreID;
                        serialRow.ShelfID = ShelfID;
                        serialRow.StuffID = StuffID;
                        serialRow.StuffDamaged = Damaged;
                        serialRow.StuffCount = StuffCount;
                        serialRow.Comments = SerialsComments;
                        commandArray[1] = GenerateSQL.CreateInsertCommand(serialRow);
                    }
                    if (IO)
                    {
                        // Issuing a serial-tracked item removes its serial row by number; a null
                        // SerialNO is sent as an empty string.
                        SqlCommand deleteCommand = new SqlCommand("DELETE FROM [tblSTORE_StoreSerials] WHERE SerialNO = @SerialNO");
                        deleteCommand.Parameters.AddWithValue("@SerialNO", SerialNO ?? "");
                        commandArray[1] = deleteCommand;
                    }
                }
                return commandArray;
            }
            // Products whose fourth column is 2 skip count and serial tracking entirely.
            commandArray[0] = new SqlCommand("null");
            commandArray[1] = new SqlCommand("null");
            return commandArray;
        }

        /// <summary>
        /// Returns an insert command for one stock history row describing this movement, stamped
        /// with DateTime.Now. CurrentStoreCount is the count this transaction sees at call time, so
        /// it reflects the new count only if the counts command was executed first. For outgoing
        /// items, the comment and damaged flag passed in are replaced by stored ones. Serial items
        /// take them from the serial row, which must still exist; non-serial items take the comment
        /// from the counts row.
        /// </summary>
        public static SqlCommand SaveStoreHistory(SqlCommand command,bool IO, bool HasSerial, int StoreID, string SerialNO, int StuffID, decimal StuffCount, decimal FactureID, decimal FactureNO, string FactureType, string TransformSN, string CreatorName, string StuffComment, bool StuffDamaged)
        {
            Norvivex_StoreDataSet set = new Norvivex_StoreDataSet();
            Norvivex_StoreDataSet.tblSTORE_StoreCountsDataTable dataTable = new Norvivex_StoreDataSet.tblSTORE_StoreCountsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreCounts] WHERE [StuffID] = " + StuffID.ToString() + " AND StoreID = " + StoreID.ToString(), strConnection);
            adapter.SelectCommand.Transaction = command.Transaction;
            adapter.SelectCommand.Connection = command.Connection;
            adapter.Fill(dataTable);
            decimal currentCount = 0m;
            if (dataTable.Rows.Count == 1)
            {
                currentCount = (decimal) dataTable.Rows[0].ItemArray[2];
            }
            if (dataTable.Rows.Count == 0)
            {
                currentCount = 0m;
            }
            if (IO)
            {
                if (HasSerial)
                {
                    Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable serialsTable = new Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable();
                    SqlDataAdapter serialsAdapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", strConnection);
                    serialsAdapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO ?? "");
                    serialsAdapter.SelectCommand.Transaction = command.Transaction;
                    serialsAdapter.SelectCommand.Connection = command.Connection;
                    serialsAdapter.Fill(serialsTable);
                    // If the serial row was already deleted or never existed, the passed-in
                    // comment and damaged flag are kept.
                    if (serialsTable.Rows.Count == 1)
                    {
                        StuffComment = ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) serialsTable.Rows[0]).Comments;
                        StuffDamaged = ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) serialsTable.Rows[0]).StuffDamaged;
                    }
                }
                if (!HasSerial)
                {
                    Norvivex_StoreDataSet.tblSTORE_StoreCountsDataTable countsTable = new Norvivex_StoreDataSet.tblSTORE_StoreCountsDataTable();
                    SqlDataAdapter countsAdapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreCounts] WHERE ([StuffID] = " + StuffID.ToString() + " AND [StoreID] = " + StoreID.ToString() + ")", strConnection);
                    countsAdapter.SelectCommand.Transaction = command.Transaction;
                    countsAdapter.SelectCommand.Connection = command.Connection;
                    countsAdapter.Fill(countsTable);
                    if (countsTable.Rows.Count == 1)
                    {
                        StuffComment = ((Norvivex_StoreDataSet.tblSTORE_StoreCountsRow) countsTable.Rows[0]).Comments;
                    }
                    // Non-serial stock carries no damaged state here, so issued non-serial items
                    // are always recorded as not damaged.
                    StuffDamaged = false;
                }
            }
            Norvivex_StoreDataSet.tblSTORE_StoreHistoryRow historyRow = (Norvivex_StoreDataSet.tblSTORE_StoreHistoryRow) set.tblSTORE_StoreHistory.NewRow();
            historyRow.InOut = IO;
            historyRow.HasSerial = HasSerial;
            // SerialNO is assigned only for serial-tracked items and is left unassigned otherwise.
            if (HasSerial)
            {
                historyRow.SerialNO = SerialNO;
            }
            historyRow.StoreID = StoreID;
            historyRow.StuffID = StuffID;
            historyRow.StuffCount = StuffCount;
            historyRow.CurrentStoreCount = currentCount;
            historyRow.FactureID = FactureID;
            historyRow.FactureNO = FactureNO;
            historyRow.FactureType = FactureType;
            historyRow.TransactionDate = DateTime.Now;
            historyRow.TransformSN = TransformSN;
            historyRow.CreatorName = CreatorName;
            historyRow.Damaged = StuffDamaged;
            historyRow.Comment = StuffComment;
            return GenerateSQL.CreateInsertCommand(historyRow);
        }

        /// <summary>
        /// Marks the serial as a box under ParentSerialNO and hands the row to
        /// GenerateSQL.UpdateDataRow with the shared connection string, outside any transaction. A
        /// serial with no stored row makes Rows[0] throw, and a null SerialNO throws on ToString.
        /// Otherwise the result is always true.
        /// </summary>
        public static bool PackSerial(string SerialNO, string ParentSerialNO)
        {
            Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable table = new Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", strConnection);
            adapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO.ToString());
            adapter.Fill(table);
            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).IsBox = true;
            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).ParentSerialNO = ParentSerialNO;
            GenerateSQL.UpdateDataRow(table.Rows[0], strConnection);
            return true;
        }

        /// <summary>
        /// Does the reverse of PackSerial: it clears IsBox and sets the parent serial to an empty
        /// string. It throws on a missing or null serial in the same way.
        /// </summary>
        public static bool UnPackSerial(string SerialNO)
        {
            Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable table = new Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", strConnection);
            adapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO.ToString());
            adapter.Fill(table);
            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).IsBox = false;
            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow) table.Rows[0]).ParentSerialNO = "";
            GenerateSQL.UpdateDataRow(table.Rows[0], strConnection);
            return true;
        }

        /// <summary>
        /// Builds an insert command for one ledger row straight from the arguments, with Comments
        /// set to empty. Nothing is read or executed here.
        /// </summary>
        public static SqlCommand SaveFinancialTransacts(string tType, decimal FormID, decimal FactureNO, DateTime fDate, string CreatorName,int CPID, string CPName, decimal Debtor, decimal Creditor, string Payfor)
        {
            Norvivex_StoreDataSet set = new Norvivex_StoreDataSet();
            Norvivex_StoreDataSet.tblSTORE_FinancialTransactsRow row = (Norvivex_StoreDataSet.tblSTORE_FinancialTransactsRow) set.tblSTORE_FinancialTransacts.NewRow();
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
            return GenerateSQL.CreateInsertCommand(row);
        }

        /// <summary>
        /// Adds Creditor and Debtor to the counterparty's running totals and nets them, so at most
        /// one side stays non-zero. Example: stored credit 100 and debt 0 plus a new Debtor of 150
        /// gives credit 100 and debt 150, which nets to credit 0 and debt 50. The lookup runs on
        /// its own connection, outside any transaction. A new counterparty starts from zero totals
        /// and gets an insert, while an existing one gets an update. With two or more matching
        /// rows, row stays null and the CPID assignment throws.
        /// </summary>
        public static SqlCommand SaveFinancialCP(int CPID, string CPName, decimal Debtor, decimal Creditor)
        {
            Norvivex_StoreDataSet set = new Norvivex_StoreDataSet();
            Norvivex_StoreDataSet.tblSTORE_FinancialCPDataTable dataTable = new Norvivex_StoreDataSet.tblSTORE_FinancialCPDataTable();
            new SqlDataAdapter("SELECT * FROM [tblSTORE_FinancialCP] WHERE [CPID] = " + CPID.ToString(), strConnection).Fill(dataTable);
            Norvivex_StoreDataSet.tblSTORE_FinancialCPRow row = null;
            if (dataTable.Rows.Count == 0)
            {
                row = (Norvivex_StoreDataSet.tblSTORE_FinancialCPRow) set.tblSTORE_FinancialCP.NewRow();
                row.TotalCred = 0M;
                row.TotalDebt = 0M;
            }
            if (dataTable.Rows.Count == 1)
            {
                row = (Norvivex_StoreDataSet.tblSTORE_FinancialCPRow) dataTable.Rows[0];
            }
            row.CPID = CPID;
            row.CPName = CPName;
            row.TotalCred = row.TotalCred + Creditor;
            row.TotalDebt = row.TotalDebt + Debtor;
            // After the first branch the debt is zero, so the second test fails and the two
            // branches never both run.
            if (row.TotalCred >= row.TotalDebt)
            {
                row.TotalCred = row.TotalCred - row.TotalDebt;
                row.TotalDebt = 0M;
            }
            if (row.TotalCred < row.TotalDebt)
            {
                row.TotalDebt = row.TotalDebt - row.TotalCred;
                row.TotalCred = 0M;
            }
            row.Comm = "";
            if (dataTable.Rows.Count == 1)
            {
                return GenerateSQL.CreateUpdateCommand(row);
            }
            if (dataTable.Rows.Count == 0)
            {
                return GenerateSQL.CreateInsertCommand(row);
            }
            return new SqlCommand("null");
        }

        /// <summary>
        /// Runs tCommand's SQL on command, which carries the caller's connection and transaction,
        /// by copying the text and rebuilding each parameter. A null tCommand, or one whose text is
        /// "null", does nothing.
        /// </summary>
        public static void ExecuteTCommand(SqlCommand command, SqlCommand tCommand)
        {
            if (tCommand != null)
            {
                if (tCommand.CommandText != "null")
                {
                    command.CommandText = tCommand.CommandText;
                    command.Parameters.Clear();
                    foreach (SqlParameter parameter in tCommand.Parameters)
                    {
                        // Each parameter is recreated rather than moved, because a SqlParameter
                        // can belong to only one parameter collection at a time.
                        SqlParameter parameter2 = new SqlParameter(parameter.ParameterName, parameter.SqlDbType, parameter.Size, parameter.Direction, parameter.IsNullable, parameter.Precision, parameter.Scale, parameter.SourceColumn, parameter.SourceVersion, parameter.Value);
                        command.Parameters.Add(parameter2);
                    }
                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Finds the id, read from the second column, of a row matched by display name. A name
        /// without the separator " ، " must match fieldName1, with fieldName2 empty. Otherwise the
        /// text before the separator must match fieldName1 and the text after it must match
        /// fieldName2. Any failure leaves -100, including no match or a null filter.
        /// </summary>
        public static decimal GetCPID(string filter, string fieldName1, string fieldName2, string tableName, string connectionString)
        {
            decimal cpid = -100m;
            try
            {
                if (!filter.Contains(" ، "))
                {
                    DataTable dataTable = new DataTable(tableName);
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [" + tableName + "] WHERE ([" + fieldName1 + "] = @Name AND [" + fieldName2 + "] = '')", connectionString);
                    adapter.SelectCommand.Parameters.AddWithValue("@Name", filter);
                    adapter.Fill(dataTable);
                    return Convert.ToDecimal(dataTable.Rows[0].ItemArray[1]);
                }
                string namePart = filter;
                string familyPart = filter;
                namePart = namePart.Remove(namePart.IndexOf(" ، "));
                // The separator is three characters (space, Arabic comma, space), so adding 3
                // starts right after it: "A ، B" splits into "A" and "B".
                familyPart = familyPart.Substring(familyPart.IndexOf(" ، ") + 3);
                DataTable table = new DataTable(tableName);
                SqlDataAdapter splitAdapter = new SqlDataAdapter("SELECT * FROM [" + tableName + "] WHERE ([" + fieldName1 + "] = @Name AND [" + fieldName2 + "] = @FamilyName)", connectionString);
                splitAdapter.SelectCommand.Parameters.AddWithValue("@Name", namePart);
                splitAdapter.SelectCommand.Parameters.AddWithValue("@FamilyName", familyPart);
                splitAdapter.Fill(table);
                cpid = Convert.ToDecimal(table.Rows[0].ItemArray[1]);
            }
            catch
            {
            }
            return cpid;
        }

        /// <summary>
        /// Reads the detail row with the highest id among rows whose ParentFactureID equals PID,
        /// then returns its column at index 0x11 cast to bool. If there are no detail rows, Rows[0]
        /// throws.
        /// </summary>
        public static bool getFunc(decimal PID)
        {
            DataTable dataTable = new DataTable("table0");
            new SqlDataAdapter("select * from tblSTORE_SellFacturesDetails where id = (select MAX(id) from tblSTORE_SellFacturesDetails where ParentFactureID= " + PID + ")", strConnection).Fill(dataTable);
            dataTable.Rows[0].ItemArray[0x11] = false;
            return (bool) dataTable.Rows[0].ItemArray[0x11];
        }

        /// <summary>
        /// Resolves two names in turn, splitting each on " ، " as GetCPID does. qName must be a
        /// person listed as iPId in tblIMS_Quarantine, and that person's id becomes the requester.
        /// If cpName is exactly "GetRequesterID", the requester id is returned. Otherwise cpName
        /// must be a person listed as iCPId in a quarantine row of that requester. Any failure
        /// returns -100, even after the requester was found.
        /// </summary>
        public static decimal GetCPIDQ(string cpName, string qName)
        {
            decimal cpid = -100m;
            decimal requesterId = -100m;
            try
            {
                if (!qName.Contains(" ، "))
                {
                    DataTable dataTable = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = '') AND ([iId] IN (SELECT [iPId] FROM [tblIMS_Quarantine]))", strConnection);
                    adapter.SelectCommand.Parameters.AddWithValue("@Name", qName);
                    adapter.Fill(dataTable);
                    requesterId = Convert.ToDecimal(dataTable.Rows[0].ItemArray[1]);
                }
                else
                {
                    string namePart = qName;
                    string familyPart = qName;
                    namePart = namePart.Remove(namePart.IndexOf(" ، "));
                    familyPart = familyPart.Substring(familyPart.IndexOf(" ، ") + 3);
                    DataTable dataTable = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = @FamilyName) AND ([iId] IN (SELECT [iPId] FROM [tblIMS_Quarantine]))", strConnection);
                    adapter.SelectCommand.Parameters.AddWithValue("@Name", namePart);
                    adapter.SelectCommand.Parameters.AddWithValue("@FamilyName", familyPart);
                    adapter.Fill(dataTable);
                    requesterId = Convert.ToDecimal(dataTable.Rows[0].ItemArray[1]);
                }
                if (cpName == "GetRequesterID")
                {
                    return requesterId;
                }
                if (!cpName.Contains(" ، "))
                {
                    DataTable dataTable = new DataTable();
                    // The requester id is inserted as text, which limits the candidates to
                    // counterparties recorded for that requester.
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = '') AND ([iId] IN (SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE [iPId] = " + requesterId.ToString() + "))", strConnection);
                    adapter.SelectCommand.Parameters.AddWithValue("@Name", cpName);
                    adapter.Fill(dataTable);
                    cpid = Convert.ToDecimal(dataTable.Rows[0].ItemArray[1]);
                }
                else
                {
                    string cpNamePart = cpName;
                    string cpFamilyPart = cpName;
                    cpNamePart = cpNamePart.Remove(cpNamePart.IndexOf(" ، "));
                    cpFamilyPart = cpFamilyPart.Substring(cpFamilyPart.IndexOf(" ، ") + 3);
                    DataTable dataTable = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = @FamilyName) AND ([iId] IN (SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE [iPId] = " + requesterId.ToString() + "))", strConnection);
                    adapter.SelectCommand.Parameters.AddWithValue("@Name", cpNamePart);
                    adapter.SelectCommand.Parameters.AddWithValue("@FamilyName", cpFamilyPart);
                    adapter.Fill(dataTable);
                    cpid = Convert.ToDecimal(dataTable.Rows[0].ItemArray[1]);
                }
            }
            catch
            {
            }
            return cpid;
        }
    }
}
