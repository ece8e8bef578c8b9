/*
 * Copies the schema of the SQL Server databases reachable through a connection string into rows of
 * the TelsaFrameWork table, after checking the caller's user id and password. MainFunc opens the
 * log and builds the framework manager. Once the user is accepted, it first ensures the
 * ReadExistedDatabase group row, then walks every database, table and column read through the SMO
 * server object. Each database, table and column becomes a row linked to its parent by a master
 * pointer, with property rows tagged by fixed pointer ids for the column's type, length, identity,
 * key, nullability, default and foreign key. Foreign keys are written last for each database,
 * because they attach to column property rows written before them. All methods share the
 * connection string, the log and the framework manager that MainFunc sets up, so MainFunc must run
 * before any of them.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;

namespace Telsa3ReadExistedDB
{
    /// <summary>
    /// Holds the state of one run; every private method uses the log and framework manager created
    /// by MainFunc, so they only work when reached through it.
    /// </summary>
    public class MainClass
    {
        /// <summary>
        /// Name given to the group row that InsertReadExistedDatabaseGroup adds when its lookup
        /// returns no rows.
        /// </summary>
        private const string m_cReadExistedDatabase = "ReadExistedDatabase";

        /// <summary>
        /// The same connection string feeds the framework manager, the direct FillDataSet queries
        /// and the SMO server object, so all reads and writes go to one server.
        /// </summary>
        private string m_strConnection;

        private string m_strPassword;

        private int m_iUserID;

        /// <summary>
        /// Created at the start of MainFunc and closed at its end; every method writes its status
        /// and error messages here.
        /// </summary>
        private MSILog.clsLog m_LogFile;

        /// <summary>
        /// Performs every insert into TelsaFrameWork, plus the user check and the row lookup used
        /// when writing foreign keys.
        /// </summary>
        private DraleDor.clsTelsaFramWork m_DBMng;

        /// <summary>
        /// Set by ReadDatabase; its m_arrDBs list drives the whole schema walk.
        /// </summary>
        private BRADATEC.clsServerSMO m_Server;

        /// <summary>
        /// Entry point: logs progress, checks the user, runs the group insert and then the schema
        /// read, and finally closes the log.
        /// </summary>
        public void MainFunc(string strConnection, int iUserID, string strPassword)
        {
            this.m_LogFile = new MSILog.clsLog("Telsa3ReadExistedDB", false, 0);
            this.m_LogFile.AddReportLog("Start...", 1, 3);
            // Receives the message text that CheckUser returns through its ref parameter.
            string empty = "";
            this.m_LogFile.AddReportLog("Call Main", 1, 3);
            this.m_strConnection = strConnection;
            this.m_LogFile.AddReportLog("Connection string : [hidden]", 1, 3);
            this.m_strPassword = strPassword;
            this.m_iUserID = iUserID;
            this.m_DBMng = new DraleDor.clsTelsaFramWork(this.m_strConnection);
            // Starts false, so the user is rejected unless the branch below sets it.
            bool bUserValid = false;
            // A user id of zero is accepted without calling CheckUser; any other id needs
            // CheckUser to set bUserValid through its ref parameter.
            if (iUserID == 0)
            {
                bUserValid = true;
            }
            else
            {
                this.m_DBMng.CheckUser(this.m_iUserID, this.m_strPassword, ref bUserValid, ref empty);
            }
            if (!bUserValid)
            {
                this.m_LogFile.AddReportLog("User is incorrected.", 1, 3);
            }
            else
            {
                this.m_LogFile.AddReportLog("User is corrected.", 1, 3);
                // The group row is handled before the schema walk; both run only for an accepted
                // user, otherwise nothing is written and only the rejection is logged.
                this.InsertReadExistedDatabaseGroup();
                this.ReadDatabase();
            }
            this.m_LogFile.AddReportLog("Finish...", 1, 3);
            this.m_LogFile.Close();
        }

        /// <summary>
        /// Adds the ReadExistedDatabase group row once. A failed query logs the error, an empty
        /// result inserts the row, and a found row only logs that the group exists. Exceptions are
        /// caught and logged, so MainFunc still goes on to the schema read.
        /// </summary>
        private void InsertReadExistedDatabaseGroup()
        {
            try
            {
                string empty = "";
                DataSet dataSet = new DataSet();
                // FillDataSet returns false on failure and puts the error text in empty, which is
                // then written to the exception log.
                if (!BRADATEC.clsGeneralTools.FillDataSet(this.m_strConnection, "Select * From TelsaFrameWork Where TF_Id=''", ref dataSet, ref empty, ""))
                {
                    this.m_LogFile.AddExceptionLog(empty, 1, 3);
                }
                else if (dataSet.Tables[0].Rows.Count == 0)
                {
                    // The group row is named by the constant and gets order 2 and the current time
                    // as text.
                    DraleDor.clsTelsaFramWork.clsRow clsRow = new DraleDor.clsTelsaFramWork.clsRow("", m_cReadExistedDatabase, "", "", "", 2, false, true, DateAndTime.Now.ToString());
                    if (this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", clsRow, ref empty))
                    {
                        this.m_LogFile.AddReportLog("Add ReadExistedDatabase Group To TelsaFrameWork", 1, 3);
                    }
                    else
                    {
                        this.m_LogFile.AddReportLog("EX : " + empty, 1, 3);
                    }
                }
                else
                {
                    this.m_LogFile.AddReportLog("ReadExistedDatabase Group exist in TelsaFrameWork", 1, 3);
                }
            }
            catch (Exception ex)
            {
                this.m_LogFile.AddExceptionLog(ex.Message, 1, 3);
            }
        }

        /// <summary>
        /// Walks databases, then their tables, then their columns, inserting a row at each level.
        /// For each database the order is: the database row, two marker rows keyed by the database
        /// id, the table rows under the second marker, the column rows (with their property rows)
        /// under a per-table marker, and finally the foreign keys. ReadFKs must stay after the
        /// column loop, because InsertFk looks up the foreign-key property rows that
        /// InsertColumnProperties writes.
        /// </summary>
        private void ReadDatabase()
        {
            this.m_Server = new BRADATEC.clsServerSMO(this.m_strConnection);
            // Fills the server object; the loops below read m_arrDBs and the nested table and
            // column lists after this call.
            this.m_Server.MapSmoToThis();
            // Checked arithmetic makes an overflow in counts or orders throw instead of wrapping;
            // an empty list gives a last index of -1, so its loop body never runs.
            checked
            {
                int iLastDatabase = this.m_Server.m_arrDBs.Count - 1;
                for (int num = 0; num <= iLastDatabase; num++)
                {
                    // Orders are 1-based, so the third database in the list gets order 3. Database
                    // rows have an empty master pointer, which places them at the top level.
                    this.InsertDatabase("", this.m_Server.m_arrDBs[num], num + 1);
                    string  strGuidDatabase = this.InsertBlueDataBase(this.m_Server.m_arrDBs[num].m_strId);
                    // The returned GUID is the master pointer for every table row of this
                    // database.
                    string strGuidTable = this.InsertRedTable(this.m_Server.m_arrDBs[num].m_strId);
                    int iLastTable = this.m_Server.m_arrDBs[num].m_arrTable.Count - 1;
                    for (int num3 = 0; num3 <= iLastTable; num3++)
                    {
                        // Tables hang off the marker row, not directly off the database row; the
                        // order is the 1-based position, so num3 = 0 gives 1.
                        this.InsertTables(strGuidTable, this.m_Server.m_arrDBs[num].m_arrTable[num3], num3 + 1);
                        // Each table gets its own marker row, and that row's GUID becomes the
                        // master pointer of the table's columns.
                        string strGuidColumn = this.InsertRedColumn(this.m_Server.m_arrDBs[num].m_arrTable[num3].m_strId);
                        int iLastColumn = this.m_Server.m_arrDBs[num].m_arrTable[num3].m_arrColumn.Count - 1;
                        for (int num5 = 0; num5 <= iLastColumn; num5++)
                        {
                            this.InsertColumn(strGuidColumn, this.m_Server.m_arrDBs[num].m_arrTable[num3].m_arrColumn[num5], num5 + 1);
                        }
                    }
                    // Runs once per database after all of its columns exist, and matches
                    // referenced tables only within the same database.
                    this.ReadFKs(this.m_Server.m_arrDBs[num]);
                }
            }
        }

        /// <summary>
        /// Writes one database row with the SMO database id and name under the given master pointer
        /// and order, then logs the text the insert returns.
        /// </summary>
        private void InsertDatabase(string strMasterPointerId , BRADATEC.clsDatabase db, int iOrder)
        {
            string text = "";
            DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(db.m_strId, db.m_strName, strMasterPointerId, "", "", iOrder, false, true, DateAndTime.Now.ToString());
            this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
            this.m_LogFile.AddReportLog(text, 1, 3);
        }

        /// <summary>
        /// Creates a row with a new GUID and no name, whose master pointer is the database id and
        /// whose property pointer is a fixed id, and returns the new row's id.
        /// </summary>
        private string InsertBlueDataBase(string strDatabaseId)
        {
            string text = "";
            DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), "", strDatabaseId, "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3", "", 1, false, false, DateAndTime.Now.ToString());
            this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
            this.m_LogFile.AddReportLog(text, 1, 3);
            return row.m_strID;
        }

        /// <summary>
        /// Same shape as InsertBlueDataBase with a different fixed property pointer; ReadDatabase
        /// uses the returned id as the parent of the table rows.
        /// </summary>
        private string InsertRedTable(string strDatabaseId)
        {
            string text = "";
            DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), "", strDatabaseId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3", "", 1, false, false, DateAndTime.Now.ToString());
            this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
            this.m_LogFile.AddReportLog(text, 1, 3);
            return row.m_strID;
        }

        /// <summary>
        /// Writes one table row with the SMO table id and name under the given master pointer.
        /// </summary>
        private void InsertTables(string strMasterPointerId, BRADATEC.clsTable t, int iOrder)
        {
            string text = "";
            DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(t.m_strId, t.m_strName, strMasterPointerId, "", "", iOrder, false, true, DateAndTime.Now.ToString());
            this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
            this.m_LogFile.AddReportLog(text, 1, 3);
        }

        /// <summary>
        /// Creates the per-table marker row whose id becomes the parent of that table's column
        /// rows.
        /// </summary>
        private string InsertRedColumn(string strTableId)
        {
            string text = "";
            DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), "", strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4", "", 1, false, false, DateAndTime.Now.ToString());
            this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
            this.m_LogFile.AddReportLog(text, 1, 3);
            return row.m_strID;
        }

        /// <summary>
        /// Writes the column row and then its property rows; the property rows point at the column
        /// id, so the column row is inserted first.
        /// </summary>
        private void InsertColumn(string strMasterPointerId, BRADATEC.clsColumn c, int iOrder)
        {
            string text = "";
            DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(c.m_strId, c.m_strName, strMasterPointerId, "", "", iOrder, false, true, DateAndTime.Now.ToString());
            this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
            this.m_LogFile.AddReportLog(text, 1, 3);
            this.InsertColumnProperties(c);
        }

        /// <summary>
        /// Describes a column as a run of child rows of the column id, each tagged by a fixed
        /// property pointer and numbered by num. Order 1 is reserved for the data type row, and
        /// each later flag that applies takes the next number.
        /// </summary>
        private void InsertColumnProperties(BRADATEC.clsColumn c)
        {
            int num = 1;
            // The type name string is mapped to the SMO SqlDataType enum; a type with no case here
            // writes no type row.
            switch (BRADATEC.clsGenerateScript.ConvertStringToSqlDataType(c.m_structDataType.m_strName))
            {
                case Microsoft.SqlServer.Management.Smo.SqlDataType.BigInt:
                    this.InsertColumnProperty(c.m_strId, "9D262972-8683-4049-BB14-15DABB12879E", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Binary:
                    this.InsertColumnProperty(c.m_strId, "4C2D5817-D9B9-4CDB-B072-5C724ADFD6A3", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Bit:
                    this.InsertColumnProperty(c.m_strId, "71356EC0-E7DA-4E0D-A46E-B0C61DDCF110", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Char:
                    this.InsertColumnProperty(c.m_strId, "DFDD8AFB-A6B6-48F2-B101-5D4F515B6E0D", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Date:
                    this.InsertColumnProperty(c.m_strId, "EA2F1018-1D42-4E24-814C-B894A9F213D2", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.DateTime:
                    this.InsertColumnProperty(c.m_strId, "C464ABF3-49C1-4C5E-BC39-E25314DFAFE6", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.DateTime2:
                    this.InsertColumnProperty(c.m_strId, "A0BA9AA9-7A51-4666-88DD-F913EC94D314", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.DateTimeOffset:
                    this.InsertColumnProperty(c.m_strId, "C0809FA0-A08D-4F51-AB81-87CE1CB48781", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Decimal:
                    this.InsertColumnProperty(c.m_strId, "75B8BBAC-7A54-4C22-B146-DFAFF801605A", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Float:
                    this.InsertColumnProperty(c.m_strId, "ED2D7BEB-671E-4444-A84D-EEE571821BB6", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Geography:
                    this.InsertColumnProperty(c.m_strId, "0848585F-A692-43E2-A43A-CB49688D492B", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Geometry:
                    this.InsertColumnProperty(c.m_strId, "B50DA2CC-FC2B-48E8-A26B-6C1BA1234BDB", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.HierarchyId:
                    this.InsertColumnProperty(c.m_strId, "6B3BAAC6-D995-4E31-BE85-7C36A8F2E659", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Image:
                    this.InsertColumnProperty(c.m_strId, "A2994466-79D7-4EF5-89CE-27BDE3DB25C0", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Int:
                    this.InsertColumnProperty(c.m_strId, "544F23DA-ACD9-4819-9FAF-7791360A2209", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Money:
                    this.InsertColumnProperty(c.m_strId, "48472AC8-B278-4554-B169-64B10270DB70", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.NChar:
                    this.InsertColumnProperty(c.m_strId, "16488208-54AE-4031-A516-166F7DF69471", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.NText:
                    this.InsertColumnProperty(c.m_strId, "A92301BC-602B-4C94-844D-97B1E382DF32", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Numeric:
                    this.InsertColumnProperty(c.m_strId, "A4B3F2B1-3617-4E2A-94F4-246AA0E54CB4", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.NVarChar:
                    this.InsertColumnProperty(c.m_strId, "645D7801-6C93-4A34-AD79-A14F04BC9C39", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.NVarCharMax:
                    this.InsertColumnProperty(c.m_strId, "CBB48F49-64A8-4AAA-B82D-FF78B9F99191", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Real:
                    this.InsertColumnProperty(c.m_strId, "76FBE0D5-FC99-424C-997D-B7D99FB8B2A4", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.SmallDateTime:
                    this.InsertColumnProperty(c.m_strId, "094039AE-597C-4FA3-994C-1A17CB468643", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.SmallInt:
                    this.InsertColumnProperty(c.m_strId, "A3AF558B-6FC1-48BD-9E5F-71A1D083FEE3", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.SmallMoney:
                    this.InsertColumnProperty(c.m_strId, "1B761A97-E840-468A-AFAB-BAABF4009439", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.SysName:
                    this.InsertColumnProperty(c.m_strId, "5341EE4C-2D01-4A48-BBBB-27883BD96F9D", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Text:
                    this.InsertColumnProperty(c.m_strId, "858251BD-D088-466C-B004-3484EA2C2F29", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Time:
                    this.InsertColumnProperty(c.m_strId, "6EE4B5A1-E9D7-426E-880A-EED75960453D", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Timestamp:
                    this.InsertColumnProperty(c.m_strId, "41D53F61-8A7E-4307-9D48-88115FB4F6F3", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.TinyInt:
                    this.InsertColumnProperty(c.m_strId, "9C6EC609-492C-4D2A-B2C4-A3DE4937F433", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.UniqueIdentifier:
                    this.InsertColumnProperty(c.m_strId, "8D738734-81BF-4EA6-921D-80480130D1A2", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.VarBinary:
                    this.InsertColumnProperty(c.m_strId, "CE5F58D8-D559-4263-8E80-7E80161CE7BB", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.VarBinaryMax:
                    this.InsertColumnProperty(c.m_strId, "EDA2E07B-70F7-4EE2-903E-F5DDC1AA2040", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.VarChar:
                    this.InsertColumnProperty(c.m_strId, "2FA549F8-9C34-4F39-9D7B-1988A900CAB6", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.VarCharMax:
                    this.InsertColumnProperty(c.m_strId, "9625A5A3-A918-42D8-B15A-B495D8C7D5A9", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Variant:
                    this.InsertColumnProperty(c.m_strId, "FCB90350-20BC-45E1-B967-864BD4210F44", "", num);
                    break;

                case Microsoft.SqlServer.Management.Smo.SqlDataType.Xml:
                    this.InsertColumnProperty(c.m_strId, "79490089-CB98-4B6D-A451-FFF820EF5AD1", "", num);
                    break;
            }
            // num moves to 2 whether or not a type row was written, so the later rows keep the
            // same numbering. Example: a non-nullable nvarchar column with maximum length 50 and
            // no identity, key, default or foreign key gets the type row at 1, the length relation
            // at 2 and the not-null row at 3.
            checked
            {
                num++;
                if (c.m_structDataType.m_iMaximumLength != 0)
                {
                    // A nonzero maximum length is stored as a relation: its value, converted to
                    // text, goes in a detail row below the property row.
                    this.InsertColumnRelation(c.m_strId, "CE98FC48-7C27-48FA-81EA-C75731E50D67", Conversions.ToString(c.m_structDataType.m_iMaximumLength), num);
                    num++;
                }
                if (c.m_structIdentity.m_bIdentity)
                {
                    this.InsertColumnProperty(c.m_strId, "285F0B09-6451-48EB-A816-CE4D6F193FAE", "", num);
                    num++;
                }
                if (c.m_bPrimeryKey)
                {
                    this.InsertColumnProperty(c.m_strId, "F0D888A4-968B-4027-BF47-8C28A93B1ABD", "", num);
                    num++;
                }
                // Written only when the column is not nullable, so nullable columns have no row
                // for this property.
                if (!c.m_bNullable)
                {
                    this.InsertColumnProperty(c.m_strId, "A55203A2-FEC7-42DA-97FD-2F430B86BE9E", "", num);
                    num++;
                }
                // Default text is stored through a relation, like the length, and only when it is
                // non-empty.
                if (c.m_structDefault.m_strText.Length != 0)
                {
                    this.InsertColumnRelation(c.m_strId, "5BD79F2B-600E-463F-B3EB-C66A8417FE11", c.m_structDefault.m_strText, num);
                    num++;
                }
                // InsertFk later finds this property row by the column id and this same property
                // pointer; without it, no reference row is added for the column.
                if (c.m_bForeignKey)
                {
                    this.InsertColumnProperty(c.m_strId, "F140AA61-F803-404F-A88F-EFD6FED8E67F", "", num);
                    num++;
                }
            }
        }

        /// <summary>
        /// Inserts a single property row: a new GUID id, strData as its data, the column as master
        /// pointer, plus the given property pointer and order.
        /// </summary>
        private void InsertColumnProperty(string strMasterPointerId, string strPropertyPointerId, string strData, int iOrder)
        {
            string text = "";
            try
            {
                DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), strData, strMasterPointerId, strPropertyPointerId, "", iOrder, false, false, DateAndTime.Now.ToString());
                this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
                this.m_LogFile.AddReportLog(text, 1, 3);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Writes two rows: a property row under the column, and a detail row that holds the data,
        /// with the property row's id as its master pointer and order 1. The log receives the
        /// message text as it stands after the second insert.
        /// </summary>
        private void InsertColumnRelation(string strMasterPointerId, string strPropertyPointerId, string strDetailOfRelationData, int iOrder)
        {
            string empty = "";
            try
            {
                // Kept in a variable because the detail row below needs it as its master pointer.
                string text = BRADATEC.clsGeneralTools.CreateGuid();
                DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(text, "", strMasterPointerId, strPropertyPointerId, "", iOrder, false, false, DateAndTime.Now.ToString());
                this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref empty);
                DraleDor.clsTelsaFramWork.clsRow row2 = new DraleDor.clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), strDetailOfRelationData, text, "", "", 1, false, true, DateAndTime.Now.ToString());
                this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row2, ref empty);
                this.m_LogFile.AddReportLog(empty, 1, 3);
            }
            catch
            {
            }
        }

        /// <summary>
        /// For each table, foreign key and key column, finds the table's column with the same name,
        /// then the referenced table by name, then the referenced column by name, and calls
        /// InsertFk with the two column ids. Names are compared with binary comparison, so matching
        /// is case-sensitive.
        /// </summary>
        private void ReadFKs(BRADATEC.clsDatabase db)
        {
            checked
            {
                int iLastTable = db.m_arrTable.Count - 1;
                for (int iTable = 0; iTable <= iLastTable; iTable++)
                {
                    int iLastForeignKey = db.m_arrTable[iTable].m_arrstructForeignKey.Count - 1;
                    for (int iForeignKey = 0; iForeignKey <= iLastForeignKey; iForeignKey++)
                    {
                        int iLastFkColumn = db.m_arrTable[iTable].m_arrstructForeignKey[iForeignKey].m_arrColumn.Count - 1;
                        for (int iFkColumn = 0; iFkColumn <= iLastFkColumn; iFkColumn++)
                        {
                            int iLastColumn = db.m_arrTable[iTable].m_arrColumn.Count - 1;
                            for (int iColumn = 0; iColumn <= iLastColumn; iColumn++)
                            {
                                if (Operators.CompareString(db.m_arrTable[iTable].m_arrstructForeignKey[iForeignKey].m_arrColumn[iFkColumn].m_strName, db.m_arrTable[iTable].m_arrColumn[iColumn].m_strName, false) == 0)
                                {
                                    int iLastRefTable = db.m_arrTable.Count - 1;
                                    for (int iRefTable = 0; iRefTable <= iLastRefTable; iRefTable++)
                                    {
                                        if (Operators.CompareString(db.m_arrTable[iTable].m_arrstructForeignKey[iForeignKey].m_strRefrencedTable, db.m_arrTable[iRefTable].m_strName, false) == 0)
                                        {
                                            int iLastRefColumn = db.m_arrTable[iRefTable].m_arrColumn.Count - 1;
                                            for (int iRefColumn = 0; iRefColumn <= iLastRefColumn; iRefColumn++)
                                            {
                                                if (Operators.CompareString(db.m_arrTable[iTable].m_arrstructForeignKey[iForeignKey].m_arrColumn[iFkColumn].m_strRefColumn, db.m_arrTable[iRefTable].m_arrColumn[iRefColumn].m_strName, false) == 0)
                                                {
                                                    this.InsertFk(db.m_arrTable[iTable].m_arrColumn[iColumn].m_strId, db.m_arrTable[iRefTable].m_arrColumn[iRefColumn].m_strId);
                                                    // Stops at the first referenced column with the
                                                    // matching name.
                                                    break;
                                                }
                                            }
                                            // Stops at the first table with the referenced name,
                                            // whether or not a matching column was found in it.
                                            break;
                                        }
                                    }
                                    // Only the first column with the key column's name is used;
                                    // the scan then moves on to the next key column.
                                    break;
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds a reference row under the foreign-key property row of the local column; the row's
        /// fifth constructor argument carries the referenced column id, and its order is 0.
        /// </summary>
        private void InsertFk(string strMasterColumnId, string strRefrenceColumnId)
        {
            string text = "";
            DataSet dataSet = new DataSet();
            // Doubles single quotes so the id stays inside the SQL string literal; null becomes an
            // empty string.
            string strSafeMasterColumnId = (strMasterColumnId ?? "").Replace("'", "''");
            // Looks up the foreign-key property row that InsertColumnProperties wrote for this
            // column.
            if (!BRADATEC.clsGeneralTools.FillDataSet(this.m_strConnection, " select TF_Id from TelsaFrameWork where MasterPointer='" + strSafeMasterColumnId + "' and PropertyPointer='F140AA61-F803-404F-A88F-EFD6FED8E67F'", ref dataSet, ref text, ""))
            {
                this.m_LogFile.AddExceptionLog(text, 1, 3);
            }
            else
            {
                try
                {
                    // A row is added only when exactly one property row is found; zero or several
                    // matches add nothing and log nothing.
                    if (dataSet.Tables[0].Rows.Count == 1)
                    {
                        DraleDor.clsTelsaFramWork.clsRow clsRow = new DraleDor.clsTelsaFramWork.clsRow();
                        // The found row is reloaded through the framework manager, and its id
                        // becomes the master pointer of the new reference row.
                        clsRow = this.m_DBMng.GetRow("TelsaFrameWork", dataSet.Tables[0].Rows[0]["TF_Id"].ToString(), ref text);
                        DraleDor.clsTelsaFramWork.clsRow row = new DraleDor.clsTelsaFramWork.clsRow(BRADATEC.clsGeneralTools.CreateGuid(), "", clsRow.m_strID, "", strRefrenceColumnId, 0, false, true, DateAndTime.Now.ToString());
                        this.m_DBMng.InsertIntoTelsaFrameWork("TelsaFrameWork", row, ref text);
                        this.m_LogFile.AddReportLog(text, 1, 3);
                    }
                }
                catch (Exception ex)
                {
                    this.m_LogFile.AddExceptionLog(ex.Message, 1, 3);
                }
            }
        }
    }
}
