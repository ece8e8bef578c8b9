/*
 * Holds the description of one table column: the owning table's identifiers, the column's names
 * and default value, flags for key, identity and nullability, flags for how values are typed, and
 * flags for what the GUI shows. It can also link to other column objects for foreign keys. The
 * full constructor stores every flag it is given, and it stores the reference and list arguments
 * as they are. The parameterless constructor leaves every field at its initializer or default.
 */
using System.Collections.Generic;

namespace TFUITable
{
    public class clsColumn
    {
        public string m_strTableId;
        public string m_strTableName;
        public string m_strTableUIName;
        public string m_strTableQueryName;
        public string m_strId;
        public string m_strName;
        public string m_strUIName;
        public string m_strDefaultValue;
        public bool m_bPK;
        public bool m_bIdentity; //自動編號但不代表此欄位是PK
        public bool m_bNullable;
        public bool m_bOrderByDesc; //僅為GUI顯示
        public bool m_bOrderByAsc; //僅為GUI顯示
        public bool m_bValueNeedSemiColon; //是否需要
        public bool m_bIsTextType; //是否是文字類型
        public bool m_bIsDateTime; //是否是時間類型
        public bool m_bValueEditable; //是否可更改，GUI使用
        public bool m_bShowInTableByTF; //在GUI與程式啟動時設置，為欄位限制或必須項目
        public bool m_bShowInTableByUser; //使用者可以設定此欄位是否要顯示，為可選項目
        public bool m_bFk;
        /// <summary>
        /// m_FKRef and m_FKShow point at other clsColumn instances. The constructor stores the
        /// caller's objects themselves, so any change made through either reference is shared.
        /// </summary>
        public clsColumn m_FKRef;
        public clsColumn m_FKShow;
        public bool m_bTreePointer; //僅為GUI使用，代表這筆column是treeview的索引
        /// <summary>
        /// The full constructor never sets this field, so it stays eTextBox unless a caller assigns
        /// it later.
        /// </summary>
        public eColumnType m_eColumnType = eColumnType.eTextBox;
        public int m_iIndexInDgv = 0;
        /// <summary>
        /// Starts as an empty list. The full constructor then replaces it with whatever list the
        /// caller passes.
        /// </summary>
        public List<clsColumn> m_listAllFKFromThisColumn = new List<clsColumn>();
        public enum eColumnType
        {
            eTextBox,
            eComboBox,
            eCheckBox
        }
        public clsColumn()
        {

        }
        public clsColumn(string strTableId, 
                        string strTableName, 
                        string strtableUIName, 
                        string strQueryName, 
                        string strId, 
                        string strName, 
                        string strUIName, 
                        string strDefaultVal, 
                        bool bIdentity, 
                        bool bPK, 
                        bool bNeedSemiColon, 
                        bool bIsTextType, 
                        bool bIsDateTime,
                        bool bNullable, 
                        bool bEditable,
                        bool bShowInTabeByTF, 
                        bool bShowInTableByUser, 
                        bool bFK, 
                        clsColumn FKRef, 
                        clsColumn FKShow, 
                        List<clsColumn> listAllFKFromThisColumn,
                        bool bTreePointer)
        {
            m_strTableId = strTableId;
            m_strTableName = strTableName;
            m_strTableUIName = strtableUIName;
            m_strId = strId;
            m_strName = strName;
            m_strUIName = strUIName;
            m_strDefaultValue = strDefaultVal;
            m_bIdentity = bIdentity;
            m_bPK = bPK;
            m_bNullable = bNullable;
            m_bValueNeedSemiColon = bNeedSemiColon;
            m_bIsTextType = bIsTextType;
            m_bIsDateTime = bIsDateTime;
            m_bValueEditable = bEditable;
            m_bShowInTableByTF = bShowInTabeByTF;
            m_bShowInTableByUser = bShowInTableByUser;
            m_bFk = bFK;
            // The field ends up referring to FKRef itself, because the second assignment replaces
            // the new instance. When FKRef is null, the field keeps its default of null.
            if(FKRef != null)
            {
                m_FKRef = new clsColumn();
                m_FKRef = FKRef;
            }
            if(FKShow != null)
            {
                m_FKShow = new clsColumn();
                m_FKShow = FKShow;
            }
            // The caller's list is stored by reference, so later changes to it show up here. A
            // null argument makes this field null instead of an empty list.
            m_listAllFKFromThisColumn = listAllFKFromThisColumn;
            m_bTreePointer = bTreePointer;
        }
    }
}
