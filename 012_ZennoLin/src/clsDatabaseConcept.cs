/*
 * Builds an in-memory model of databases, their tables and their columns, including keys, data
 * types, identity, defaults and maximum lengths, by querying two components opened on the same
 * connection string. One component answers relation queries, each described by a single
 * sTelsaFrameWorkInputs in the shared m_arrTFInput list. The other reads one row per id from a
 * named table to get an id and a display name. Reading runs top-down: ReadAllDatabases calls
 * ReadDatabase, then ReadAllTables, ReadTable, ReadColumns and ReadColumnProperties, each level
 * filling the objects of the level above. Every query clears the shared input list and adds
 * exactly one input just before calling MainFunc, so calls on one instance must not overlap.
 */
using System;
using System.Collections.Generic;
using DraleDor;
using BRADATEC;
using System.Collections.ObjectModel;

namespace ZennoLin
{
    /// <summary>
    /// Turns relation data stored under fixed identifiers into clsDatabase, clsTable and clsColumn
    /// objects. The Read methods are the entry points; the private Get methods wrap the same
    /// queries those methods build inline.
    /// </summary>
    public class clsDatabaseConcept
    {
        /// <summary>
        /// Answers the relation queries: MainFunc takes the input list and returns the matching
        /// rows, whose m_strId and m_strData the Read methods use.
        /// </summary>
        private MainClass m_TFMng;
        /// <summary>
        /// Used only through GetRow, to fetch the id and name of one database or table row from the
        /// table the caller names.
        /// </summary>
        private clsTelsaFramWork m_DBMng;
        /// <summary>
        /// Single reusable query buffer shared by every method. Each query clears it first, so
        /// MainFunc always sees just the one input added for that query, and nested calls can reuse
        /// it once the outer result list has been returned.
        /// </summary>
        private Collection<sTelsaFrameWorkInputs> m_arrTFInput = new Collection<sTelsaFrameWorkInputs>();

        /// <summary>
        /// Both components get the same connection string, so relation queries and row reads go to
        /// the same store.
        /// </summary>
        public clsDatabaseConcept(string strConnectionString)
        {
            m_DBMng = new clsTelsaFramWork(strConnectionString);
            m_TFMng = new MainClass(strConnectionString);
        }
        /// <summary>
        /// Runs when the garbage collector finalizes the instance, so the relation component is
        /// closed only at that point; the null check covers a constructor that threw before
        /// assigning it.
        /// </summary>
        ~clsDatabaseConcept()
        {
            if (m_TFMng != null)
                m_TFMng.Close();
        }
        /// <summary>
        /// WITH_PROPERTY query with an empty second id; it returns the same rows ReadAllDatabases
        /// iterates over.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllDatabases()
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.WITH_PROPERTY, "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3", ""));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }
        /// <summary>
        /// IN_RELATION_AS_DETAIL query on one fixed identifier, with no owner id given.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllTables()
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IN_RELATION_AS_DETAIL, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3", ""));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }
        /// <summary>
        /// Same DETAIL_OF_PROPERTYRELATION_OF query that ReadAllTables sends, with the given id as
        /// the owner and the fixed relation identifier as the second id.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllTablesInThisDataBase(string strDatabaseId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, strDatabaseId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }
        /// <summary>
        /// IN_RELATION_AS_DETAIL query on the fixed identifier that ReadColumns and the foreign-key
        /// lookup also use.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllColumns()
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.IN_RELATION_AS_DETAIL, "5C49E033-53AE-4A9B-8751-A6709846E2F4", ""));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }
        /// <summary>
        /// Same query ReadColumns sends for one table id.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllColumnsInThisTable(string strTableId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            return m_TFMng.MainFunc(m_arrTFInput, null);
        }

        /// <summary>
        /// Returns one clsDatabase per row of the WITH_PROPERTY query, each fully filled down to
        /// column properties. strTableName is passed on unchanged to every GetRow call at each
        /// level. If anything throws, the exception is swallowed and the databases built so far are
        /// returned, so a failure partway through yields a shorter list rather than an error.
        /// </summary>
        public List<clsDatabase> ReadAllDatabases(string strTableName)
        {
            List<clsDatabase> arrDatabases = new List<clsDatabase>();
            try
            {
                m_arrTFInput.Clear();
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.WITH_PROPERTY, "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3", ""));
                List<clsSharedColumnTelsaFrameWork_CacheRow> arrDatabase = m_TFMng.MainFunc(m_arrTFInput, null);
                try
                {
                    // The list of ids is fetched in full before the loop, so the nested Read calls
                    // can clear and reuse m_arrTFInput without disturbing the iteration.
                    for (int iCount = 0; iCount < arrDatabase.Count; iCount++)
                    {
                        arrDatabases.Add(ReadDatabase(strTableName, arrDatabase[iCount].m_strId));
                    }
                }
                catch
                {
                }
            }
            catch
            {
            }
            // Empty when the query returned no rows or failed before the first database was added.
            return arrDatabases;
        }
        /// <summary>
        /// Reads the database's own row by id for its id and name, then loads all its tables. The
        /// message returned through strMsg is not examined here.
        /// </summary>
        public clsDatabase ReadDatabase(string strTableName, string strDatabaseId)
        {
            string strMsg = "";
            clsTelsaFramWork.clsRow r = new clsTelsaFramWork.clsRow();
            // GetRow takes the table name and the database id; the returned row supplies m_strID
            // and m_strData.
            r = m_DBMng.GetRow(strTableName, strDatabaseId, ref strMsg);
            clsDatabase c = new clsDatabase();
            c.m_strId = r.m_strID;
            c.m_strName = r.m_strData;
            // Loads the tables next, which in turn loads every column and its properties, so one
            // call walks the whole subtree of the database.
            c.m_arrTable = ReadAllTables(strTableName, strDatabaseId);
            return c;
        }
        /// <summary>
        /// Finds the tables related to the given database through DETAIL_OF_PROPERTYRELATION_OF,
        /// then builds each one with ReadTable. Errors are swallowed, and the tables added before
        /// the failure are returned.
        /// </summary>
        public Collection<clsTable> ReadAllTables(string strTableName, string strDatabaseId)
        {
            Collection<clsTable> arrTable = new Collection<clsTable>();
            try
            {
                m_arrTFInput.Clear();
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, strDatabaseId, "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3"));
                List<clsSharedColumnTelsaFrameWork_CacheRow> arrTables = m_TFMng.MainFunc(m_arrTFInput, null);
                try
                {
                    // A table whose ReadTable throws is not added, and the loop stops there; for
                    // example, a failure on the third of five rows returns two tables.
                    for (int iCount = 0; iCount < arrTables.Count; iCount++)
                    {
                        clsTable t = new clsTable();
                        // The clsTable created on the line above is replaced by the one ReadTable
                        // returns.
                        t = ReadTable(strTableName, arrTables[iCount].m_strId);
                        arrTable.Add(t);
                    }
                }
                catch
                {
                }
            }
            catch
            {
            }
            // Never null; it is empty if the database has no related tables or the first read
            // failed.
            return arrTable;
        }
        /// <summary>
        /// Gets the table's id and name from its row through GetRow, then fills its columns and
        /// foreign keys through ReadColumns.
        /// </summary>
        public clsTable ReadTable(string strTableName, string strTableId)
        {
            string strMsg = "";
            clsTelsaFramWork.clsRow r = new clsTelsaFramWork.clsRow();
            r = m_DBMng.GetRow(strTableName, strTableId, ref strMsg);
            clsTable t = new clsTable();
            t.m_strId = r.m_strID;
            t.m_strName = r.m_strData;
            // Passed by ref, so columns and foreign keys that ReadColumns adds land on the object
            // returned below.
            ReadColumns(ref t);
            return t;
        }
        /// <summary>
        /// Adds one clsColumn to t.m_arrColumn for each row related to the table id, taking the
        /// column id and name straight from the query row rather than from GetRow.
        /// </summary>
        public void ReadColumns(ref clsTable t)
        {
            try
            {
                m_arrTFInput.Clear();
                // The owner is the table id, and the second id is the fixed identifier the
                // relation query filters on.
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, t.m_strId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
                List<clsSharedColumnTelsaFrameWork_CacheRow> arrColumns = m_TFMng.MainFunc(m_arrTFInput, null);
                try
                {
                    // The result list is already in hand, so ReadColumnProperties can reuse
                    // m_arrTFInput inside this loop.
                    for (int iCount = 0; iCount < arrColumns.Count; iCount++)
                    {
                        clsColumn c = new clsColumn();
                        c.m_strId = arrColumns[iCount].m_strId;
                        c.m_strName = arrColumns[iCount].m_strData;
                        // Runs before the column is added, so if it throws, the column is left out
                        // and the remaining rows are skipped.
                        ReadColumnProperties(ref t, ref c);
                        t.m_arrColumn.Add(c);
                    }
                }
                catch
                {
                }
            }
            catch
            {
            }
        }
        /// <summary>
        /// Fills c from two queries on the column id: PROPERTY_OF rows set flags, the data type
        /// name and identity, and RELATION_OF_AS_MASTER rows lead to default text, maximum length
        /// and foreign keys. Foreign keys are added to t, which is why the table is passed too. The
        /// first two queries run outside the try, so their failures reach the caller.
        /// </summary>
        public void ReadColumnProperties(ref clsTable t, ref clsColumn c)
        {
            //****PROPERTY OF
            m_arrTFInput.Clear();
            // Both result lists are fetched up front; the loops below send further queries and
            // clear m_arrTFInput again.
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.PROPERTY_OF, c.m_strId, ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> arrColumns = m_TFMng.MainFunc(m_arrTFInput, null);
            //****PROPERTYRELATION OF as master
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.RELATION_OF_AS_MASTER, c.m_strId, ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> arrPropertyRelationMaster = m_TFMng.MainFunc(m_arrTFInput, null);
            // Any exception from here on is swallowed, leaving c with whatever was set before it.
            try
            {
                // Each PROPERTY_OF row is matched against fixed identifiers. Both sides are
                // upper-cased, so the match ignores case, and a row matching none of them is
                // ignored.
                for (int iCount = 0; iCount < arrColumns.Count; iCount++)
                {
                    // Each branch sets only its own field, so several rows can combine; for
                    // example, one row can set the primary-key flag and another the data type
                    // name.
                    if (arrColumns[iCount].m_strId.ToUpper() == "F0D888A4-968B-4027-BF47-8C28A93B1ABD".ToUpper())
                    {
                        c.m_bPrimeryKey = true;
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "A55203A2-FEC7-42DA-97FD-2F430B86BE9E".ToUpper())
                    {
                        // Only ever set to false here; a column with no matching row keeps
                        // whatever value clsColumn gives it.
                        c.m_bNullable = false;
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "9D262972-8683-4049-BB14-15DABB12879E".ToUpper())
                    {
                        // The data type branches all write the same field, so if several match,
                        // the row latest in the list wins. The name comes from clsGenerateScript
                        // converting the matching SMO SqlDataType.
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.BigInt);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "4C2D5817-D9B9-4CDB-B072-5C724ADFD6A3".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Binary);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "71356EC0-E7DA-4E0D-A46E-B0C61DDCF110".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Bit);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "DFDD8AFB-A6B6-48F2-B101-5D4F515B6E0D".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Char);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "EA2F1018-1D42-4E24-814C-B894A9F213D2".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Date);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "C464ABF3-49C1-4C5E-BC39-E25314DFAFE6".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.DateTime);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "A0BA9AA9-7A51-4666-88DD-F913EC94D314".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.DateTime2);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "C0809FA0-A08D-4F51-AB81-87CE1CB48781".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.DateTimeOffset);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "75B8BBAC-7A54-4C22-B146-DFAFF801605A".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Decimal);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "ED2D7BEB-671E-4444-A84D-EEE571821BB6".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Float);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "0848585F-A692-43E2-A43A-CB49688D492B".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Geography);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "B50DA2CC-FC2B-48E8-A26B-6C1BA1234BDB".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Geometry);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "6B3BAAC6-D995-4E31-BE85-7C36A8F2E659".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.HierarchyId);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "A2994466-79D7-4EF5-89CE-27BDE3DB25C0".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Image);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "544F23DA-ACD9-4819-9FAF-7791360A2209".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Int);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "48472AC8-B278-4554-B169-64B10270DB70".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Money);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "16488208-54AE-4031-A516-166F7DF69471".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.NChar);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "A92301BC-602B-4C94-844D-97B1E382DF32".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.NText);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "A4B3F2B1-3617-4E2A-94F4-246AA0E54CB4".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Numeric);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "645D7801-6C93-4A34-AD79-A14F04BC9C39".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.NVarChar);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "CBB48F49-64A8-4AAA-B82D-FF78B9F99191".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.NVarCharMax);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "76FBE0D5-FC99-424C-997D-B7D99FB8B2A4".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Real);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "094039AE-597C-4FA3-994C-1A17CB468643".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.SmallDateTime);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "A3AF558B-6FC1-48BD-9E5F-71A1D083FEE3".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.SmallInt);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "1B761A97-E840-468A-AFAB-BAABF4009439".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.SmallMoney);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "5341EE4C-2D01-4A48-BBBB-27883BD96F9D".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.SysName);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "858251BD-D088-466C-B004-3484EA2C2F29".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Text);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "6EE4B5A1-E9D7-426E-880A-EED75960453D".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Time);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "41D53F61-8A7E-4307-9D48-88115FB4F6F3".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Timestamp);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "9C6EC609-492C-4D2A-B2C4-A3DE4937F433".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.TinyInt);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "8D738734-81BF-4EA6-921D-80480130D1A2".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.UniqueIdentifier);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "CE5F58D8-D559-4263-8E80-7E80161CE7BB".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.VarBinary);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "EDA2E07B-70F7-4EE2-903E-F5DDC1AA2040".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.VarBinaryMax);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "2FA549F8-9C34-4F39-9D7B-1988A900CAB6".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.VarChar);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "9625A5A3-A918-42D8-B15A-B495D8C7D5A9".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.VarCharMax);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "FCB90350-20BC-45E1-B967-864BD4210F44".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Variant);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "79490089-CB98-4B6D-A451-FFF820EF5AD1".ToUpper())
                    {
                        c.m_structDataType.m_strName = clsGenerateScript.ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType.Xml);
                    }
                    else if (arrColumns[iCount].m_strId.ToUpper() == "285F0B09-6451-48EB-A816-CE4D6F193FAE".ToUpper())
                    {
                        // Identity is recorded with seed 1 and increment 1; no other seed or
                        // increment is read.
                        c.m_structIdentity.m_bIdentity = true;
                        c.m_structIdentity.m_iIdentityIncerment = 1;
                        c.m_structIdentity.m_iIdentitySeed = 1;
                    }
                }

                // Each master relation row is matched against three fixed identifiers, and each
                // match sends a follow-up DETAIL_OF_PROPERTYRELATION_OF query for this column with
                // that identifier.
                for (int iCount = 0; iCount < arrPropertyRelationMaster.Count; iCount++)
                {
                    if (arrPropertyRelationMaster[iCount].m_strId.ToUpper() == "5BD79F2B-600E-463F-B3EB-C66A8417FE11".ToUpper())
                    {
                        m_arrTFInput.Clear();
                        m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, c.m_strId, "5BD79F2B-600E-463F-B3EB-C66A8417FE11"));
                        List<clsSharedColumnTelsaFrameWork_CacheRow> arrDefaultText = m_TFMng.MainFunc(m_arrTFInput, null);
                        // Only the first result row is used, and with no rows the default stays
                        // unset.
                        if (arrDefaultText.Count > 0)
                        {
                            // The default's name is built from the table and column names; for
                            // table "Orders" and column "Status" it becomes "DF_Orders_Status".
                            c.m_structDefault.m_strName = "DF_" + t.m_strName + "_" + c.m_strName;
                            c.m_structDefault.m_strText = arrDefaultText[0].m_strData;
                        }
                    }
                    else if (arrPropertyRelationMaster[iCount].m_strId.ToUpper() == "CE98FC48-7C27-48FA-81EA-C75731E50D67".ToUpper())
                    {
                        m_arrTFInput.Clear();
                        m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, c.m_strId, "CE98FC48-7C27-48FA-81EA-C75731E50D67"));
                        List<clsSharedColumnTelsaFrameWork_CacheRow> arrMaximumText = m_TFMng.MainFunc(m_arrTFInput, null);
                        // Only the first result row is read; for example, data "50" gives a
                        // maximum length of 50.
                        if (arrMaximumText.Count > 0)
                        {
                            try
                            {
                                c.m_structDataType.m_iMaximumLength = Convert.ToInt32(arrMaximumText[0].m_strData);
                            }
                            catch
                            {
                                // Text that Convert.ToInt32 cannot parse, such as "max", or a
                                // value outside the int range, sets the length to 0.
                                c.m_structDataType.m_iMaximumLength = 0;
                            }
                        }
                    }
                    else if (arrPropertyRelationMaster[iCount].m_strId.ToUpper() == "F140AA61-F803-404F-A88F-EFD6FED8E67F".ToUpper())
                    {
                        // The flag is set as soon as the relation is present, even if the
                        // follow-up query returns no rows.
                        c.m_bForeignKey = true;
                        m_arrTFInput.Clear();
                        m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.DETAIL_OF_PROPERTYRELATION_OF, c.m_strId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));
                        List<clsSharedColumnTelsaFrameWork_CacheRow> arrForginKey = m_TFMng.MainFunc(m_arrTFInput, null);
                        // Each detail row becomes its own single-column foreign key on the table.
                        for (int iCountForeignKey = 0; iCountForeignKey < arrForginKey.Count; iCountForeignKey++)
                        {
                            m_arrTFInput.Clear();
                            // Asks for the master of the detail row through the fixed column
                            // identifier; the first returned row's data is used in the key name
                            // and as the second constructor argument.
                            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.MASTER_OF_PROPERTYRELATION_OF, arrForginKey[iCountForeignKey].m_strId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
                            List<clsSharedColumnTelsaFrameWork_CacheRow> arrFox = m_TFMng.MainFunc(m_arrTFInput, null);
                            // Pairs this column's name with the detail row's data.
                            clsTable.structForeignKey.structFKColumn fg = new clsTable.structForeignKey.structFKColumn(c.m_strName, arrForginKey[iCountForeignKey].m_strData);
                            // The key name joins the column name, the master row's data and the
                            // detail row's data with underscores; for example, "CustomerId",
                            // "Customers" and "Id" give "CustomerId_Customers_Id".
                            clsTable.structForeignKey foreignKey = new clsTable.structForeignKey(c.m_strName + "_" + arrFox[0].m_strData + "_" + arrForginKey[iCountForeignKey].m_strData, arrFox[0].m_strData);
                            foreignKey.m_arrColumn.Add(fg);
                            // Added to the table, not the column, so a table gathers foreign keys
                            // from all its columns.
                            t.m_arrstructForeignKey.Add(foreignKey);
                        }
                    }
                }
            }
            catch
            {
            }
        }
    }
    /// <summary>
    /// One query description for MainFunc: a command plus up to two ids, with an empty string
    /// standing for an unused second id.
    /// </summary>
    public class sTelsaFrameWorkInputs
    {
        /// <summary>
        /// Overwritten by the only constructor, so this initial value is never seen from outside.
        /// </summary>
        public eCommandType m_eCommand = eCommandType.MAIN_OF;
        public string m_strId1 = "";
        public string m_strId2 = "";
        /// <summary>
        /// Stores the arguments as given, with no checking; whether an empty id is allowed depends
        /// on the command.
        /// </summary>
        public sTelsaFrameWorkInputs(eCommandType eCommand, string strId1, string strId2)
        {
            m_eCommand = eCommand;
            m_strId1 = strId1;
            m_strId2 = strId2;
        }
    }
}
