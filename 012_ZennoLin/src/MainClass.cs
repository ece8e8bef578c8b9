/*
 * Answers graph questions about rows of one self-referencing table, where each row can point to a
 * master row, a main row and a property row, and carries NoActive and IsRealObject flags. MainFunc
 * takes a collection of commands, runs each through ExecuteCommand and keeps only the rows common
 * to all results. ExecuteCommand first asks the cache helper for a stored answer keyed by the two
 * ids and a command key, and otherwise dispatches to a purpose function, writing the result back
 * to the cache when the flag says so. The purpose functions classify a row with GetColor (black,
 * green, gold, blue, red, and a gray form of each for inactive rows) and combine the private query
 * helpers, which build SQL text and pass it to the framework helper. Many of them recurse through
 * inactive rows, so gray nodes are passed through rather than returned. The three fields are set
 * once in the constructor and shared by every call.
 */
using System.Collections.ObjectModel;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using DraleDor;
using BRADATEC;

namespace ZennoLin
{
    public class MainClass
    {
        /// <summary>
        /// Read only by GetColor, which fills a DataTable through clsGeneralTools itself instead of
        /// going through the framework helper.
        /// </summary>
        private string m_strConnectionString;
        /// <summary>
        /// Row reader and query runner behind every lookup here: GetRow returns one row's fields by
        /// id, and QueryToListInNorvivexFrameWork turns an SQL string into the row list that each
        /// query method returns.
        /// </summary>
        private clsNorvivexFramWork m_DBNorvivexFrameWorkMng;
        /// <summary>
        /// Result store used only by ExecuteCommand; reads and writes are keyed by both input ids
        /// together with the string from GetStringOfCommand.
        /// </summary>
        private clsTFCache m_DBTF_TFCache;

        public MainClass(string strConnectionString)
        {
            // The direct query in GetColor, the framework helper and the cache helper all receive
            // this same connection string.
            m_strConnectionString = strConnectionString;
            m_DBNorvivexFrameWorkMng = new clsNorvivexFramWork(strConnectionString);
            m_DBTF_TFCache = new clsTFCache(strConnectionString);
        }
        public void Close()
        {
        }
        private static string EscapeSql(string strValue)
        {
            // Doubles each single quote so the value can sit inside a '...' SQL literal; for
            // example O'Neil becomes O''Neil. A null stays null, and C# string concatenation turns
            // a null into nothing, so a null pointer ends up as '' in the built query. Only values
            // are escaped; table names are concatenated as given.
            return strValue == null ? null : strValue.Replace("'", "''");
        }
        //  依據同一目標物件之下層物件之順序屬性值，得出下一個新值
        //  若下層物件之順序屬性值為空值時，基礎值為0
        //  故當無下層物件時，下一新值為1
        public int GetNewChildOrder(string strTableName, string strMasterId)
        {
            // The running maximum starts at 0, so children whose orders are all zero or negative
            // still give a next order of 1.
            int iMaxOrder = 0;

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listNodes = GetChildren_Master_All(strTableName, strMasterId);
            // Guards against a null list from the query helper. An empty list needs no guard: the
            // loop below does not run, iMaxOrder stays 0, and the result is still 1.
            if (listNodes == null)
            {
                return 1;
            }
            string strError = "";
            for (int iLoop = 0; iLoop < listNodes.Count; iLoop++)
            {
                // The order is read through GetRow for each child instead of from the list entry,
                // which costs one extra lookup per child. Inactive children count too, because
                // GetChildren_Master_All applies no NoActive filter. Example: child orders 3, 7
                // and 5 give 7 + 1 = 8.
                clsNorvivexFramWork.clsRow sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listNodes[iLoop].m_strId, ref strError);
                if (sRow.m_iOrder > iMaxOrder)
                {
                    iMaxOrder = sRow.m_iOrder;
                }
            }
            return iMaxOrder + 1;
        }

        #region Color Purpose

        /// <summary>
        /// Picks one of ten colours from the row's pointers and flags. A property pointer wins over
        /// a main pointer. NoActive only moves the colour to its gray form. Example: a row with a
        /// property pointer, NoActive set and two rows naming it as master returns eGrayRed.
        /// </summary>
        public eColor GetColor(string strTableName, string strId)
        {
            string strError = "";
            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            // A row with a property pointer is blue or red. The colour depends only on whether any
            // row, active or not, names this row in MasterPointer. GetChildren_Property_Blue and
            // GetChildren_Property_Red use the same test as their subquery, so the colours stay
            // consistent with those lists.
            if (sRow.m_strPropertyPointer.Length != 0)
            {
                string strCommand = "select * from " + strTableName + " where MasterPointer='" + EscapeSql(sRow.m_strID) + "'";
                DataTable dt = new DataTable();
                clsGeneralTools.FillDataTable(m_strConnectionString, strCommand, ref dt, ref strError, "");
                if (dt.Rows.Count == 0)
                {
                    if (sRow.m_bNoActive)
                    {
                        return eColor.eGrayBlue;
                    }
                    else
                    {
                        return eColor.eBlue;
                    }
                }
                else
                {
                    if (sRow.m_bNoActive)
                    {
                        return eColor.eGrayRed;
                    }
                    else
                    {
                        return eColor.eRed;
                    }
                }
            }
            else if (sRow.m_strMainPointer.Length != 0)
            {
                // A row with a main pointer but no property pointer is green when IsRealObject is
                // set and gold otherwise. MainOf and the VirtualOf_Green and VirtualOf_Gold family
                // rely on this split.
                if (sRow.m_bIsRealObject)
                {
                    if (sRow.m_bNoActive)
                    {
                        return eColor.eGrayGreen;
                    }
                    else
                    {
                        return eColor.eGreen;
                    }
                }
                else
                {
                    if (sRow.m_bNoActive)
                    {
                        return eColor.eGrayGold;
                    }
                    else
                    {
                        return eColor.eGold;
                    }
                }
            }
            else
            {
                // A row with neither pointer is black, the plain node of the master tree.
                if (sRow.m_bNoActive)
                {
                    return eColor.eGrayBlack;
                }
                else
                {
                    return eColor.eBlack;
                }
            }
        }
        /// <summary>
        /// Follows one pointer from the source row: the property row if the source has a property
        /// pointer, otherwise the main row, otherwise the source itself. The precedence is the same
        /// as in GetColor. Only one hop is taken, so a main row that itself has a main pointer is
        /// returned as it is.
        /// </summary>
        public clsNorvivexFramWork.clsRow GetOrigin(string strTableName, string strId)
        {
            string strError = "";
            clsNorvivexFramWork.clsRow sRow_Origin = new clsNorvivexFramWork.clsRow();

            clsNorvivexFramWork.clsRow sRow_Source = new clsNorvivexFramWork.clsRow();
            sRow_Source = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            if (sRow_Source.m_strPropertyPointer.Length != 0)
            {
                sRow_Origin = m_DBNorvivexFrameWorkMng.GetRow(strTableName, sRow_Source.m_strPropertyPointer, ref strError);
            }
            else if (sRow_Source.m_strMainPointer.Length != 0)
            {
                sRow_Origin = m_DBNorvivexFrameWorkMng.GetRow(strTableName, sRow_Source.m_strMainPointer, ref strError);
            }
            else
            {
                sRow_Origin = sRow_Source;
            }
            return sRow_Origin;
        }
        #endregion Color Purpose
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> MainFunc(Collection<sNorvivexFrameWorkInputs> arrInputs, List<clsSharedColumnNorvivexFrameWork_CacheRow> listLimited = null)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturns = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();

            // The freshly created list is replaced at once, so the starting set is listLimited.
            // When listLimited is null, the first command's result becomes the base set.
            listReturns = listLimited;

            for (int iLoop = 0; iLoop < arrInputs.Count; iLoop++)
            {
                // Only the base step runs without intersecting. Once listReturns is a list, even
                // an empty one, each later command can only shrink it.
                if (listReturns == null)
                {
                    listReturns = ExecuteCommand(arrInputs[iLoop], listReturns);
                }
                else
                {
                    clsListComparer sListComparer = new clsListComparer();

                    // Intersect keeps the distinct rows of the current set that the comparer also
                    // finds in the new result, in the current set's order. Example: one command
                    // gives {x, y, z} and the next gives {y, z, w}, so the set becomes {y, z}.
                    listReturns = listReturns.Intersect(ExecuteCommand(arrInputs[iLoop], listReturns), sListComparer).ToList();
                }
            }


            // With no inputs the loop never runs, and listLimited comes back unchanged, null
            // included.
            return listReturns;
        }
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> GetAllBlueNode(string strTableName, string strId)
        {
            return GetChildren_Property_Blue(strTableName, strId);
        }
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> GetAllRedNode(string strTableName, string strId)
        {
            return GetChildren_Property_Red(strTableName, strId);
        }
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> GetAllTreeChildren(string strTableName, string strId)
        {
            return GetChildren_Master_All_ByPassNoActive(strTableName, strId);
        }

        public List<clsSharedColumnNorvivexFrameWork_CacheRow> GetRedBlueTreeNodeChildren(string strTableName, string strId)
        {
            return GetChildren_Master_RedBlue(strTableName, strId);
        }
        // Without a table name: the TelsaFrameWork table, on which ExecuteCommand runs its queries.
        public List<clsSharedColumnNorvivexFrameWork_CacheRow> GetRedBlueTreeNodeChildren(string strId) { return GetRedBlueTreeNodeChildren("TelsaFrameWork", strId); }
        /// <summary>
        /// The same default-table shortcut as the overload above, for the colour and the next child
        /// order of a row in TelsaFrameWork.
        /// </summary>
        public eColor GetColor(string strId) { return GetColor("TelsaFrameWork", strId); }
        public int GetNewChildOrder(string strMasterId) { return GetNewChildOrder("TelsaFrameWork", strMasterId); }

        private List<clsSharedColumnNorvivexFrameWork_CacheRow> ExecuteCommand(sNorvivexFrameWorkInputs sInput
            , List<clsSharedColumnNorvivexFrameWork_CacheRow> listLimited)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Null ids become empty strings. This keeps the cache key stable, and it lets
            // WithProperty and the relation functions test Length and call ToLower without a null
            // check.
            string strID1 = sInput.m_strId1 == null ? "" : sInput.m_strId1;
            string strID2 = sInput.m_strId2 == null ? "" : sInput.m_strId2;

            // The cache helper overwrites this through the ref argument to report how the lookup
            // went.
            clsTFCache.enumCommandInCache eInCache = 0;
            //  1. get TF_TFCache from DB
            //     for each input.
            listReturn = m_DBTF_TFCache.GetTF_TFCache(strID1, strID2, GetStringOfCommand(sInput.m_eCommand), ref eInCache);
            // A flag of 0 leaves the list that GetTF_TFCache returned as the answer. Any other
            // value recomputes the answer below and discards what the cache returned.
            if (eInCache != 0)
            {
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listTemp = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();

                // The query methods are always run against the TelsaFrameWork table (NorvivexFrameWork is its other name), whatever
                // table the caller works with elsewhere. A command with no case leaves listTemp as
                // an empty list.
                switch (sInput.m_eCommand)
                {
                    case eCommandType.MAIN_OF:
                        listTemp = MainOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.VIRTUAL_OF:
                        listTemp = VirtualOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.VIRTUAL_OF_GREEN:
                        listTemp = VirtualOf_Green("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.VIRTUAL_OF_GOLD:
                        listTemp = VirtualOf_Gold("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.MAINS_OF:
                        listTemp = MainsOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.VIRTUALS_OF:
                        listTemp = VirtualsOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.VIRTUALS_OF_GREEN:
                        listTemp = VirtualsOf_Green("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.VIRTUALS_OF_GOLD:
                        listTemp = VirtualsOf_Gold("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.DETAIL_OF:
                        listTemp = DetailsOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.MASTER_OF:
                        listTemp = MasterOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.PROPERTY_OF:
                    case eCommandType.eData_CallItself_GetHistoryPaint:
                        listTemp = PropertiesOf("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.WITH_PROPERTY:
                        listTemp = WithProperty("TelsaFrameWork", strID1, strID2);
                        break;
                    case eCommandType.IN_RELATION_AS_MASTER:
                        listTemp = InRelationAsMaster("TelsaFrameWork", strID1, strID2);
                        break;
                    case eCommandType.IN_RELATION_AS_DETAIL:
                        listTemp = InRelationAsDetail("TelsaFrameWork", strID1, strID2);
                        break;
                    case eCommandType.RELATION_OF_AS_MASTER:
                        listTemp = RelationsOfAsMaster("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.RELATION_OF_AS_DETAIL:
                        listTemp = RelationsOfAsDetail("TelsaFrameWork", strID1);
                        break;
                    case eCommandType.MASTER_OF_PROPERTYRELATION_OF:
                        listTemp = MasterOfRelation("TelsaFrameWork", strID1, strID2);
                        break;
                    case eCommandType.DETAIL_OF_PROPERTYRELATION_OF:
                    case eCommandType.GetParent_ByGuid:
                        listTemp = DetailsOfRelation("TelsaFrameWork", strID1, strID2);
                        break;
                    // The owners of the property rows tagged strID1.
                    case eCommandType.GetPropertyAfterTag:
                        foreach (clsSharedColumnNorvivexFrameWork_CacheRow r in GetChildren_Property_All("TelsaFrameWork", strID1))
                            listTemp = listTemp.Union(GetParent_Master_All("TelsaFrameWork", r.m_strId), new clsListComparer()).ToList();
                        break;
                    // The property through which strID1's master holds it.
                    case eCommandType.eData_Parent_GetSPO_GuidOfDators:
                    case eCommandType.eData_Parent_GetSPO_GuidOfLinkers:
                        foreach (clsSharedColumnNorvivexFrameWork_CacheRow r in GetParent_Master_All("TelsaFrameWork", strID1))
                            listTemp = listTemp.Union(GetParent_Property("TelsaFrameWork", r.m_strId), new clsListComparer()).ToList();
                        break;
                    case eCommandType.eGetTableAllRowsByParentRow_Active_OrderBySortDesc_WithoutLinkInfo:
                        // Reads the active children directly, highest Order first, and uses no
                        // colour logic at all. Inactive children are not looked through as they
                        // are in the ByPassNoActive helpers.
                        listTemp = m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(" select *  from TelsaFrameWork where MasterPointer='" + EscapeSql(strID1) + "' and NoActive=0 order by [Order] desc");
                        break;
                    default: break;
                }
                // This replaces whatever the cache lookup returned. Any command without a case
                // therefore yields an empty list rather than the cached list.
                listReturn = listTemp;

                //  3. save data to DB
                if (eInCache == clsTFCache.enumCommandInCache.eNO)
                {
                    // Only the eNO flag writes back. Other nonzero flags compute a fresh answer
                    // without storing it, and the next call asks the cache again.
                    m_DBTF_TFCache.SetTF_TFCache(strID1, strID2, listReturn, GetStringOfCommand(sInput.m_eCommand));
                }
            }
            else
            {
                //  do nothing
            }
            // Either the cached list, when the flag was 0, or the freshly computed one.
            return listReturn;
        }
        private string GetStringOfCommand(eCommandType eCommand)
        {
            // Maps each command to the fixed key string that the cache stores it under. Commands
            // that share a query here also share a key, for example PROPERTY_OF and
            // eData_CallItself_GetHistoryPaint, so a result cached for one serves the other. Three
            // commands use their enum name as the key. Every other command, including the ordered
            // direct query, gets the empty string, so those commands share one key.
            switch (eCommand)
            {
                case eCommandType.MAIN_OF:
                    return "51020a9d-f949-4f52-9cbc-2923d43ff212";
                case eCommandType.VIRTUAL_OF:
                    return "f6b6748f-f2d1-41c7-add9-398d986fa13c";
                case eCommandType.VIRTUAL_OF_GREEN:
                    return "584bc710-84a1-4d67-af89-a2c350eaf79c";
                case eCommandType.VIRTUAL_OF_GOLD:
                    return "0c4de942-073d-42ae-a562-ee386dd015b1";
                case eCommandType.MAINS_OF:
                    return "f8492c3b-f5a7-48a1-942a-f6d9d722c665";
                case eCommandType.VIRTUALS_OF:
                    return "f40edd99-3ccc-4b06-8439-174411e76e3e";
                case eCommandType.VIRTUALS_OF_GREEN:
                    return "09c52897-6949-4e0d-a8ac-fe1ddbce55ed";
                case eCommandType.VIRTUALS_OF_GOLD:
                    return "cdf1f8df-448a-40e5-9406-b10185a73777";
                case eCommandType.DETAIL_OF:
                    return "38c66db9-85ce-4017-9270-9ffd59a06b0e";
                case eCommandType.MASTER_OF:
                    return "ac64e513-7fc9-4ec4-89d1-eb75e76e0bb1";
                case eCommandType.PROPERTY_OF:
                case eCommandType.eData_CallItself_GetHistoryPaint:
                    return "6436fcec-b9b5-4ab1-bc5b-df5401717f64";
                case eCommandType.WITH_PROPERTY:
                    return "cb219e70-90a6-49bb-9c48-2b282587f700";
                case eCommandType.IN_RELATION_AS_MASTER:
                    return "927e4a27-6d0e-4630-ba6a-10b9a7d247f6";
                case eCommandType.IN_RELATION_AS_DETAIL:
                    return "5cefd7da-6391-4863-8a0c-b0f9522d08c0";
                case eCommandType.RELATION_OF_AS_MASTER:
                    return "22e389e2-fa88-4f58-8423-c30e923f8875";
                case eCommandType.RELATION_OF_AS_DETAIL:
                    return "0e8d0e3f-8f25-49bc-bde3-510817773861";
                case eCommandType.MASTER_OF_PROPERTYRELATION_OF:
                    return "63cb651c-e665-4801-802a-65f8fd768cb3";
                case eCommandType.DETAIL_OF_PROPERTYRELATION_OF:
                case eCommandType.GetParent_ByGuid:
                    return "fcaa0e0f-7af5-4236-b264-ba6a90a602ec";
                case eCommandType.GetPropertyAfterTag:
                case eCommandType.eData_Parent_GetSPO_GuidOfDators:
                case eCommandType.eData_Parent_GetSPO_GuidOfLinkers:
                    return eCommand.ToString();
                default: return "";
            }
        }
        #region query
        //  核心查詢：依據主、實、虛、性、關性用於群組及關性
        //            為基礎來做各種變化
        //            因 Linq 條件中有函式及其他表查詢，故不予採用
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Main(string strTableName, string strId)
        {
            string strError = "";

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            // The row is read first only to learn its MainPointer value, which then becomes the
            // TF_Id looked up below.
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = " select *  from " + strTableName + " where TF_Id='" + EscapeSql(sRow.m_strMainPointer) + "' and NoActive=0";

            // The result is the main row of strId, but only if that main row is active. An
            // inactive main, or a missing or empty pointer (which becomes TF_Id=''), gives no
            // rows. Callers check Count before reading [0].
            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Main_All(string strTableName, string strId)
        {
            // The virtual rows of strId are the active rows whose MainPointer names it, with no
            // filter on colour or order. The Green and Gold variants below split these by
            // IsRealObject.
            string strCommand_3 = " select *  from " + strTableName + " where MainPointer='" + EscapeSql(strId) + "' and NoActive=0";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Main_Green(string strTableName, string strId)
        {
            // The real-object subset of the virtual rows, matching the green colour in GetColor.
            string strCommand_3 = " select *  from " + strTableName + " where MainPointer='" + EscapeSql(strId) + "' and NoActive=0 and IsRealObject=1";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Main_Gold(string strTableName, string strId)
        {
            // The subset that is not a real object, matching gold. VirtualsOf_Gold recurses on
            // this to collect gold descendants at any depth.
            string strCommand_3 = " select *  from " + strTableName + " where MainPointer='" + EscapeSql(strId) + "' and NoActive=0 and IsRealObject=0";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
            
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Property(string strTableName, string strId)
        {
            string strError = "";

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            // The row is looked up to read its PropertyPointer. The query then returns the
            // property row it names, only while that row is active.
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = " select *  from " + strTableName + " where TF_Id='" + EscapeSql(sRow.m_strPropertyPointer) + "' and NoActive=0";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Property_All(string strTableName, string strId)
        {
            // All active rows whose PropertyPointer names strId, whatever their colour and
            // unordered. GetPropertyAfterTag walks up from these to their masters.
            string strCommand_3 = " select *  from " + strTableName + " where PropertyPointer='" + EscapeSql(strId) + "' and NoActive=0";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Property_Blue(string strTableName, string strId)
        {
            // The blue instances of property strId: active rows pointing at it that no row, active
            // or not, names as master. The subquery collects every TF_Id that has at least one
            // child row, so the NOT IN removes rows with children. Results are sorted by Order.
            string strCommand_3 = " select "
             + " *  "
             + " from "
             + strTableName
             + " where PropertyPointer='" + EscapeSql(strId) + "' and NoActive=0 and TF_Id not in "
             + " (select t2.TF_Id from " + strTableName + " as t2  join " + strTableName + " as t3 on t2.TF_Id=t3.MasterPointer) "
             + " order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Property_Red(string strTableName, string strId)
        {
            // The red instances of property strId: the same filter with IN, so only rows that some
            // row names as master remain. Together with the blue list this splits the active
            // property rows exactly.
            string strCommand_3 = " select "
             + " *  "
             + " from "
             + strTableName
             + " where PropertyPointer='" + EscapeSql(strId) + "' and NoActive=0 and TF_Id in "
             + " (select t2.TF_Id from " + strTableName + " as t2  join " + strTableName + " as t3 on t2.TF_Id=t3.MasterPointer) "
             + " order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Master_All(string strTableName, string strId)
        {
            string strError = "";

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            // The master of strId, returned only while that master is active. MasterOf reaches
            // past inactive masters separately, through GetParent_Master_Gray and recursion.
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = " select *  from " + strTableName + " where TF_Id='" + EscapeSql(sRow.m_strMasterPointer) + "' and NoActive=0";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Master_All_ByPassNoActive(string strTableName, string strId)
        {
            string strError = "";

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = "select *  from " + strTableName + " where TF_Id='" + EscapeSql(sRow.m_strMasterPointer) + "'";

            // No NoActive filter here, so an inactive master is found as well and can be looked
            // through in the steps below.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);

            // A row with no master ends the climb with an empty list.
            if (listReturn.Count == 0)
            {
                return listReturn;
            }
            // Only the first match is examined. Its full row is read to learn whether it is
            // inactive.
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listReturn[0].m_strId, ref strError);
            if (sRow.m_bNoActive)
            {
                // An inactive master is skipped by climbing from it to its own master. Example:
                // C's master B is inactive and B's master A is active, so the result is [A]. If
                // every master up the chain is inactive, the climb ends at the top with an empty
                // list.
                return GetParent_Master_All_ByPassNoActive(strTableName, sRow.m_strID);
            }
            else
            {
                return listReturn;
            }
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Master_Red(string strTableName, string strId, string strRedId)
        {
            string strError = "";

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            // The lookup gives strId's master pointer. The query below narrows that master to one
            // that is active and whose property pointer equals strRedId.
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = " select *  from " + strTableName + " where TF_Id='" + EscapeSql(sRow.m_strMasterPointer) + "' and PropertyPointer='" + EscapeSql(strRedId) + "' and NoActive=0";

            // MasterOfRelation uses this as a one-row test: exactly one result means strId sits
            // under an instance of the property strRedId.
            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Master_RedOrigin(string strTableName, string strId)
        {
            string strError = "";

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            // Only the MasterPointer of this row is used.
            sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = " SELECT t2.*  FROM "
                                + " " + strTableName + " AS t1 "
                                + " JOIN " + strTableName + " AS t2 "
                                + " ON t2.TF_Id= t1.PropertyPointer "
                                + " WHERE t1.NoActive=0 and t1.TF_Id='" + EscapeSql(sRow.m_strMasterPointer) + "' "
                                + " AND t1.PropertyPointer IS NOT NULL "
                                + " AND EXISTS "
                                + " (SELECT TF_Id "
                                + " FROM " + strTableName + " "
                                + " WHERE MasterPointer = t1.TF_Id "
                                + " ) "
                                + " ORDER BY t2.[Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetParent_Master_Gray(string strTableName, string strId)
        {
            string strError = "";

            // The inverse of GetParent_Master_All: strId's master is returned only when it is
            // inactive. The relation functions recurse through this to pass gray masters by.
            clsNorvivexFramWork.clsRow sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, strId, ref strError);

            //  附掛[上一階]
            string strCommand_1 = " select *  from " + strTableName + " where TF_Id='" + EscapeSql(sRow.m_strMasterPointer) + "' and NoActive=1 ";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_All(string strTableName, string strId)
        {
            // All children of strId, active or inactive, sorted by Order. GetNewChildOrder and the
            // bypass helper rely on inactive children being included.
            string strCommand_3 = " select *  from " + strTableName + " where MasterPointer='" + EscapeSql(strId) + "' order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_All_ByPassNoActive(string strTableName, string strId)
        {
            // Flattens inactive children away: each active child is kept, and each inactive child
            // is replaced by its own children, found by recursion down any number of inactive
            // levels.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = GetChildren_Master_All(strTableName, strId);

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();

            string strError = "";
            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            // The loop runs in Order sequence, so active children appear where they sit, and
            // descendants of an inactive child are inserted at that child's place.
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listChildren[iLoop].m_strId, ref strError);
                if (sRow.m_bNoActive)
                {
                    clsListComparer sComparer = new clsListComparer();
                    // Union also drops repeats already in listReturn, by the comparer. Example:
                    // children A (active), B (inactive, with children B1 and B2), C (active) give
                    // [A, B1, B2, C].
                    listReturn = listReturn.Union(GetChildren_Master_All_ByPassNoActive(strTableName, sRow.m_strID), sComparer).ToList();
                }
                else
                {
                    listReturn.Add(listChildren[iLoop]);
                }
            }

            return listReturn;
  
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_Black(string strTableName, string strId)
        {
            // Active black children: rows with neither a main nor a property pointer, sorted by
            // Order.
            string strCommand_3 = " select *  from " + strTableName + " where MasterPointer='" + EscapeSql(strId) + "' and MainPointer is null and PropertyPointer is null and NoActive=0  order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);

        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_Green(string strTableName, string strId)
        {
            // Active green children: a main pointer, no property pointer and IsRealObject set,
            // which matches green in GetColor.
            string strCommand_3 = " select *  from " + strTableName + " where MasterPointer='" + EscapeSql(strId) + "' and NoActive=0 and MainPointer is not null and PropertyPointer is null and IsRealObject=1  order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_Gold(string strTableName, string strId)
        {
            // Active gold children: the same conditions with IsRealObject clear.
            string strCommand_3 = " select *  from " + strTableName + " where MasterPointer='" + EscapeSql(strId) + "' and NoActive=0 and MainPointer is not null and PropertyPointer is null and IsRealObject=0  order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_BlackGreenGold(string strTableName, string strId)
        {
            // Active children without a property pointer, which covers black, green and gold
            // together in one Order-sorted list. Blue and red children are left out.
            string strCommand_3 = " select *  from " + strTableName 
                                + " where MasterPointer='" + EscapeSql(strId) + "' and NoActive=0 and PropertyPointer is null"
                                + " order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_BlackGreenGold_ByPassNoActive(string strTableName, string strId)
        {
            // The NoActive filter is dropped so that inactive children are fetched and can be
            // looked through below.
            string strCommand_3 = " select *  from " + strTableName
                                + " where MasterPointer='" + EscapeSql(strId) + "'  and PropertyPointer is null"
                                + " order by [Order]";

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
            
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();

            string strError = "";
            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listChildren[iLoop].m_strId, ref strError);
                // An inactive child is replaced by its own children without property pointers,
                // recursively, the same flattening as GetChildren_Master_All_ByPassNoActive but
                // limited to black, green and gold rows.
                if (sRow.m_bNoActive)
                {
                    clsListComparer sComparer = new clsListComparer();
                    listReturn = listReturn.Union(GetChildren_Master_BlackGreenGold_ByPassNoActive(strTableName, sRow.m_strID), sComparer).ToList();
                }
                else
                {
                    listReturn.Add(listChildren[iLoop]);
                }
            }

            return listReturn;
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder(string strTableName, string strId)
        {
            string strError = "";
            // The detail list keeps its Order sequence. Only the content of some entries is
            // swapped below.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = GetChildren_Master_BlackGreenGold(strTableName, strId);

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listChildren[iLoop].m_strId, ref strError);
                // Non-real rows include the gold ones. For a row without a main pointer,
                // GetParent_Main looks up TF_Id='' and the entry is left as it is.
                if (!sRow.m_bIsRealObject)
                {
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listOrigins = GetParent_Main(strTableName, sRow.m_strID);
                    if (listOrigins.Count > 0)
                    {
                        // The entry keeps its place in Order but now carries its main row's id and
                        // data, so a gold child shows as its origin in the position it holds here.
                        // The list objects are changed in place, so the comparer sees the new id
                        // from here on.
                        listChildren[iLoop].m_strId = listOrigins[0].m_strId;
                        listChildren[iLoop].m_strData = listOrigins[0].m_strData;
                    }
                }
            }
            return listChildren;

        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder_ByPassNoActive(string strTableName, string strId)
        {
            string strError = "";
            // The same swap as the method above, applied to the flattened list, so children found
            // inside inactive rows get the same treatment.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = GetChildren_Master_BlackGreenGold_ByPassNoActive(strTableName, strId);

            clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listChildren[iLoop].m_strId, ref strError);
                if (!sRow.m_bIsRealObject)
                {
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listOrigins = GetParent_Main(strTableName, sRow.m_strID);
                    if (listOrigins.Count > 0)
                    {
                        listChildren[iLoop].m_strId = listOrigins[0].m_strId;
                        listChildren[iLoop].m_strData = listOrigins[0].m_strData;
                    }
                }
            }
            return listChildren;

        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_BlueOrigin(string strTableName, string strId)
        {
            // For the active blue property rows under strId (those with no child rows), this
            // returns the property rows they point at, sorted by the origin's Order. The result is
            // therefore the property definitions, not the instance rows.
            string strCommand_3 = " SELECT t2.*  FROM "
                                + " " + strTableName + " AS t1 "
                                + " JOIN " + strTableName + " AS t2 "
                                + " ON t2.TF_Id= t1.PropertyPointer "
                                + " WHERE t1.NoActive=0 and t1.MasterPointer='" + EscapeSql(strId) + "' "
                                + " AND t1.PropertyPointer IS NOT NULL "
                                + " AND NOT EXISTS "
                                + " (SELECT TF_Id "
                                + " FROM " + strTableName + " "
                                + " WHERE MasterPointer = t1.TF_Id "
                                + " ) "
                                + " ORDER BY t2.[Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_RedBlue(string strTableName, string strId)
        {
            // Active children that have a property pointer, which covers red and blue together.
            // DetailsOfRelation filters these by the property pointer it is given.
            string strCommand_1 = " select *  from " + strTableName + " where MasterPointer='" + EscapeSql(strId) + "' and NoActive=0 and PropertyPointer is not null  order by [Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_1);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_RedOrigin(string strTableName, string strId)
        {
            // The red counterpart of GetChildren_Master_BlueOrigin: EXISTS keeps only property
            // rows under strId that have child rows, and the relation definitions they point at
            // are returned.
            string strCommand_3 = " SELECT t2.*  FROM "
                                + " " + strTableName + " AS t1 "
                                + " JOIN " + strTableName + " AS t2 "
                                + " ON t2.TF_Id= t1.PropertyPointer "
                                + " WHERE t1.NoActive=0 and t1.MasterPointer='" + EscapeSql(strId) + "' "
                                + " AND t1.PropertyPointer IS NOT NULL "
                                + " AND EXISTS "
                                + " (SELECT TF_Id "
                                + " FROM " + strTableName + " "
                                + " WHERE MasterPointer = t1.TF_Id "
                                + " ) "
                                + " ORDER BY t2.[Order]";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> GetChildren_Master_Gray(string strTableName, string strId)
        {
            // Inactive children only. The purpose functions recurse through these so that content
            // under a gray child counts as content of strId.
            string strCommand_3 = " select *  from " + strTableName + " where MasterPointer='" + EscapeSql(strId) + "' and NoActive=1 ";

            return m_DBNorvivexFrameWorkMng.QueryToListInNorvivexFrameWork(strCommand_3);
        }
        #endregion
        #region purpose function
        //  A.    類別型
        //  A.1   主類別

        //  ::1    某 type 物件 MAIN_OF()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> MainOf(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Only active green and active gold rows report a main row. Every other colour, gray
            // green and gray gold included, gives an empty list.
            switch (GetColor(strTableName, strId))
            {
                case eColor.eGreen:
                    listReturn = GetParent_Main(strTableName, strId);
                    break;
                case eColor.eGold:
                    listReturn = GetParent_Main(strTableName, strId);
                    break;
            }
            return listReturn;
        }
        //  ::2    某群物件的 MAIN_OF()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> MainsOf(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Climbs the main chain: strId's main, then that row's main, and so on, merged without
            // repeats. The climb stops at a row that is not green or gold, or whose main is
            // inactive.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = MainOf(strTableName, strId);

            clsListComparer sListComparer = new clsListComparer();

            listReturn = listReturn.Union(listChildren, sListComparer).ToList();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                // Each level has at most the rows MainOf returned. Union keeps the nearest main
                // first and the farthest last.
                listReturn = listReturn.Union(MainsOf(strTableName, listChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  ::3   某 type 物件 VIRTUAL_OF()  若是叫做 VIRTUAL_OF_GREEN 則必是綠色----------------------------------------------
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> VirtualOf(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // A direct pass-through to GetChildren_Main_All. It takes one level only, while
            // VirtualsOf recurses.
            listReturn = GetChildren_Main_All(strTableName, strId);
            return listReturn;
        }

        private List<clsSharedColumnNorvivexFrameWork_CacheRow> VirtualOf_Green(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            listReturn = GetChildren_Main_Green(strTableName, strId);
            return listReturn;
        }
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> VirtualOf_Gold(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            listReturn = GetChildren_Main_Gold(strTableName, strId);
            return listReturn;
        }
        /// <summary>
        /// ::4   某群物件 VIRTUAL_OF()
        /// </summary>
        /// <param name="strTableName"></param>
        /// <param name="strId"></param>
        /// <returns></returns>
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> VirtualsOf(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Collects the virtual rows of strId and then theirs, depth first, merged without
            // repeats. Example: A has virtuals B and C, and B has D, so the result is [B, C, D].
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = VirtualOf(strTableName, strId);

            clsListComparer sListComparer = new clsListComparer();

            listReturn = listReturn.Union(listChildren, sListComparer).ToList();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(VirtualsOf(strTableName, listChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        /// <summary>
        /// ::4   某群物件 VIRTUAL_OF_GREEN()
        /// </summary>
        /// <param name="strTableName"></param>
        /// <param name="strId"></param>
        /// <returns></returns>
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> VirtualsOf_Green(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // The same walk restricted to real-object virtual rows, so a non-real row stops the
            // descent on its branch.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = VirtualOf_Green(strTableName, strId);

            clsListComparer sListComparer = new clsListComparer();

            listReturn = listReturn.Union(listChildren, sListComparer).ToList();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(VirtualsOf_Green(strTableName, listChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        /// <summary>
        /// ::4   某群物件 VIRTUAL_OF_GOLD()
        /// </summary>
        /// <param name="strTableName"></param>
        /// <param name="strId"></param>
        /// <returns></returns>
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> VirtualsOf_Gold(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // The same walk restricted to non-real rows. MasterOf and MasterOfRelation use it to
            // gather every gold copy of a node at any depth.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listChildren = VirtualOf_Gold(strTableName, strId);

            clsListComparer sListComparer = new clsListComparer();

            listReturn = listReturn.Union(listChildren, sListComparer).ToList();
            for (int iLoop = 0; iLoop < listChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(VirtualsOf_Gold(strTableName, listChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  A.2   分類 ===> 即主次的另一種表示法
        //  ::1    某 type 物件 MASTER_OF()--------------------------------
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> MasterOf(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            clsListComparer sListComparer = new clsListComparer();
            // Black and green nodes, active or gray, report their own active master plus the
            // active masters of every gold descendant along the main chain. A node is therefore
            // filed under its own master and under each place a gold copy of it sits. Other
            // colours only get the gray step below.
            switch (GetColor(strTableName, strId))
            {
                case eColor.eBlack:
                    listReturn = GetParent_Master_All(strTableName, strId);

                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGoldChildren = VirtualsOf_Gold(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(GetParent_Master_All(strTableName, listGoldChildren[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayBlack:
                    listReturn = GetParent_Master_All(strTableName, strId);

                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGoldChildren = VirtualsOf_Gold(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGrayGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(GetParent_Master_All(strTableName, listGrayGoldChildren[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
                case eColor.eGreen:
                    listReturn = GetParent_Master_All(strTableName, strId);

                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGreenGoldChildren = VirtualsOf_Gold(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGreenGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(GetParent_Master_All(strTableName, listGreenGoldChildren[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayGreen:
                    listReturn = GetParent_Master_All(strTableName, strId);

                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreenGoldChildren = VirtualsOf_Gold(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGrayGreenGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(GetParent_Master_All(strTableName, listGrayGreenGoldChildren[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
            }
            // Applies to every colour: when strId's master is inactive, MasterOf is run on that
            // master and its answer is merged, so gray masters are passed through up the tree.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetParent_Master_Gray(strTableName, strId);
            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(MasterOf(strTableName, listGrayChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  ::2    某群物件 DETAIL_OF()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> DetailsOf(string strTableName, string strId)
        {
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Black and green nodes, active or gray, list their children that have no property
            // pointer, with gold children shown as their origin. Blue, red and gold nodes get
            // nothing from this step.
            switch (GetColor(strTableName, strId))
            {
                case eColor.eBlack:
                    listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder(strTableName, strId);
                    break;
                case eColor.eGrayBlack:
                    listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder(strTableName, strId);
                    break;
                case eColor.eGreen:
                    listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder(strTableName, strId);
                    break;
                case eColor.eGrayGreen:
                    listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder(strTableName, strId);
                    break;
            }
            // Inactive children are looked through recursively for every colour, so details held
            // under a gray child are reported as details of strId.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetChildren_Master_Gray(strTableName, strId);
            clsListComparer sListComparer = new clsListComparer();

            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(DetailsOf(strTableName, listGrayChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  A.3   所屬性
        //  ::1    某 type 物件 PROPERTY_OF()-------------------
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> PropertiesOf(string strTableName, string strId)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // The property definitions a node carries. Black and green nodes take the definitions
            // behind their active blue children. Green nodes add, through MainOf, those of their
            // main row, recursively up the main chain.
            switch (GetColor(strTableName, strId))
            {
                case eColor.eBlack:
                    listReturn = GetChildren_Master_BlueOrigin(strTableName, strId);
                    break;
                case eColor.eGrayBlack:
                    listReturn = GetChildren_Master_BlueOrigin(strTableName, strId);
                    break;
                // Only active green inherits through this branch, because MainOf returns nothing
                // for gray green. The gray-green branch below therefore adds no inherited
                // properties.
                case eColor.eGreen:
                    listReturn = GetChildren_Master_BlueOrigin(strTableName, strId);
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listMains = MainOf(strTableName, strId);
                    for (int iLoop = 0; iLoop < listMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(PropertiesOf(strTableName, listMains[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayGreen:
                    listReturn = GetChildren_Master_BlueOrigin(strTableName, strId);
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreens = MainOf(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGrayGreens.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(PropertiesOf(strTableName, listGrayGreens[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
            }
            // Definitions carried by inactive children are merged in for every colour.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetChildren_Master_Gray(strTableName, strId);
            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(PropertiesOf(strTableName, listGrayChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  ::2    某群物件 WITH_PROPERTY()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> WithProperty(string strTableName, string strId1, string strId2)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // With no second id, this lists the objects that hold property strId1. With a second
            // id, it tests whether strId2 carries strId1.
            if (strId2.Length == 0)
            {
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listProperties = GetChildren_Property_Blue(strTableName, strId1);
                for (int iLoop = 0; iLoop < listProperties.Count; iLoop++)
                {
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listProIn1s = GetParent_Master_All_ByPassNoActive(strTableName, listProperties[iLoop].m_strId);
                    // Each blue instance of the property is climbed past inactive masters to its
                    // owner. An owner found is added along with all its green virtual rows, so
                    // real copies of the owner also count as holding the property.
                    if (listProIn1s.Count == 1)
                    {
                        // Add followed by Union also drops any repeat that Add just put in, by the
                        // comparer, so an owner reached through two instances appears once.
                        listReturn.Add(listProIn1s[0]);
                       listReturn = listReturn.Union(VirtualsOf_Green(strTableName, listProIn1s[0].m_strId), sListComparer).ToList();
                    }
                }
            }
            else
            {
                // This computes every property strId2 carries, inherited ones included, and then
                // looks for strId1 among them.
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listProperties = PropertiesOf(strTableName, strId2);
                for (int iLoop = 0; iLoop < listProperties.Count; iLoop++)
                {
                    // Ids are compared without regard to case. The result holds the one matching
                    // definition or is empty. Example: strId2 carries {P1, P2} and strId1 is "p2",
                    // so the result is [P2].
                    if (listProperties[iLoop].m_strId.ToLower() == strId1.ToLower())
                    {
                        listReturn.Add(listProperties[iLoop]);
                        break;
                    }
                }
            }
            return listReturn;
        }

        //  ::2    某群物件 IN_RELATION_AS_MASTER()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> InRelationAsMaster(string strTableName, string strId1, string strId2)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Mirrors WithProperty but uses red instances. With no second id, it lists the owners
            // of relation strId1 together with their green virtual rows. With a second id, it
            // tests membership in RelationsOfAsMaster(strId2).
            if (strId2.Length == 0)
            {
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listProperties = GetChildren_Property_Red(strTableName, strId1);
                for (int iLoop = 0; iLoop < listProperties.Count; iLoop++)
                {
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listProIn1s = GetParent_Master_All_ByPassNoActive(strTableName, listProperties[iLoop].m_strId);
                    if (listProIn1s.Count == 1)
                    {
                        listReturn.Add(listProIn1s[0]);
                        listReturn = listReturn.Union(VirtualsOf_Green(strTableName, listProIn1s[0].m_strId), sListComparer).ToList();
                    }
                }
            }
            else
            {
                // The relation definitions that strId2 takes part in as master. A case-insensitive
                // match on strId1 returns that single definition.
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listTemp = RelationsOfAsMaster(strTableName, strId2);
                for (int iLoop = 0; iLoop < listTemp.Count; iLoop++)
                {
                    if (listTemp[iLoop].m_strId.ToLower() == strId1.ToLower())
                    {
                        listReturn.Add(listTemp[iLoop]);
                        break;
                    }
                }
            }
            return listReturn;
        }
        //  ::2    某群物件 IN_RELATION_AS_DETAIL()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> InRelationAsDetail(string strTableName, string strId1, string strId2)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // With no second id, it lists the objects sitting as details under instances of
            // relation strId1. With a second id, it tests membership in
            // RelationsOfAsDetail(strId2).
            if (strId2.Length == 0)
            {
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listProperties = GetChildren_Property_Red(strTableName, strId1);
                for (int iLoop = 0; iLoop < listProperties.Count; iLoop++)
                {
                    // The details of each red instance are its children without property pointers,
                    // with inactive ones looked through and gold ones shown as origin. Each detail
                    // brings its green virtual rows along.
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listProIn1s = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder_ByPassNoActive(strTableName, listProperties[iLoop].m_strId);
                    for (int iLoop1 = 0; iLoop1 < listProIn1s.Count; iLoop1++)
                    {
                        listReturn.Add(listProIn1s[iLoop1]);
                        listReturn = listReturn.Union(VirtualsOf_Green(strTableName, listProIn1s[iLoop1].m_strId), sListComparer).ToList();
                    }
                }
            }
            else
            {
                List<clsSharedColumnNorvivexFrameWork_CacheRow> listTemp = RelationsOfAsDetail(strTableName, strId2);
                for (int iLoop = 0; iLoop < listTemp.Count; iLoop++)
                {
                    if (listTemp[iLoop].m_strId.ToLower() == strId1.ToLower())
                    {
                        listReturn.Add(listTemp[iLoop]);
                        break;
                    }
                }
            }
            return listReturn;
        }
        //  ::3    某 typw 物件 RELATION_OF_AS_MASTER()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> RelationsOfAsMaster(string strTableName, string strId)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Relation definitions behind strId's active red children. Green nodes also take those
            // of their main, recursively. Other colours get nothing from this step.
            switch (GetColor(strTableName, strId))
            {
                case eColor.eBlack:
                    listReturn = GetChildren_Master_RedOrigin(strTableName, strId);
                    break;
                case eColor.eGrayBlack:
                    listReturn = GetChildren_Master_RedOrigin(strTableName, strId);
                    break;
                case eColor.eGreen:
                    listReturn = GetChildren_Master_RedOrigin(strTableName, strId);
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listMains = MainOf(strTableName, strId);
                    for (int iLoop = 0; iLoop < listMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(RelationsOfAsMaster(strTableName, listMains[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayGreen:
                    listReturn = GetChildren_Master_RedOrigin(strTableName, strId);
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreens = MainOf(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGrayGreens.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(RelationsOfAsMaster(strTableName, listGrayGreens[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
            }
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetChildren_Master_Gray(strTableName, strId);
            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(RelationsOfAsMaster(strTableName, listGrayChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  ::4    某 typw 物件 RELATION_OF_AS_DETAIL()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> RelationsOfAsDetail(string strTableName, string strId)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // The detail side reads upward: for black and green nodes, the relation definition
            // behind strId's master when that master is an active red instance. Green nodes also
            // take their main's answer.
            switch (GetColor(strTableName, strId))
            {
                case eColor.eBlack:
                    listReturn = GetParent_Master_RedOrigin(strTableName, strId);
                    break;
                case eColor.eGrayBlack:
                    listReturn = GetParent_Master_RedOrigin(strTableName, strId);
                    break;
                case eColor.eGreen:
                    listReturn = GetParent_Master_RedOrigin(strTableName, strId);
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listMains = MainOf(strTableName, strId);
                    for (int iLoop = 0; iLoop < listMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(RelationsOfAsDetail(strTableName, listMains[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayGreen:
                    listReturn = GetParent_Master_RedOrigin(strTableName, strId);
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreens = MainOf(strTableName, strId);
                    for (int iLoop = 0; iLoop < listGrayGreens.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(RelationsOfAsDetail(strTableName, listGrayGreens[iLoop].m_strId), sListComparer).ToList();
                    }
                    break;
            }
            // An inactive master is looked through, so a node under a gray row that sits under a
            // red instance still reports that relation.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetParent_Master_Gray(strTableName, strId);
            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(RelationsOfAsDetail(strTableName, listGrayChildren[iLoop].m_strId), sListComparer).ToList();
            }
            return listReturn;
        }
        //  ::5    某群物件 MASTER_OF_PropertyRelation()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> MasterOfRelation(string strTableName, string strId1, string strId2)
        {

            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // Exactly one result means strId1 sits directly under an active instance of relation
            // strId2. Every branch below checks for that before climbing to the instance's master.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listProInRel0s = GetParent_Master_Red(strTableName, strId1, strId2);
            switch (GetColor(strTableName, strId1))
            {
                case eColor.eBlack:
                    // The master found is the owner of the relation, reached past inactive
                    // masters. Zero matches leave this step empty instead of failing.
                    if (listProInRel0s.Count == 1)
                    {
                        listReturn = GetParent_Master_All_ByPassNoActive(strTableName, listProInRel0s[0].m_strId);
                    }
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGoldChildren = VirtualsOf_Gold(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(MasterOfRelation(strTableName, listGoldChildren[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayBlack:
                    if (listProInRel0s.Count == 1)
                    {
                        listReturn = GetParent_Master_All_ByPassNoActive(strTableName, listProInRel0s[0].m_strId);
                    }

                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGoldChildren = VirtualsOf_Gold(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGrayGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(MasterOfRelation(strTableName, listGrayGoldChildren[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    break;
                case eColor.eGreen:
                    if (listProInRel0s.Count == 1)
                    {
                        listReturn = GetParent_Master_All_ByPassNoActive(strTableName, listProInRel0s[0].m_strId);
                    }

                    // Green nodes also count relation masters reached through their main row, and
                    // through gold copies of themselves, each resolved by the same method.
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGreenMains = MainOf(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGreenMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(MasterOfRelation(strTableName, listGreenMains[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGreenGoldChildren = VirtualsOf_Gold(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGreenGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(MasterOfRelation(strTableName, listGreenGoldChildren[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayGreen:
                    if (listProInRel0s.Count == 1)
                    {
                        listReturn = GetParent_Master_All_ByPassNoActive(strTableName, listProInRel0s[0].m_strId);
                    }

                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreenMains = MainOf(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGrayGreenMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(MasterOfRelation(strTableName, listGrayGreenMains[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreenGoldChildren = VirtualsOf_Gold(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGrayGreenGoldChildren.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(MasterOfRelation(strTableName, listGrayGreenGoldChildren[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    break;
                // Gold nodes, active or gray, use only their own position, with no inheritance and
                // no gold descendants.
                case eColor.eGold:
                    if (listProInRel0s.Count == 1)
                    {
                        listReturn = GetParent_Master_All_ByPassNoActive(strTableName, listProInRel0s[0].m_strId);
                    }
                    break;
                case eColor.eGrayGold:
                    if (listProInRel0s.Count == 1)
                    {
                        listReturn = GetParent_Master_All_ByPassNoActive(strTableName, listProInRel0s[0].m_strId);
                    }
                    break;
            }
            // An inactive master of strId1 is passed through by recursion, whatever the colour.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetParent_Master_Gray(strTableName, strId1);
            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(MasterOfRelation(strTableName, listGrayChildren[iLoop].m_strId, strId2), sListComparer).ToList();
            }
            return listReturn;
        }
        //  ::5    某群物件 DETAIL_OF_PropertyRelation()
        private List<clsSharedColumnNorvivexFrameWork_CacheRow> DetailsOfRelation(string strTableName, string strId1, string strId2)
        {
            clsListComparer sListComparer = new clsListComparer();

            List<clsSharedColumnNorvivexFrameWork_CacheRow> listReturn = new List<clsSharedColumnNorvivexFrameWork_CacheRow>();
            // The red and blue children of strId1. Below, only those pointing at property strId2
            // are kept, and their own details are read.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listRedChildren = GetChildren_Master_RedBlue(strTableName, strId1);

            switch (GetColor(strTableName, strId1))
            {
                case eColor.eBlack:
                    for (int iLoop = 0; iLoop < listRedChildren.Count; iLoop++)
                    {
                        string strError = "";
                        clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
                        sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listRedChildren[iLoop].m_strId, ref strError);
                        // Property pointers are compared without regard to case. A match reads the
                        // instance's non-property children, with inactive rows looked through and
                        // gold rows shown as origin.
                        if (sRow.m_strPropertyPointer.ToLower() == strId2.ToLower())
                        {
                            listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder_ByPassNoActive(strTableName, sRow.m_strID);
                        }
                    }
                    break;
                case eColor.eGrayBlack:
                    for (int iLoop = 0; iLoop < listRedChildren.Count; iLoop++)
                    {
                        string strError = "";
                        clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
                        sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listRedChildren[iLoop].m_strId, ref strError);
                        if (sRow.m_strPropertyPointer.ToLower() == strId2.ToLower())
                        {
                            listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder_ByPassNoActive(strTableName, sRow.m_strID);
                        }
                    }
                    break;
                case eColor.eGreen:
                    for (int iLoop = 0; iLoop < listRedChildren.Count; iLoop++)
                    {
                        string strError = "";
                        clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
                        sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listRedChildren[iLoop].m_strId, ref strError);
                        if (sRow.m_strPropertyPointer.ToLower() == strId2.ToLower())
                        {
                            listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder_ByPassNoActive(strTableName, sRow.m_strID);
                        }
                    }
                    // Green nodes also take the details of the same relation from their main row,
                    // recursively.
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGreenMains = MainOf(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGreenMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(DetailsOfRelation(strTableName, listGreenMains[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    break;
                case eColor.eGrayGreen:
                    for (int iLoop = 0; iLoop < listRedChildren.Count; iLoop++)
                    {
                        string strError = "";
                        clsNorvivexFramWork.clsRow sRow = new clsNorvivexFramWork.clsRow();
                        sRow = m_DBNorvivexFrameWorkMng.GetRow(strTableName, listRedChildren[iLoop].m_strId, ref strError);
                        if (sRow.m_strPropertyPointer.ToLower() == strId2.ToLower())
                        {
                            listReturn = GetChildren_Master_BlackGreenGoldOriginButGoldShowOrder_ByPassNoActive(strTableName, sRow.m_strID);
                        }
                    }
                    List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayGreenMains = MainOf(strTableName, strId1);
                    for (int iLoop = 0; iLoop < listGrayGreenMains.Count; iLoop++)
                    {
                        listReturn = listReturn.Union(DetailsOfRelation(strTableName, listGrayGreenMains[iLoop].m_strId, strId2), sListComparer).ToList();
                    }
                    break;
            }
            // Inactive children of strId1 are searched for instances of the same relation, and
            // what they find is merged in.
            List<clsSharedColumnNorvivexFrameWork_CacheRow> listGrayChildren = GetChildren_Master_Gray(strTableName, strId1);
            for (int iLoop = 0; iLoop < listGrayChildren.Count; iLoop++)
            {
                listReturn = listReturn.Union(DetailsOfRelation(strTableName, listGrayChildren[iLoop].m_strId, strId2), sListComparer).ToList();
            }
            return listReturn;
        }
        #endregion
    }
}
