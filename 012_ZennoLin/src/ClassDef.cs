namespace ZennoLin
{
    public enum eColor : int
    {
        /// <summary>
        /// Zero is the default value of an unassigned eColor field.
        /// </summary>
        eNone = 0,
        eBlack = 1,
        eBlue = 2,
        eRed = 3,
        eGreen = 4,
        eGold = 5,
        /// <summary>
        /// Each grey variant equals its base colour plus 5, for example eGold 5 becomes eGrayGold
        /// 10. Keep that offset when adding colours.
        /// </summary>
        eGrayBlack = 6,
        eGrayBlue = 7,
        eGrayRed = 8,
        eGrayGreen = 9,
        eGrayGold = 10
    }

    /// <summary>
    /// Every member has an explicit value, so reordering the members leaves their numbers
    /// unchanged.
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
        DETAIL_OF_PROPERTYRELATION_OF = 17
    }
}
