/*
 * Two int-backed enums give fixed numeric codes for colours and for command kinds, and many
 * members are aliases that share a base member's value. Aliased names are equal values, so code
 * that receives one cannot tell which name was used. A switch may list only one name per value,
 * and ToString on an aliased value may return any of its names.
 */
namespace ZennoLin
{
    /// <summary>
    /// Values 0 to 10 are set explicitly, and eNone at 0 is also the value of default(eColor) and
    /// of any unset field.
    /// </summary>
    public enum eColor : int
    {
        eNone = 0,
        eBlack = 1,
        eBlue = 2,
        eRed = 3,
        eGreen = 4,
        eGold = 5,
        /// <summary>
        /// Each grey colour is its plain colour plus 5: eBlack 1 gives eGrayBlack 6, and eGold 5
        /// gives eGrayGold 10.
        /// </summary>
        eGrayBlack = 6,
        eGrayBlue = 7,
        eGrayRed = 8,
        eGrayGreen = 9,
        eGrayGold = 10,
        // Names the callers use for the same colours.
        Black = eBlack, Blue = eBlue, Red = eRed, Green = eGreen, Gold = eGold, Yellow = eGold,
        DisableBlack = eGrayBlack, DisableBlue = eGrayBlue, DisableRed = eGrayRed, DisableGreen = eGrayGreen, DisableYellow = eGrayGold,
        clrBlack = eBlack, clrBlue = eBlue, clrRed = eRed, clrGreen = eGreen,
        TelsaFrameWorkBlue = eBlue, TelsaFrameWorkRed = eRed, TelsaFrameWorkGreen = eGreen, TelsaFrameWorkYellow = eGold,
        /// <summary>
        /// Only the first name here is numbered, and the rest count up by one from 11. So
        /// clrRed_virtual is 16, the last member is 22, and inserting a name shifts every value
        /// after it.
        /// </summary>
        clrBlack_extraDetail = 11, clrBlack_virtual, clrBlack_extraDetail_virtual, clrGreen_virtual, clrGreen_extraDetail_virtual, clrRed_virtual,
        TelsaFrameWorkGreyed, MSINewsTelsaFrameWorkBlue, MSINewsTelsaFrameWorkRed, MSINewsTelsaFrameWorkGreen, MSINewsTelsaFrameWorkYellow, MSINewsTelsaFrameWorkGreyed
    }

    /// <summary>
    /// Values 0 to 17 are explicit. Members 0 to 3 and 4 to 7 pair in the same order, each of the
    /// second group being its partner plus 4, as MAIN_OF 0 and MAINS_OF 4.
    /// </summary>
    public enum eCommandType : int
    {
        MAIN_OF = 0,
        VIRTUAL_OF = 1,
        VIRTUAL_OF_GREEN = 2,
        VIRTUAL_OF_GOLD = 3,
        MAINS_OF = 4,
        VIRTUALS_OF = 5,
        VIRTUALS_OF_GREEN = 6,
        VIRTUALS_OF_GOLD = 7,
        DETAIL_OF = 8,
        MASTER_OF = 9,
        PROPERTY_OF = 10,
        WITH_PROPERTY = 11,
        IN_RELATION_AS_MASTER = 12,
        IN_RELATION_AS_DETAIL = 13,
        RELATION_OF_AS_MASTER = 14,
        RELATION_OF_AS_DETAIL = 15,
        MASTER_OF_PROPERTYRELATION_OF = 16,
        DETAIL_OF_PROPERTYRELATION_OF = 17,
        // Names the callers use for the same commands.
        eMain = MAIN_OF, eVirtual = VIRTUAL_OF, eVirtualGreen = VIRTUAL_OF_GREEN, eVirtualGold = VIRTUAL_OF_GOLD,
        eMains = MAINS_OF, eVirtuals = VIRTUALS_OF, eVirtualsGreen = VIRTUALS_OF_GREEN, eVirtualsGold = VIRTUALS_OF_GOLD,
        eDetail = DETAIL_OF, eMaster = MASTER_OF, eProperty = PROPERTY_OF, eWithProperty = WITH_PROPERTY, WithPrperty = WITH_PROPERTY,
        eInRelationAsManster = IN_RELATION_AS_MASTER, InRelationAsMaster = IN_RELATION_AS_MASTER,
        eInRelationAsDetail = IN_RELATION_AS_DETAIL, InRelationAsDetail = IN_RELATION_AS_DETAIL,
        eRelationAsMaster = RELATION_OF_AS_MASTER, eRelationAsDetail = RELATION_OF_AS_DETAIL,
        eMasterOfRelation = MASTER_OF_PROPERTYRELATION_OF, eDetailOfRelation = DETAIL_OF_PROPERTYRELATION_OF, DetailOfRelation = DETAIL_OF_PROPERTYRELATION_OF,
        /// <summary>
        /// Each name from here to the base list's end reuses one of the numbered values above. A
        /// check against tcGetChildRows is therefore true for any command equal to 17.
        /// </summary>
        tcGetChildRows = DETAIL_OF_PROPERTYRELATION_OF, ColumnTableId = DETAIL_OF_PROPERTYRELATION_OF, eXMLLanguageGeneratorFunc = DETAIL_OF_PROPERTYRELATION_OF,
        eData_Child_Data_GetSPO_GuidOfData = DETAIL_OF_PROPERTYRELATION_OF, IsTableColumnId = MASTER_OF_PROPERTYRELATION_OF, eRelatedRevFunc = MASTER_OF_PROPERTYRELATION_OF,
        IdColumnIsPk = WITH_PROPERTY, eRelatedFunc = PROPERTY_OF, GetHasRight = PROPERTY_OF, GetSingleValue = DETAIL_OF_PROPERTYRELATION_OF,
        TelsaWork_RelatedProperty = PROPERTY_OF, TelsaWork_RelatedType = RELATION_OF_AS_MASTER, TelsaWork_RelatedChild = DETAIL_OF_PROPERTYRELATION_OF, TelsaWork_IsInRelation = WITH_PROPERTY, eClassInfoFunc = WITH_PROPERTY,
        // Commands of other callers: MainFunc answers those its switch names and gives the others an empty list.
        GetRow = 18, GET_ROW, GetListOfChilds, GetListOfParents, GetListOfParentsRelation, GetListOfTable, GetListOfTableRelation,
        /// <summary>
        /// Counting up by one from GetRow at 18, GET_ROW is 19 and not an alias of it,
        /// GetParent_ByGuid is 25, and eSelectRecord at the end is 46. Adding a name in this run
        /// renumbers every name that follows it.
        /// </summary>
        GetParent_ByGuid, GetPropertyAfterTag, GetIdsFromCache, GetTablesRowsIdsFromTablesRows,
        CALL_STORE_PROCEDURE, COMMAND_CELL_IN_RELATION_EQUAL_DETAIL, COMMAND_CELL_IN_RELATION_EQUAL_MASTER, COMMAND_DATA_AS_RELATION_ROWS,
        COMMAND_DATA_AS_VALID, COMMAND_DATA_SHOW_WITH_PROPERTY, InsertInternal_MainOfNode,
        InternalPointing, PropertyOfNode,
        ValidData, eData_CallItself_GetHistoryPaint, eData_Parent_GetSPO_GuidOfDators,
        eData_Parent_GetSPO_GuidOfLinkers, eExecuteID, eGetParentRowWithoutLinkInfo, eGetTableAllRowsByParentRow_Active_OrderBySortDesc_WithoutLinkInfo,
        eSelectChildren, eSelectRecord
    }
}
