/*
 * Static helpers that mark store serials as boxed or unboxed, build SQL commands for financial
 * transactions and counterparty balances, and look up person IDs by name. They use SqlDataAdapter
 * and typed dataset tables. PackSerial copies FormStoreFacture.con into the shared ConnectionSting
 * field, and UnPackSerial, SaveFinancialCP and GetCPIDQ read that field without setting it, so
 * they rely on it having been assigned first. SaveFinancialTransacts and SaveFinancialCP return
 * commands without running them, and ExecuteTCommand runs such a command on the caller's own
 * SqlCommand. GetCPID and GetCPIDQ accept names of the form "first ، second" and return -100 when
 * a lookup fails.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using NordaVex;

namespace CommonClasses
{
    class CommonCommands
    {
        /// <summary>
        /// Shared connection string. Within this class it is assigned only by PackSerial and is
        /// read by UnPackSerial, SaveFinancialCP and GetCPIDQ.
        /// </summary>
        public static string ConnectionSting;
        /// <summary>
        /// Loads the rows whose SerialNO matches, sets IsBox to true and ParentSerialNO on the
        /// first row, then hands that row to Evrirel.GenerateSQL.UpdateDataRow. If no row matches,
        /// Rows[0] throws IndexOutOfRangeException, so the method either returns true or throws.
        /// </summary>
        public static bool PackSerial(string SerialNO, string ParentSerialNO)
        {

            // Later calls to the other methods depend on this assignment.
            ConnectionSting = FormStoreFacture.con;


            Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable tblSTORE_StoreSerials = new Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", ConnectionSting);
            adapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO.ToString());
            adapter.Fill(tblSTORE_StoreSerials);

            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow)tblSTORE_StoreSerials.Rows[0]).IsBox = true;
            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow)tblSTORE_StoreSerials.Rows[0]).ParentSerialNO = ParentSerialNO;
            Evrirel.GenerateSQL.UpdateDataRow(tblSTORE_StoreSerials.Rows[0], ConnectionSting);
            return true;
        }

        /// <summary>
        /// Undoes PackSerial using the connection string left in ConnectionSting. ParentSerialNO is
        /// cleared to an empty string, not to a database null. With no matching row, Rows[0] throws
        /// just as it does in PackSerial.
        /// </summary>
        public static bool UnPackSerial(string SerialNO)
        {
            Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable tblSTORE_StoreSerials = new Norvivex_StoreDataSet.tblSTORE_StoreSerialsDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_StoreSerials] WHERE [SerialNO] = @SerialNO", ConnectionSting);
            adapter.SelectCommand.Parameters.AddWithValue("@SerialNO", SerialNO.ToString());
            adapter.Fill(tblSTORE_StoreSerials);

            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow)tblSTORE_StoreSerials.Rows[0]).IsBox = false;
            ((Norvivex_StoreDataSet.tblSTORE_StoreSerialsRow)tblSTORE_StoreSerials.Rows[0]).ParentSerialNO = "";
            Evrirel.GenerateSQL.UpdateDataRow(tblSTORE_StoreSerials.Rows[0], ConnectionSting);
            return true;
        }

        /// <summary>
        /// Fills a new row in a fresh dataset and returns the command from CreateInsertCommand
        /// without touching the database. The caller executes it, for example through
        /// ExecuteTCommand.
        /// </summary>
        public static SqlCommand SaveFinancialTransacts(string tType, decimal FormID, decimal FactureNO, DateTime fDate, string CreatorName, int CPID, string CPName, decimal Debtor, decimal Creditor, string Payfor)
        {
            Norvivex_StoreDataSet store = new Norvivex_StoreDataSet();

            Norvivex_StoreDataSet.tblSTORE_FinancialTransactsRow row = (Norvivex_StoreDataSet.tblSTORE_FinancialTransactsRow)store.tblSTORE_FinancialTransacts.NewRow();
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
            // Comments is always written as an empty string.
            row.Comments = "";

            return Evrirel.GenerateSQL.CreateInsertCommand(row);
        }

        /// <summary>
        /// Adds Debtor and Creditor to the counterparty's stored totals and nets them so that at
        /// most one side stays non-zero. Returns an update command for an existing row or an insert
        /// command for a new one.
        /// </summary>
        public static SqlCommand SaveFinancialCP(int CPID, string CPName, decimal Debtor, decimal Creditor)
        {
            Norvivex_StoreDataSet store = new Norvivex_StoreDataSet();
            Norvivex_StoreDataSet.tblSTORE_FinancialCPDataTable tblFinancialCP = new Norvivex_StoreDataSet.tblSTORE_FinancialCPDataTable();
            SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [tblSTORE_FinancialCP] WHERE [CPID] = " + CPID.ToString(), ConnectionSting);
            adapter.Fill(tblFinancialCP);
            Norvivex_StoreDataSet.tblSTORE_FinancialCPRow row = null;
            // A counterparty with no stored row starts from zero totals in a new row.
            if (tblFinancialCP.Rows.Count == 0)
            {
                row = (Norvivex_StoreDataSet.tblSTORE_FinancialCPRow)store.tblSTORE_FinancialCP.NewRow();
                row.TotalCred = 0;
                row.TotalDebt = 0;
            }
            if (tblFinancialCP.Rows.Count == 1)
                row = (Norvivex_StoreDataSet.tblSTORE_FinancialCPRow)tblFinancialCP.Rows[0];

            row.CPID = CPID;
            row.CPName = CPName;
            // For example, stored TotalCred 50 and TotalDebt 0, called with Debtor 80 and Creditor
            // 0, gives 50 and 80 before netting. The first check fails, and the second leaves
            // TotalDebt 30 and TotalCred 0.
            row.TotalCred = row.TotalCred + Creditor;
            row.TotalDebt = row.TotalDebt + Debtor;
            // Equal totals, such as 40 and 40, both become 0 here.
            if (row.TotalCred >= row.TotalDebt)
            {
                row.TotalCred = row.TotalCred - row.TotalDebt;
                row.TotalDebt = 0;
            }
            // After the first branch runs, TotalDebt is 0 and TotalCred is at least 0, so the two
            // branches never both run.
            if (row.TotalCred < row.TotalDebt)
            {
                row.TotalDebt = row.TotalDebt - row.TotalCred;
                row.TotalCred = 0;
            }
            row.Comm = "";

            // A row loaded from the table is updated in place, and the newly created row is
            // inserted.
            if (tblFinancialCP.Rows.Count == 1)
                return Evrirel.GenerateSQL.CreateUpdateCommand(row);
            else if (tblFinancialCP.Rows.Count == 0)
                return Evrirel.GenerateSQL.CreateInsertCommand(row);
            else
                return new SqlCommand("null");
        }

        /// <summary>
        /// Copies tCommand's text and parameters onto command and runs it, so the caller's
        /// connection and settings on command are used. A null tCommand, or one whose text is
        /// "null", runs nothing.
        /// </summary>
        public static void ExecuteTCommand(SqlCommand command, SqlCommand tCommand)
        {

            if (tCommand == null) return;
            if (tCommand.CommandText == "null") return;
            command.CommandText = tCommand.CommandText;
            // Removes parameters left by an earlier use of the same command object.
            command.Parameters.Clear();
            foreach (SqlParameter param in tCommand.Parameters)
            {
                // Each parameter is copied into a new SqlParameter because one SqlParameter cannot
                // belong to two parameter collections at once.
                SqlParameter newParam = new SqlParameter(param.ParameterName, param.SqlDbType, param.Size, param.Direction,
                    param.IsNullable, param.Precision, param.Scale, param.SourceColumn, param.SourceVersion, param.Value);
                command.Parameters.Add(newParam);
            }
            command.ExecuteNonQuery();
        }

        /// <summary>
        /// Finds a row in tableName by fieldName1 and fieldName2 and returns its second column as a
        /// decimal. Any exception, including no matching row or a failed conversion, leaves the
        /// result at -100.
        /// </summary>
        public static decimal GetCPID(string filter, string fieldName1, string fieldName2, string tableName, string connectionString)
        {
            decimal result = -100;
            try
            {
                // Without the separator, the whole filter must equal fieldName1 and fieldName2
                // must hold an empty string.
                if (!filter.Contains(" ، "))
                {
                    DataTable QuarantineTable = new DataTable(tableName);
                    var da = new SqlDataAdapter("SELECT * FROM [" + tableName + "] WHERE ([" + fieldName1 + "] = @Value1 AND [" + fieldName2 + "] = '')",
                        connectionString);
                    da.SelectCommand.Parameters.AddWithValue("@Value1", filter);
                    da.Fill(QuarantineTable);
                    // ItemArray[1] is the second column by position, so the column order of the
                    // table decides which value is returned.
                    result = System.Convert.ToDecimal(QuarantineTable.Rows[0].ItemArray[1]);
                }
                else
                {
                    string Quarantine1 = filter;
                    string Quarantine2 = filter;

                    // The separator " ، " is three characters (space, comma, space), hence the +3.
                    // For example, "North ، Depot" splits into "North" and "Depot". IndexOf finds
                    // the first separator, so any later separator stays in the second part.
                    Quarantine1 = Quarantine1.Remove(Quarantine1.IndexOf(" ، "));
                    Quarantine2 = Quarantine2.Substring(Quarantine2.IndexOf(" ، ") + 3);

                    DataTable QuarantineTable = new DataTable(tableName);

                    var da = new SqlDataAdapter("SELECT * FROM [" + tableName + "] WHERE ([" + fieldName1 + "] = @Value1 AND [" + fieldName2 + "] = @Value2)",
                        connectionString);
                    da.SelectCommand.Parameters.AddWithValue("@Value1", Quarantine1);
                    da.SelectCommand.Parameters.AddWithValue("@Value2", Quarantine2);
                    da.Fill(QuarantineTable);

                    result = System.Convert.ToDecimal(QuarantineTable.Rows[0].ItemArray[1]);

                }
            }
            catch { }
            return result;
        }

        /// <summary>
        /// Resolves qName to a person id that appears as iPId in tblIMS_Quarantine. It then
        /// resolves cpName among the persons listed as iCPId for that id. If either step throws,
        /// the method returns -100, even when the first step succeeded.
        /// </summary>
        public static decimal GetCPIDQ(string cpName, string qName)
        {
            decimal result = -100;
            decimal result2 = -100;
            try
            {
                if (qName.Contains(" ، ") == false)
                {
                    DataTable Quarantine = new DataTable();

                    var da = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = '')" +
                       " AND ([iId] IN (SELECT [iPId] FROM [tblIMS_Quarantine]))", ConnectionSting);
                    da.SelectCommand.Parameters.AddWithValue("@Name", qName);
                    da.Fill(Quarantine);
                    result2 = System.Convert.ToDecimal(Quarantine.Rows[0].ItemArray[1]);
                }
                else
                {
                    string Quarantine1 = qName;
                    string Quarantine2 = qName;

                    Quarantine1 = Quarantine1.Remove(Quarantine1.IndexOf(" ، "));
                    Quarantine2 = Quarantine2.Substring(Quarantine2.IndexOf(" ، ") + 3);

                    DataTable Quarantine = new DataTable();

                    var da = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = @PFName)" +
                        " AND ([iId] IN (SELECT [iPId] FROM [tblIMS_Quarantine]))", ConnectionSting);
                    da.SelectCommand.Parameters.AddWithValue("@Name", Quarantine1);
                    da.SelectCommand.Parameters.AddWithValue("@PFName", Quarantine2);
                    da.Fill(Quarantine);
                    result2 = System.Convert.ToDecimal(Quarantine.Rows[0].ItemArray[1]);

                }

                // The literal "GetRequesterID" passed as cpName returns the first id without
                // running the second lookup.
                if (cpName == "GetRequesterID")
                    return result2;

                if (cpName.Contains(" ، ") == false)
                {
                    DataTable Quarantine = new DataTable();

                    // The inner select limits matches to persons linked to the id found in the
                    // first step.
                    var da = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = '')" +
                        " AND ([iId] IN (SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE [iPId] = " + result2.ToString() + "))", ConnectionSting);
                    da.SelectCommand.Parameters.AddWithValue("@Name", cpName);
                    da.Fill(Quarantine);
                    result = System.Convert.ToDecimal(Quarantine.Rows[0].ItemArray[1]);
                }
                else
                {
                    string Quarantine1 = cpName;
                    string Quarantine2 = cpName;

                    Quarantine1 = Quarantine1.Remove(Quarantine1.IndexOf(" ، "));
                    Quarantine2 = Quarantine2.Substring(Quarantine2.IndexOf(" ، ") + 3);

                    DataTable Quarantine = new DataTable();

                    var da = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([chName] = @Name AND [chPFName] = @PFName)" +
                        " AND ([iId] IN (SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE [iPId] = " + result2.ToString() + "))", ConnectionSting);
                    da.SelectCommand.Parameters.AddWithValue("@Name", Quarantine1);
                    da.SelectCommand.Parameters.AddWithValue("@PFName", Quarantine2);
                    da.Fill(Quarantine);
                    result = System.Convert.ToDecimal(Quarantine.Rows[0].ItemArray[1]);
                }

            }
            catch { }
            return result;
        }
    }
}
