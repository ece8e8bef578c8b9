/*
 * Reads and builds horizontal-table definitions in a node tree whose rows carry an id, data text,
 * a master pointer and a property pointer. Categories, tables, columns and links from
 * unlimited-command nodes are all stored as such rows. Lookups go through m_TFMng.MainFunc with a
 * single input placed in the shared m_arrInputs collection, and most of them clear the TF cache
 * first. Inserts go through m_DB.InsertIntoNorvivexFrameWork, and new children take their order
 * from GetNewChildOrder. A table needs its column relation row, created by InsertTableInTF, before
 * any column insert can use it. Insert methods run every write even after one fails and report the
 * combined outcome with &=.
 */
#region

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using BRADATEC;
using DraleDor;
using ZennoLin;

#endregion

namespace TFHorizontalTable
{
    /// <summary>
    /// One instance holds one manager and one row accessor, both opened on the same connection
    /// string. Calls on an instance must not overlap, because every query method rebuilds the same
    /// m_arrInputs collection before running it.
    /// </summary>
    internal class clsTFTools
    {
        #region Variables

        /// <summary>
        /// Runs the typed queries through MainFunc and supplies child orders. It is closed in the
        /// finalizer.
        /// </summary>
        private MainClass m_TFMng;
        /// <summary>
        /// Reads single rows by id and inserts new rows into the node tree.
        /// </summary>
        private clsNorvivexFramWork m_DB;
        /// <summary>
        /// Kept for the direct SQL in CheckTableInTF and GetIdForUnlimitedRefCommandRelation, and
        /// for each clsTFCache that ClearCache creates.
        /// </summary>
        private string m_strConnectionString = "";

        /// <summary>
        /// Shared input list for MainFunc. Each query clears it and adds exactly one input, so a
        /// nested call such as FindInRelationAsMaster inside FindAllRelation_Normal wipes it. The
        /// outer loop still works because it refills the list on every pass.
        /// </summary>
        private Collection<sNorvivexFrameWorkInputs> m_arrInputs = new Collection<sNorvivexFrameWorkInputs>();
        #endregion

        #region Constructors

        /// <summary>
        /// The same connection string goes to the manager, the row accessor and later cache
        /// objects, so all of them work on one database.
        /// </summary>
        public clsTFTools(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_TFMng = new MainClass(strConnectionString);
            m_DB = new clsNorvivexFramWork(strConnectionString);
        }
        
        /// <summary>
        /// The manager is closed only here, when the garbage collector finalizes this instance, not
        /// at any point the caller controls.
        /// </summary>
        ~clsTFTools()
        {
            m_TFMng.Close();
        }
        #endregion

        /// <summary>
        /// The error text from GetRow is discarded, so the caller only sees the returned row.
        /// </summary>
        public clsNorvivexFramWork.clsRow GetTFRow(string strId)
        {
            string strError = "";
            return m_DB.GetRow(strId, ref strError);
        }

        /// <summary>
        /// Runs a single InsertInternal_MainOfNode query for the id and keeps only the first
        /// result. The method returns null when the query yields nothing.
        /// </summary>
        public clsSharedColumnNorvivexFrameWork_CacheRow GetMainOfNode(string strId)
        {
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InsertInternal_MainOfNode, strId, ""));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> list = m_TFMng.MainFunc(m_arrInputs);

            if (list.Count == 0)
            {
                return null;
            }
            return list[0];
        }

        /// <summary>
        /// Passes the id straight to the manager without clearing the cache.
        /// </summary>
        public eColor GetColorOfNode(string strId)
        {
            return m_TFMng.GetColor(strId);
        }

        /// <summary>
        /// Uses the caller's own input collection rather than m_arrInputs, so it leaves the shared
        /// list untouched and does not clear the cache.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> ExecuteCommand(Collection<sNorvivexFrameWorkInputs> arrInput)
        {
            return m_TFMng.MainFunc(arrInput);
        }

        /// <summary>
        /// Returns the Data text of the row with this id. InsertFKColumn and
        /// InsertTableToTableRelation use it to copy a referenced node's name into a new pointer
        /// row.
        /// </summary>
        public string GetData(string strId)
        {
            string strError = "";
            var row = m_DB.GetRow(strId, ref strError);
            return row.m_strData;
        }

        /// <summary>
        /// Makes sure the fixed root node exists before a category is hung under it.
        /// InsertCategoryInTF is the only caller.
        /// </summary>
        private void CheckHorizontalTableNode()
        {
            ClearCache();
            string strError = "";
            var row = m_DB.GetRow("f74db181-432d-4e87-99c2-9749cc501a50", ref strError);
            // An empty m_strID on the returned row is how a missing id is detected here and in
            // InsertOtherTableRelationToUnlimitedCommand.
            if (row.m_strID == "")
            {
                // Creates the root with Data "HorizontalTable", no master pointer and order 4. The
                // insert result and its error text are ignored.
                m_DB.InsertIntoNorvivexFrameWork(
                    new clsNorvivexFramWork.clsRow("f74db181-432d-4e87-99c2-9749cc501a50",
                                                "HorizontalTable",
                                                "", "", "", 4, false, true, DateTime.Now.ToString()),
                                                                         ref strError);
            }
        }

        /// <summary>
        /// Finds the id of a table node by its name. Several rows may share the same Data text, so
        /// each candidate is checked against the fixed D6D43648 relation GUID, and the first one
        /// that yields results is returned. The method returns "" when no candidate qualifies.
        /// </summary>
        public string CheckTableInTF(string strTabelName)
        {
            ClearCache();
            string strError = "";

            // Check the Table node is already exist or not
            string strQuery = "select TF_Id from TelsaFrameWork where Data='" + (strTabelName ?? "").Replace("'", "''") + "'";

            // Single quotes in the name are doubled so that it stays inside the quoted SQL
            // literal; for example, it's becomes it''s. A null name becomes "".
            var dt = new DataTable();
            // If the fill fails, dt keeps no rows, the loop below never runs, and the method
            // returns "".
            clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dt, ref strError);

            // Candidates are tried in the order the query returns them. The first match wins, so
            // with duplicate names the answer depends on row order.
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                m_arrInputs.Clear();
                m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InRelationAsDetail,
                                                         "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3",
                                                            dt.Rows[i][0].ToString()));

                List<clsSharedColumnNorvivexFrameWork_CacheRow> list = m_TFMng.MainFunc(m_arrInputs);
                if (list.Count != 0)
                {
                    // Column 0 is TF_Id, the only column the query selects.
                    return dt.Rows[i][0].ToString();
                }
            }

            // "" is the not-found value that callers test for, not null.
            return "";
        }

        /// <summary>
        /// Looks up a column id by name under a table. The columns are the details of the table's
        /// 5C49E033 relation, the same property GUID that InsertTableInTF gives the column relation
        /// row.
        /// </summary>
        public string CheckColumnInTF(string strTableId, string strColumnName)
        {
            ClearCache();

            m_arrInputs.Clear();
            // strTableId is the table node, and the fixed GUID selects which relation of that
            // table to list.
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation, strTableId,
                                                      "5C49E033-53AE-4A9B-8751-A6709846E2F4"));

            List<clsSharedColumnNorvivexFrameWork_CacheRow> list = m_TFMng.MainFunc(m_arrInputs);

            for (int i = 0; i < list.Count; i++)
            {
                // Names are compared after ToUpper, so "name" matches a stored "Name". Only the
                // first match is returned.
                if (list[i].m_strData.ToUpper() == strColumnName.ToUpper())
                {
                    return list[i].m_strId;
                }
            }

            return "";
        }

        /// <summary>
        /// Returns true when the fixed D6D43648 relation, the one InsertTableToUnlimitedCommand
        /// writes under a command, gives at least one result for this command id.
        /// </summary>
        public bool HasTableRelation(string strUnlimitedCommandId)
        {
            ClearCache();

            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InRelationAsMaster,
                                                     "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3",
                                                     strUnlimitedCommandId));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> list = m_TFMng.MainFunc(m_arrInputs);

            if (list.Count == 0)
                return false;

            return true;
        }

        /// <summary>
        /// Returns the master pointer of the first column listed under the table's 5C49E033
        /// relation, which is the column relation row those columns hang under. The method returns
        /// "" when the table has no columns yet.
        /// </summary>
        public string FindColumnRelationId(string strTableId)
        {
            ClearCache();

            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation, strTableId,
                                                      "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            var list = m_TFMng.MainFunc(m_arrInputs);
            if (list.Count > 0)
            {
                var strError = "";
                // Re-reads the full row because the cache row from MainFunc is only used here for
                // its id.
                return m_DB.GetRow(list[0].m_strId, ref strError).m_strMasterPointer;
            }
            return "";
        }

        /// <summary>
        /// Walks the table's columns in returned order and returns the first one for which a
        /// WithPrperty query on the fixed F0D888A4 property finds anything. The method returns ""
        /// if none does.
        /// </summary>
        public string FindPKColumnId(string strTableId)
        {
            ClearCache();

            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation,
                                                      strTableId,
                                                      "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            var columnList = m_TFMng.MainFunc(m_arrInputs);
            for (int i = 0; i < columnList.Count(); i++)
            {
                m_arrInputs.Clear();
                // The property GUID comes first and the column id second, the same argument order
                // GetWithPropertyValue uses.
                m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.WithPrperty,
                                                         "F0D888A4-968B-4027-BF47-8C28A93B1ABD",
                                                         columnList[i].m_strId));
                var list = m_TFMng.MainFunc(m_arrInputs);
                if (list.Count != 0)
                {
                    return columnList[i].m_strId;
                }
            }

            return "";
        }

        /// <summary>
        /// Finds the column named exactly "Data", the name InsertDataColumn writes. The comparison
        /// is case-sensitive, unlike CheckColumnInTF.
        /// </summary>
        public string FindDataColumnId(string strTableId)
        {
            ClearCache();

            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation, strTableId,
                                                      "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            var list = m_TFMng.MainFunc(m_arrInputs);

            for (int i = 0; i < list.Count(); i++)
            {
                // A column stored as "data" would not match here, even though CheckColumnInTF
                // would find it.
                if (list[i].m_strData == "Data")
                {
                    return list[i].m_strId;
                }
            }

            return "";
        }
        
        /// <summary>
        /// Runs ValidData on the relation and looks among the results for the fixed 4156d18a node
        /// itself, or a real-object row whose main pointer is that node. ValidData is then run
        /// again on that row and its list is returned. The method returns an empty list, not null,
        /// when no result qualifies, and it does not clear the cache first.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindValidData(string strRelationId)
        {
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.ValidData, strRelationId, ""));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> list = m_TFMng.MainFunc(m_arrInputs);

            for (int i = 0; i < list.Count; i++)
            {
                var strError = "";
                var tfRow = m_DB.GetRow(list[i].m_strId, ref strError);
                // Both sides are lowered, so the id matches whatever case it is stored in.
                if (tfRow.m_strID.ToLower() == "4156d18a-7b77-4126-bf09-b79cfc543453".ToLower()
                    ||
                    (tfRow.m_strMainPointer.ToLower() == "4156d18a-7b77-4126-bf09-b79cfc543453".ToLower()
                    && tfRow.m_bIsRealObject)
                    )
                {
                    m_arrInputs.Clear();
                    // Reusing m_arrInputs here is fine because the method returns right after this
                    // call and the outer loop never reads the list again.
                    m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.ValidData, tfRow.m_strID, ""));
                    return m_TFMng.MainFunc(m_arrInputs);
                }
            }
            return new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
        }

        /// <summary>
        /// Lists the details of the command's d7627791 relation, the same property GUID that
        /// InsertValidDataTableRelationToUnlimitedCommand writes under the command.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindValidDataLimitedCommand(string strUnlimitedCommand)
        {
            ClearCache();

            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation, strUnlimitedCommand,
                                                      "d7627791-0afa-475f-8a13-c552bcb066ed"));
            return m_TFMng.MainFunc(m_arrInputs);
        }

        /// <summary>
        /// Collects the PropertyOfNode results of every input node into one list without
        /// duplicates. An empty input gives an empty list.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindAllProperty(
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listIds)
        {
            ClearCache();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listRelations = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();

            for (int i = 0; i < listIds.Count; i++)
            {
                m_arrInputs.Clear();
                m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.PropertyOfNode,
                                                  listIds[i].m_strId, ""));
                List<clsSharedColumnNorvivexFrameWork_CacheRow> relations = m_TFMng.MainFunc(m_arrInputs);

                clsListComparer comparer = new clsListComparer();

                // Union keeps the first occurrence of each element as judged by clsListComparer
                // and drops later duplicates. For example, [A,B] followed by [B,C] gives [A,B,C].
                listRelations = listRelations.Union(relations, comparer).ToList();
            }

            return listRelations;
        }

        /// <summary>
        /// Gathers the nodes that the given ids point to internally, removing both relation lists
        /// and every master-side relation of listRelation2. Each remaining node with the fixed
        /// 0c5d6491 property is appended to listSingleRelation, and the rest are returned.
        /// listSingleRelation must be a non-null list, and it is added to, not replaced.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindAllRelation_Normal(
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listIds,
            ref List<clsSharedColumnNorvivexFrameWork_CacheRow> listSingleRelation,
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listRelation1,
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listRelation2)
        {
            ClearCache();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> outList = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            List<clsSharedColumnNorvivexFrameWork_CacheRow> innerList = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();

            for (int i = 0; i < listIds.Count; i++)
            {
                m_arrInputs.Clear();
                m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InternalPointing,
                                                  listIds[i].m_strId, ""));
                List<clsSharedColumnNorvivexFrameWork_CacheRow> internalNodeList = m_TFMng.MainFunc(m_arrInputs);

                clsListComparer comparer = new clsListComparer();

                // Union also removes duplicates that were pointed to by more than one input id.
                innerList = innerList.Union(internalNodeList, comparer).ToList();

                // The exclusions are applied again after each input's union, so nodes added by
                // later ids are filtered as well.
                innerList = innerList.Except(listRelation1, comparer).ToList();
                innerList = innerList.Except(listRelation2, comparer).ToList();

                // FindInRelationAsMaster clears the cache and m_arrInputs on each call. That does
                // no harm, because the next outer pass rebuilds the input list before using it.
                for (int j = 0; j < listRelation2.Count; j++)
                {
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> inRelationAsMasterList = FindInRelationAsMaster(listRelation2[j].m_strId);
                    innerList = innerList.Except(inRelationAsMasterList, comparer).ToList();
                }
            }

            // Separate the singlle columns
            for (int i = 0; i < innerList.Count; i++)
            {
                m_arrInputs.Clear();
                m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.WithPrperty,
                                                         "0c5d6491-c942-4173-8856-45ade25631bd",
                                                         innerList[i].m_strId));
                List<clsSharedColumnNorvivexFrameWork_CacheRow> list2 = m_TFMng.MainFunc(m_arrInputs);
                // For example, with innerList [A,B] where only A has the property, A goes to
                // listSingleRelation and the method returns [B].
                if (list2.Count == 0)
                {
                    outList.Add(innerList[i]);
                }
                else
                {
                    listSingleRelation.Add(innerList[i]);
                }
            }

            return outList;
        }

        /// <summary>
        /// Returns the nodes the command points to internally, minus the fixed relation GUIDs
        /// listed below. Those are the relation kinds that the insert methods of this class add
        /// under a command.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindAllRelation_Type1(string strUnlimitedCommandId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> internalNodeList = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            ClearCache();
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InternalPointing,
                                                  strUnlimitedCommandId, ""));
            List<clsSharedColumnNorvivexFrameWork_CacheRow> tempList = m_TFMng.MainFunc(m_arrInputs);

            foreach(var item in tempList)
            {
                // Any node whose id equals one of these GUIDs is skipped, and every other node is
                // kept in its returned order.
                if (item.m_strId.ToLower() == "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3".ToLower()
                    || item.m_strId.ToLower() == "f86f84ff-9ced-4658-b31c-24a8aea11b65".ToLower()
                    || item.m_strId.ToLower() == "b03c1060-7e4d-4b69-9a8c-f7006d192975".ToLower()
                    || item.m_strId.ToLower() == "8bffa094-df2c-488b-9847-9586f9824f7b".ToLower()
                    || item.m_strId.ToLower() == "d7627791-0afa-475f-8a13-c552bcb066ed".ToLower()
                    || item.m_strId.ToLower() == "0efe8cf3-b4b6-4b1b-b7e5-f9ba7f71a86f"
                    || item.m_strId.ToLower() == "e982074a-54ca-4de7-b6b0-8d77bc4668bd".ToLower())
                    continue;

                internalNodeList.Add(item);
            }

            return internalNodeList;
        }

        /// <summary>
        /// The fixed GUID passed here is one of those that FindAllRelation_Type1 excludes.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindAllRelation_Type2(string strUnlimitedCommandId)
        {
            return FindDetailOfRelation(strUnlimitedCommandId, "0efe8cf3-b4b6-4b1b-b7e5-f9ba7f71a86f");
        }

        /// <summary>
        /// General form of the DetailOfRelation lookups: strId is the node and strRelationId the
        /// relation property GUID to follow.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindDetailOfRelation(string strId, string strRelationId)
        {
            ClearCache();
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation,
                                                  strId, strRelationId));
            return m_TFMng.MainFunc(m_arrInputs);
        }
        
        /// <summary>
        /// Clears the cache and runs a single InRelationAsMaster query with an empty second
        /// argument.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindInRelationAsMaster(string strRelationId)
        {
            ClearCache();
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InRelationAsMaster,
                                                  strRelationId, ""));
            return m_TFMng.MainFunc(m_arrInputs);
        }

        /// <summary>
        /// Same shape as FindInRelationAsMaster, with the InRelationAsDetail command.
        /// </summary>
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> FindInRelationAsDetail(string strRelationId)
        {
            ClearCache();
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.InRelationAsDetail,
                                                  strRelationId, ""));
            return m_TFMng.MainFunc(m_arrInputs);
        }

        /// <summary>
        /// Returns 1 when the WithPrperty query finds anything and 0 otherwise. The result is an
        /// int flag, not a count.
        /// </summary>
        public int GetWithPropertyValue(string strId, string strPropertyId)
        {
            ClearCache();
            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.WithPrperty,
                                                  strPropertyId, strId));
            var list = m_TFMng.MainFunc(m_arrInputs);
            if (list.Count == 0)
                return 0;
            return 1;
        }

        /// <summary>
        /// Returns the first detail of the given relation, or null when there are none.
        /// </summary>
        public clsSharedColumnNorvivexFrameWork_CacheRow GetWithSingleRelation(string strId, string strRelationId)
        {
            ClearCache();

            m_arrInputs.Clear();
            m_arrInputs.Add(new sNorvivexFrameWorkInputs(eCommandType.DetailOfRelation,
                                                      strId, strRelationId));
            var list = m_TFMng.MainFunc(m_arrInputs);
            if (list.Count > 0)
            {
                return list[0];
            }
            return null;
        }

        /// <summary>
        /// Adds a category under the fixed root node, which CheckHorizontalTableNode creates first
        /// if needed.
        /// </summary>
        public bool InsertCategoryInTF(string strId, string strName)
        {
            string strError = "";
            bool b = true;
            // Check and Create HorizontalTable Node
            CheckHorizontalTableNode();
            // Must run after the root check, so the root exists when its next child order is
            // computed.
            int iNewOrder = m_TFMng.GetNewChildOrder("f74db181-432d-4e87-99c2-9749cc501a50");
            // A category row has its first flag set to true, unlike the table and column rows.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strId,
                                                  strName,
                                                  "f74db181-432d-4e87-99c2-9749cc501a50",
                                                  "", "", iNewOrder, true, true,
                                                  DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Writes four rows: the table under its category, the column relation row, a UI relation
        /// row and the UI name row beneath it. strColumnRelationId is supplied by the caller, and
        /// later column inserts hang under it.
        /// </summary>
        public bool InsertTableInTF(string strCategoryId, string strTableId, string strTableName, string strTableNameUI,
                                    string strColumnRelationId)
        {
            bool b = true;
            string strError = "";
            // The table is ordered among its category's existing children.
            int iNewOrder = m_TFMng.GetNewChildOrder(strCategoryId);
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strTableId,
                                                                  strTableName,
                                                                  strCategoryId,
                                                                  "", "", iNewOrder, false, true,
                                                                  DateTime.Now.ToString()), ref strError);

            // The column relation row has no data, sits under the table with the fixed 5C49E033
            // property at order 1, and is what CheckColumnInTF and FindColumnRelationId query
            // through.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strColumnRelationId,
                                                                           "",
                                                                           strTableId,
                                                                           "5C49E033-53AE-4A9B-8751-A6709846E2F4",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            string strUIRelationId = clsGeneralTools.CreateGuid();
            // The UI relation row takes order 2 under the table, after the column relation row at
            // order 1.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strUIRelationId,
                                                                           "",
                                                                           strTableId,
                                                                           "e982074a-54ca-4de7-b6b0-8d77bc4668bd",
                                                                           "", 2, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            // The display name is stored as the data of a child of the UI relation, not on the
            // table row itself.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           strTableNameUI,
                                                                           strUIRelationId,
                                                                           "",
                                                                           "", 1, false, true,
                                                                           DateTime.Now.ToString()), ref strError);
            // Because &= always evaluates its right side, all four inserts run even if one fails,
            // and the result is false if any of them failed.
            return b;
        }

        /// <summary>
        /// Creates the key column named "TF_Id" under the column relation at order 1, and returns
        /// its new id through strPKColumnId.
        /// </summary>
        public bool InsertPKColumn(string strColumnRelationId, ref string strPKColumnId)
        {
            string strError = "";

            // The id is assigned before the insert, so the caller gets a value even when the
            // insert fails.
            strPKColumnId = clsGeneralTools.CreateGuid();
            // The fixed 3f7f284b GUID goes in the fifth argument, not the property pointer slot
            // used by the other column kinds.
            return
                m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strPKColumnId, "TF_Id",
                                                                         strColumnRelationId,
                                                                         "",
                                                                         "3f7f284b-2ac7-4356-b87d-d826a65e613d", 1,
                                                                         false, true, DateTime.Now.ToString()),
                                                                         ref strError);
        }

        /// <summary>
        /// Adds the columns after the key: TelsaFrameWorkId at fixed order 2, then Data and
        /// Order. The last two take their order from GetNewChildOrder, so they follow whatever is
        /// already under the column relation.
        /// </summary>
        public bool InsertFirst3Column(string strColumnRelationId, ref string strDataColumnId)
        {
            bool b = true;
            string strError = "";

            string strColumn1Relation = clsGeneralTools.CreateGuid();
            // Fixed order 2 puts this column right after the key column, which InsertPKColumn
            // writes at order 1.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strColumn1Relation,
                                                                           clsMain.m_cColName1,
                                                                           strColumnRelationId, "", "", 2, false, true,
                                                                           DateTime.Now.ToString()), ref strError);

            // Marks the TelsaFrameWorkId column with the same fixed property that
            // InsertFKColumn uses for foreign keys.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strColumn1Relation,
                                                                           "8D738734-81BF-4EA6-921D-80480130D1A2",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            // The new Data column's id comes back to the caller through strDataColumnId.
            b &= InsertDataColumn(strColumnRelationId, ref strDataColumnId);

            // Runs after the Data column so it takes the next order under the column relation.
            b &= InsertOrderColumn(strColumnRelationId);

            return b;
        }

        /// <summary>
        /// Writes the "Data" column row and its CBB48F49 property row. The new id is returned
        /// through strDataColumnId.
        /// </summary>
        public bool InsertDataColumn(string strColumnRelationId, ref string strDataColumnId)
        {
            bool b = true;
            string strError = "";

            // The order is computed once, before either insert; the property row below uses its
            // own fixed order 1.
            int iNewOrder = m_TFMng.GetNewChildOrder(strColumnRelationId);

            strDataColumnId = clsGeneralTools.CreateGuid();
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strDataColumnId,
                                                                           "Data",
                                                                           strColumnRelationId, "", "", iNewOrder,
                                                                           false, true, DateTime.Now.ToString()),
                                                                           ref strError);

            // The property row hangs under the new column and carries no data.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strDataColumnId,
                                                                           "CBB48F49-64A8-4AAA-B82D-FF78B9F99191",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Same two-row layout as InsertDataColumn, with the name "Order" and the fixed 544F23DA
        /// property. No id is returned.
        /// </summary>
        public bool InsertOrderColumn(string strColumnRelationId)
        {
            bool b = true;
            string strError = "";

            int iNewOrder = m_TFMng.GetNewChildOrder(strColumnRelationId);
            string strOrderColumnId = clsGeneralTools.CreateGuid();
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strOrderColumnId,
                                                                           "Order",
                                                                           strColumnRelationId, "", "", iNewOrder,
                                                                           false, true, DateTime.Now.ToString()),
                                                                           ref strError);

            // The property row carries the fixed 544F23DA GUID and sits under the new Order column
            // at order 1.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strOrderColumnId,
                                                                           "544F23DA-ACD9-4819-9FAF-7791360A2209"
                                                                           , "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Writes four rows for a column: the column itself, a 71356EC0 property row, a UI relation
        /// row and the UI name row. The caller supplies the column id.
        /// </summary>
        public bool InsertWithPropertyColumn(string strColumnRelationId, string strColumnId, string strColumnName,
                                             string strColumnNameUI)
        {
            bool b = true;
            string strError = "";
            // The column takes the next order under the column relation, and its own children use
            // fixed orders 1 and 2.
            int iNewOrder = m_TFMng.GetNewChildOrder(strColumnRelationId);
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strColumnId,
                                                                           strColumnName,
                                                                           strColumnRelationId, "", "", iNewOrder,
                                                                           false, true, DateTime.Now.ToString()),
                                                                           ref strError);

            // This property GUID is what sets this column kind apart from
            // InsertWithSingleRelationColumn and InsertValueColumn.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strColumnId,
                                                                           "71356EC0-E7DA-4E0D-A46E-B0C61DDCF110",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            string strUIRelationId = clsGeneralTools.CreateGuid();
            // Same UI relation pattern as InsertTableInTF: the fixed e982074a property at order 2
            // under the owning node.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strUIRelationId,
                                                                           "",
                                                                           strColumnId,
                                                                           "e982074a-54ca-4de7-b6b0-8d77bc4668bd",
                                                                           "", 2, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            // The display name becomes the data of the UI relation's only child.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           strColumnNameUI,
                                                                           strUIRelationId, "", "", 1, false, true,
                                                                           DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Writes the same four-row layout as InsertWithPropertyColumn, but with the CBB48F49
        /// property that InsertDataColumn also uses.
        /// </summary>
        public bool InsertWithSingleRelationColumn(string strColumnRelationId, string strColumnId, string strColumnName,
                                                   string strColumnNameUI)
        {
            bool b = true;
            string strError = "";
            int iNewOrder = m_TFMng.GetNewChildOrder(strColumnRelationId);
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strColumnId,
                                                                           strColumnName,
                                                                           strColumnRelationId, "", "", iNewOrder,
                                                                           false, true, DateTime.Now.ToString()),
                                                                           ref strError);

            // The rows written here match those of InsertValueColumn field for field, so only the
            // caller distinguishes the two.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strColumnId,
                                                                           "CBB48F49-64A8-4AAA-B82D-FF78B9F99191",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            string strUIRelationId = clsGeneralTools.CreateGuid();
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strUIRelationId,
                                                                           "",
                                                                           strColumnId,
                                                                           "e982074a-54ca-4de7-b6b0-8d77bc4668bd",
                                                                           "", 2, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           strColumnNameUI,
                                                                           strUIRelationId, "", "", 1, false, true,
                                                                           DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Four-row layout with the CBB48F49 property, as in InsertWithSingleRelationColumn.
        /// </summary>
        public bool InsertValueColumn(string strColumnRelationId, string strColumnId, string strColumnName,
                                      string strColumnNameUI)
        {
            bool b = true;
            string strError = "";
            int iNewOrder = m_TFMng.GetNewChildOrder(strColumnRelationId);
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strColumnId,
                                                                           strColumnName,
                                                                           strColumnRelationId, "", "", iNewOrder,
                                                                           false, true, DateTime.Now.ToString()),
                                                                           ref strError);

            // Same fixed property GUID as the Data column and the single-relation column.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strColumnId,
                                                                           "CBB48F49-64A8-4AAA-B82D-FF78B9F99191",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            string strUIRelationId = clsGeneralTools.CreateGuid();
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strUIRelationId,
                                                                           "",
                                                                           strColumnId,
                                                                           "e982074a-54ca-4de7-b6b0-8d77bc4668bd",
                                                                           "", 2, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           strColumnNameUI,
                                                                           strUIRelationId, "", "", 1, false, true,
                                                                           DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Writes a foreign key column: the column row, an 8D738734 property row and a reference
        /// relation whose child points to strRefColumnId. An optional show-field relation pointing
        /// to strRefShowFieldColumnId follows, then the UI name rows. strRefShowFieldColumnId must
        /// not be null; pass "" to skip the show-field part.
        /// </summary>
        public bool InsertFKColumn(string strColumnRelationId, string strColumnId, string strColumnName,
                                   string strRefColumnId,
                                   string strRefShowFieldColumnId, string strColumnNameUI)
        {
            bool b = true;
            string strError = "";
            int iNewOrder = m_TFMng.GetNewChildOrder(strColumnRelationId);
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strColumnId,
                                                                           strColumnName,
                                                                           strColumnRelationId, "", "", iNewOrder,
                                                                           false, true, DateTime.Now.ToString()),
                                                                           ref strError);

            // The same fixed property that InsertFirst3Column gives the TelsaFrameWorkId column.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strColumnId,
                                                                           "8D738734-81BF-4EA6-921D-80480130D1A2",
                                                                           "", 1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            string strRelationId = clsGeneralTools.CreateGuid();
            // The reference relation takes order 2 under the column, after the property row at
            // order 1.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strRelationId,
                                                                           "",
                                                                           strColumnId,
                                                                           "F140AA61-F803-404F-A88F-EFD6FED8E67F",
                                                                           "", 2, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            // The child copies the referenced column's current Data as its text and keeps that
            // column's id in the fifth argument.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           GetData(strRefColumnId),
                                                                           strRelationId, "", strRefColumnId,
                                                                           1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            // For example, "" skips these two rows, while any id adds a third relation at order 3
            // with its own pointer child.
            if (strRefShowFieldColumnId.Length > 0)
            {
                string strRelationId1 = clsGeneralTools.CreateGuid();
                b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strRelationId1,
                                                                           "",
                                                                           strColumnId,
                                                                           "50fb95ae-eacb-48ff-a853-d21134229f2c",
                                                                           "", 3, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

                b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           GetData(strRefShowFieldColumnId),
                                                                           strRelationId1, "", strRefShowFieldColumnId,
                                                                           1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);
            }

            string strIncludeColumnMasterId = clsGeneralTools.CreateGuid();
            // The UI relation also uses order 2 under the column, the same number as the reference
            // relation above.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strIncludeColumnMasterId,
                                                                           "",
                                                                           strColumnId,
                                                                           "e982074a-54ca-4de7-b6b0-8d77bc4668bd",
                                                                           "", 2, false, false,
                                                                           DateTime.Now.ToString()), ref strError);

            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           strColumnNameUI,
                                                                           strIncludeColumnMasterId, "", "", 1, false,
                                                                           true,
                                                                           DateTime.Now.ToString()), ref strError);

            return b;
        }

        /// <summary>
        /// Creates a new relation node under the command with the fixed D6D43648 property, then
        /// adds the table pointer beneath it. Unlike the valid-data variant, it does not look for
        /// an existing relation first.
        /// </summary>
        public bool InsertTableToUnlimitedCommand(string strUnlimitedCommandId, string strTableId)
        {
            bool b = true;
            string strError = "";

            string strInternalTableParentId = clsGeneralTools.CreateGuid();

            // The relation node is ordered among the command's existing children.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strInternalTableParentId,
                                                                           "",
                                                                           strUnlimitedCommandId,
                                                                           "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3",
                                                                           "",
                                                                           m_TFMng.GetNewChildOrder(strUnlimitedCommandId), false,
                                                                           false,
                                                                           DateTime.Now.ToString()), ref strError);

            // The pointer row goes under the relation node just created, not directly under the
            // command.
            b &= InsertTableToTableRelation(strInternalTableParentId, strTableId);

            return b;
        }

        /// <summary>
        /// Returns the id of the command's d7627791 relation through strValidTableRelation,
        /// creating it only when none of the command's children already carries that property.
        /// </summary>
        public bool InsertValidDataTableRelationToUnlimitedCommand(string strUnlimitedCommandId,
                                                                   ref string strValidTableRelation)
        {
            ClearCache();
            bool b = true;
            string strError = "";

            // Check Table Relation is already exist or not
            List<clsSharedColumnNorvivexFrameWork_CacheRow> list = m_TFMng.GetRedBlueTreeNodeChildren(strUnlimitedCommandId);
            // Each child's full row is read again because the property pointer is checked on the
            // row from GetRow.
            for (int i = 0; i < list.Count; i++)
            {
                clsNorvivexFramWork.clsRow row = m_DB.GetRow(list[i].m_strId, ref strError);
                // On a match the existing id is returned with b still true and nothing is written.
                if (row.m_strPropertyPointer.ToLower() == "d7627791-0afa-475f-8a13-c552bcb066ed".ToLower())
                {
                    strValidTableRelation = row.m_strID;
                    return b;
                }
            }

            // If not found create new one
            strValidTableRelation = clsGeneralTools.CreateGuid();

            // Only reached when no child matched. The new relation has no data and takes the next
            // child order.
            b &=
                m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strValidTableRelation, "",
                                                                         strUnlimitedCommandId,
                                                                         "d7627791-0afa-475f-8a13-c552bcb066ed",
                                                                         "",
                                                                         m_TFMng.GetNewChildOrder(
                                                                             strUnlimitedCommandId), false, false,
                                                                         DateTime.Now.ToString()), ref strError);
            return b;
        }

        /// <summary>
        /// The caller supplies the relation id and it is not checked for an existing one. Calling
        /// this twice with the same id depends on how InsertIntoNorvivexFrameWork handles a
        /// duplicate id.
        /// </summary>
        public bool InsertRelationalTable1RelationToUnlimitedCommand(string strUnlimitedCommandId,
                                                                     string strRelationalTableRelationId)
        {
            bool b = true;
            string strError = "";

            // The relation row has no data and is ordered after the command's existing children.
            b &=
                m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strRelationalTableRelationId, "",
                                                                         strUnlimitedCommandId,
                                                                         "b03c1060-7e4d-4b69-9a8c-f7006d192975",
                                                                         "",
                                                                         m_TFMng.GetNewChildOrder(
                                                                             strUnlimitedCommandId), false, false,
                                                                         DateTime.Now.ToString()), ref strError);
            return b;
        }

        /// <summary>
        /// Same as InsertRelationalTable1RelationToUnlimitedCommand except for the property GUID,
        /// 8bffa094 instead of b03c1060. The caller supplies the id, and no existing row is
        /// checked.
        /// </summary>
        public bool InsertRelationalTable2RelationToUnlimitedCommand(string strUnlimitedCommandId,
                                                                     string strRelationalTableRelationId)
        {
            bool b = true;
            string strError = "";

            // The relation row has no data, sits under the command with the 8bffa094 property and
            // takes the command's next child order.
            b &=
                m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strRelationalTableRelationId, "",
                                                                         strUnlimitedCommandId,
                                                                         "8bffa094-df2c-488b-9847-9586f9824f7b",
                                                                         "",
                                                                         m_TFMng.GetNewChildOrder(
                                                                             strUnlimitedCommandId), false, false,
                                                                         DateTime.Now.ToString()), ref strError);
            return b;
        }

        /// <summary>
        /// Adds one pointer row under strTableRelationId that refers to strTableId. The table's
        /// current Data is copied as its text.
        /// </summary>
        public bool InsertTableToTableRelation(string strTableRelationId,
                                               string strTableId)
        {
            bool b = true;
            string strError = "";

            int iNewOrder = m_TFMng.GetNewChildOrder(strTableRelationId);

            // The table id goes in the fifth argument, as the reference column id does in
            // InsertFKColumn.
            b &=
                m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                         GetData(strTableId), strTableRelationId, "",
                                                                         strTableId,
                                                                         iNewOrder, false, false,
                                                                         DateTime.Now.ToString()), ref strError);
            return b;
        }

        public bool InsertOtherTableRelationToUnlimitedCommand(string strUnlimitedCommandId, ref string strOtherTableRelationIdId)
        {
            bool b = true;
            string strError = "";

            // Reuses the id of an existing relation of this kind when one is found, and takes a
            // new GUID otherwise. The insert below runs only when no row with that id exists yet.
            strOtherTableRelationIdId = GetIdForUnlimitedRefCommandRelation(strUnlimitedCommandId);
            if (m_DB.GetRow(strOtherTableRelationIdId, ref strError).m_strID != "")
                return b;

            // The property GUID matches the one GetIdForUnlimitedRefCommandRelation filters on, so
            // a later call for the same command finds this row and does not insert again.
            b &=
                m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strOtherTableRelationIdId, "",
                                                                         strUnlimitedCommandId,
                                                                         "f86f84ff-9ced-4658-b31c-24a8aea11b65",
                                                                         "",
                                                                         m_TFMng.GetNewChildOrder(strUnlimitedCommandId),
                                                                         false, false,
                                                                         DateTime.Now.ToString()), ref strError);
            return b;
        }

        /// <summary>
        /// Builds command text for the chosen command kind from the relation's data. That text is
        /// stored as a new child of the command, and a marker row with the fixed a11b48a7 property
        /// is hung under it. The new child's id is returned through strUnlimitedCommandRelationId.
        /// </summary>
        public bool InsertUnlimitedCommandRelationToUnlimitedCommand(enumCommandType eCType, string strUnlimitedCommandId,
                                                                     string strRelationId, ref string strUnlimitedCommandRelationId)
        {
            bool b = true;
            // The relation's Data text is read once and passed to whichever builder the switch
            // picks.
            string retData = GetData(strRelationId);

            string strError = "";
            // A fresh id is made on every call, so repeated calls add separate command rows.
            strUnlimitedCommandRelationId = clsGeneralTools.CreateGuid();
            string strUnlimitedCommand = "";
            // The five enum values each have a case. An int cast outside 0 to 4 matches none and
            // leaves the command text "".
            switch(eCType)
            {
                case enumCommandType.eDetailOfRelation:
                    strUnlimitedCommand = clsUnlimitedCommand.CreateDetailOfRelationUnlimitedCommand(strRelationId, retData);
                    break;
                case enumCommandType.eInRelationAsDetail:
                    strUnlimitedCommand = clsUnlimitedCommand.CreateInRelationAsDetailUnlimitedCommand(strRelationId, retData);
                    break;
                case enumCommandType.eInRelationAsManster:
                    strUnlimitedCommand = clsUnlimitedCommand.CreateInRelationAsMasterUnlimitedCommand(strRelationId, retData);
                    break;
                case enumCommandType.eWithPrperty:
                    strUnlimitedCommand = clsUnlimitedCommand.CreateWithPropertyUnlimitedCommand(strRelationId, retData);
                    break;
                case enumCommandType.eValidData:
                    strUnlimitedCommand = clsUnlimitedCommand.CreateValidDataUnlimitedCommand(strRelationId, retData);
                    break;
            }
            // The command row stores the generated text as its data, has no property pointer and
            // takes the command's next child order.
            b &= m_DB.
                    InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(strUnlimitedCommandRelationId,
                                                                         strUnlimitedCommand,
                                                                         strUnlimitedCommandId,
                                                                         "",
                                                                         "",
                                                                         m_TFMng.GetNewChildOrder(strUnlimitedCommandId),
                                                                         false, true,
                                                                         DateTime.Now.ToString()), ref strError);

            // The marker row hangs under the command row just inserted, so the two inserts must
            // stay in this order.
            b &= m_DB.InsertIntoNorvivexFrameWork(new clsNorvivexFramWork.clsRow(clsGeneralTools.CreateGuid(),
                                                                           "",
                                                                           strUnlimitedCommandRelationId,
                                                                           "a11b48a7-b53c-4725-9a81-349211156624",
                                                                           "",
                                                                           1, false, false,
                                                                           DateTime.Now.ToString()), ref strError);
            return b;
        }

        /// <summary>
        /// Returns the TF_Id of the first row under the command with the f86f84ff property. A new
        /// GUID is returned when there is no such row or the query fails, and it is not yet in the
        /// table at that point.
        /// </summary>
        private string GetIdForUnlimitedRefCommandRelation(string strUnlimitedCommandId)
        {
            // The command id has single quotes doubled and null replaced by "", as in
            // CheckTableInTF.
            string sSelect = "select * from [dbo].[TelsaFrameWork] where MasterPointer='" +
                                   (strUnlimitedCommandId ?? "").Replace("'", "''") + "' and PropertyPointer='" +
                                   "f86f84ff-9ced-4658-b31c-24a8aea11b65" + "'";

            string strError = "";
            var dt = new DataTable();
            // The fill result is checked, so a failed query falls through to a new GUID rather
            // than reading an empty table.
            if (clsGeneralTools.FillDataTable(m_strConnectionString, sSelect, ref dt, ref strError))
            {
                if (dt.Rows.Count == 0)
                {
                    return clsGeneralTools.CreateGuid();
                }
                else
                {
                    // With several matching rows, only the first one returned is used.
                    return dt.Rows[0]["TF_Id"].ToString();
                }
            }
            return clsGeneralTools.CreateGuid();
        }

        /// <summary>
        /// Every query method that calls this ignores the result, so a failed delete does not stop
        /// the lookup that follows.
        /// </summary>
        private bool ClearCache()
        {
            string strError = "";
            clsTFCache objCahce = new clsTFCache(m_strConnectionString);
            // A new cache object is created for each call, using the stored connection string.
            return objCahce.DeletAllInTF_TFCache(ref strError);
        }

        /// <summary>
        /// The values are fixed from 0 to 4, so ints cast to this enum map to the same command
        /// kinds as the switch in InsertUnlimitedCommandRelationToUnlimitedCommand.
        /// </summary>
        public enum enumCommandType
        {
            eWithPrperty = 0,
            eDetailOfRelation = 1,
            eInRelationAsManster = 2,
            eInRelationAsDetail = 3,
            eValidData = 4
        }
    }
}
