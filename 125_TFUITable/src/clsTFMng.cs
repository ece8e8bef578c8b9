/*
 * Builds clsColumn descriptions of a table's columns by querying two objects opened on one
 * connection string: m_TFDB reads a row's raw data by id, and m_TF.MainFunc answers queries built
 * from a command type, an id and a fixed id string. GetAllColumn lists a table's columns, fetches
 * each column's property rows through GetAllProperties, and hands both to ReadColumn, which fills
 * names, defaults, flags and the column type. Most flags come from scanning the property rows for
 * one fixed id, while the type-related flags read each property's data text through GetData.
 * ReadColumn and IsFK call each other, so foreign-key references are followed column by column.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using DraleDor;
using ZennoLin;

namespace TFUITable
{
    class clsTFMng
    {
        string m_strConnectionString = "";

        /// <summary>
        /// Row reader used only by GetData, which reads the raw data of a row by id.
        /// </summary>
        clsTelsaFramWork m_TFDB;
        /// <summary>
        /// Query object behind every MainFunc call in this class; released by Close.
        /// </summary>
        MainClass m_TF;

        /// <summary>
        /// Shared input list for most queries: each user clears it and adds one input right before
        /// calling MainFunc, and never reads it afterwards, so nested calls such as ReadColumn
        /// inside a loop may overwrite it. GetColumn, GetAllProperties and GetDefaultValue build
        /// their own local list instead.
        /// </summary>
        Collection<sTelsaFrameWorkInputs> m_arrTFInput = new Collection<sTelsaFrameWorkInputs>();

        //**********************************************************************************************
        public clsTFMng(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;

            // Both objects are given the same connection string.
            m_TFDB = new clsTelsaFramWork(strConnectionString);
            m_TF = new MainClass(strConnectionString);
        }

        //**********************************************************************************************
        public void Close()
        {
            // Closes only m_TF; almost every query method here goes through m_TF.MainFunc, so this
            // belongs after the last of them.
            m_TF.Close();
        }

        //**********************************************************************************************
        public string GetData(string strId)
        {
            // The error text filled by GetRow is kept local and not returned; callers get only the
            // row's m_strData.
            string strErr = "";
            clsTelsaFramWork.clsRow theRow = m_TFDB.GetRow("TelsaFrameWork", strId, ref strErr);
            return theRow.m_strData;
        }

        //**********************************************************************************************
        public string GetUIData(string strId)
        {
            // Tries three sources in order and returns the first hit: the first row's m_strData
            // for the first fixed id, then for the second fixed id, then the raw data from
            // GetData. Example: if the first query returns no rows and the second returns one row
            // whose m_strData is "Order Date", the result is "Order Date".
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strId, "2821fc02-abea-4eac-ae5f-5469d30fb604"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(m_arrTFInput, null);
            if (rr.Count == 0)
            {
                m_arrTFInput.Clear();
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strId, "e982074a-54ca-4de7-b6b0-8d77bc4668bd"));
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr1 = m_TF.MainFunc(m_arrTFInput, null);
                if (rr1.Count == 0)
                {
                    // Neither query returned a row, so the raw data of strId serves as the UI
                    // text.
                    return GetData(strId);
                }
                else
                {
                    return rr1[0].m_strData;
                }
            }
            else
            {
                return rr[0].m_strData;
            }
        }

        //**********************************************************************************************
        public bool IsTree(string strTableId)
        {
            m_arrTFInput.Clear();
            // Here the fixed id goes first and the table id second, the reverse of the
            // XMLLanguageGeneratorFunc calls; the result is true when MainFunc returns at least
            // one row, whatever its content.
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eClassInfoFunc, "6b61d256-87ee-41cb-b395-89454eded72b", strTableId));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(m_arrTFInput, null);
            return (rr.Count > 0);
        }

        //**********************************************************************************************
        public bool IsAddableByUser(string strTableId)
        {
            m_arrTFInput.Clear();
            // Same pattern as IsTree with another fixed id: any returned row makes the result
            // true.
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eClassInfoFunc, "9a8fe25a-edd4-4033-8095-da781bb69cf3", strTableId));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(m_arrTFInput, null);
            return (rr.Count > 0);
        }

        //**********************************************************************************************
        public string GetDetailTable(string strTableId)
        {
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strTableId, "ad1bb75a-ef73-4b5b-b21a-acf6265c9bc9"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(m_arrTFInput, null);
            if (rr.Count > 0)
            {
                // Unlike GetUIData this returns the row's m_strId, not its m_strData, and an empty
                // string when nothing matches.
                return rr[0].m_strId;
            }
            else
            {
                return "";
            }
        }

        //**********************************************************************************************
        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetColumn(string strTableId)
        {
            Collection<sTelsaFrameWorkInputs> arrTFInput = new Collection<sTelsaFrameWorkInputs>();
            // Returns one row per column of the table; GetAllColumn uses each row's m_strId as a
            // column id.
            arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strTableId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));
            return m_TF.MainFunc(arrTFInput, null);
        }

        //**********************************************************************************************
        List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> GetAllProperties(string strId)
        {
            Collection<sTelsaFrameWorkInputs> arrTFInput = new Collection<sTelsaFrameWorkInputs>();
            // The second argument is empty here, unlike the other queries; the rows returned form
            // the property list that the Is... helpers scan for fixed ids.
            arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eRelatedFunc, strId, ""));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(arrTFInput, null);
            return rr;
        }

        //**********************************************************************************************
        string GetDefaultValue(string strId)
        {
            Collection<sTelsaFrameWorkInputs> arrTFInput = new Collection<sTelsaFrameWorkInputs>();
            arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strId, "5BD79F2B-600E-463F-B3EB-C66A8417FE11"));
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(arrTFInput, null);
            // Only the first row's data is used; no row gives an empty string.
            if (rr.Count > 0)
            {
                return rr[0].m_strData;
            }
            else
            {
                return "";
            }
        }

        //**********************************************************************************************
        bool IsFK(string strId, ref clsColumn colFK, ref clsColumn colFKShow)
        {
            // With no row from this first query the method returns false and leaves colFK and
            // colFKShow untouched. Otherwise colFK is built from the first returned row, with its
            // table id from a reverse query, and colFKShow from the label query, falling back to
            // colFK.
            m_arrTFInput.Clear();
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));//fk
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(m_arrTFInput, null);
            if (rr.Count == 0)
            {
                return false;
            }
            else
            {
                m_arrTFInput.Clear();
                // Reverse lookup from the referenced column through the same column id used in
                // GetColumn; rr1[0].m_strId becomes the table id of both colFK and colFKShow.
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eRelatedRevFunc, rr[0].m_strId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));//column
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr1 = m_TF.MainFunc(m_arrTFInput, null);
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr2 = GetAllProperties(rr[0].m_strId);
                // bReadAllFKList is false, so the referenced column's reverse FK list is not
                // loaded, but its own IsFK still runs, so a chain of references is read one column
                // at a time.
                colFK = ReadColumn(rr[0].m_strId, rr1[0].m_strId, rr2, false);

                m_arrTFInput.Clear();
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eXMLLanguageGeneratorFunc, strId, "50fb95ae-eacb-48ff-a853-d21134229f2c"));//fk column as label in combobox
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr3 = m_TF.MainFunc(m_arrTFInput, null);
                if (rr3.Count != 0)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr4 = GetAllProperties(rr3[0].m_strId);
                    colFKShow = ReadColumn(rr3[0].m_strId, rr1[0].m_strId, rr4, false);
                }
                else
                {
                    // With no label column the combobox shows the key column itself, and both refs
                    // point at the same object.
                    colFKShow = colFK;
                }
                return true;
            }
        }

        //**********************************************************************************************
        bool IsPK(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            // Both sides are lowered, so the stored id may be in either case. True as soon as any
            // property row carries the fixed id; an empty list gives false.
            for (int i = 0; i < listProperty.Count; i++)
            {
                if (listProperty[i].m_strId.ToLower() == "F0D888A4-968B-4027-BF47-8C28A93B1ABD".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        bool IsNullable(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            // Inverted test: finding the fixed id makes the column not nullable, so an empty
            // property list yields true.
            for (int i = 0; i < listProperty.Count; i++)
            {
                if (listProperty[i].m_strId.ToLower() == "A55203A2-FEC7-42DA-97FD-2F430B86BE9E".ToLower())
                    return false;
            }
            return true;
        }

        //**********************************************************************************************
        bool IsDateTime(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            // Matches the property id itself, whereas IsValueNeedSemiColon and IsTextType read
            // each property's data text.
            for (int i = 0; i < listProperty.Count; i++)
            {
                if (listProperty[i].m_strId.ToLower() == "36beb549-0f59-476d-b95d-aeb187002f30".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        bool IsIdentity(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                // Same scan as IsPK with another fixed id; an empty list gives false.
                if (listProperty[i].m_strId.ToLower() == "285F0B09-6451-48EB-A816-CE4D6F193FAE".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        bool IsTreePointer(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                // Same scan again; the result is stored in m_bTreePointer at the very end of
                // ReadColumn.
                if (listProperty[i].m_strId.ToLower() == "6b78d768-f026-4ce8-a7b4-5669d79892fc".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        public bool IsValueNeedSemiColon(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            // Reads each property's data text through GetData and matches substrings after
            // lowering, stopping at the first match. Example: "nvarchar(50)" contains "char" and
            // "datetime" contains "date", so either gives true; "int" matches nothing, and if no
            // other property matches the result is false.
            for (int i = 0; i < listProperty.Count; i++)
            {
                string strRealValue = GetData(listProperty[i].m_strId);
                if (strRealValue.ToLower().Contains("char") || strRealValue.ToLower().Contains("date")
                    || strRealValue.ToLower().Contains("text") || strRealValue.ToLower().Contains("uniqueidentifier"))
                {
                    return true;
                }
            }
            return false;
        }

        //**********************************************************************************************
        public bool IsTextType(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                // Narrower than IsValueNeedSemiColon: only "char" and "text" count, so a
                // "datetime" or "uniqueidentifier" property gives false here.
                string strRealValue = GetData(listProperty[i].m_strId);
                if (strRealValue.ToLower().Contains("char") || strRealValue.ToLower().Contains("text"))
                {
                    return true;
                }
            }
            return false;
        }

        //**********************************************************************************************
        bool IsVisibleInTable(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                // Inverted like IsNullable: the fixed id hides the column, and a column without
                // that property row is shown.
                if (listProperty[i].m_strId.ToLower() == "b3c6cc3b-fb57-4999-a06d-d1bb3454857e".ToLower())
                    return false;
            }
            return true;
        }

        //**********************************************************************************************
        bool IsValueEditableColumn(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                // True only when a property row carries the fixed id; an empty list gives false.
                if (listProperty[i].m_strId.ToLower() == "f05f3e9b-1643-4302-a573-bbdd8991de70".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        bool IsOrderByAsc(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                // Asc and Desc are checked independently, so a column may report both or neither.
                if (listProperty[i].m_strId.ToLower() == "a66b935f-e96f-4f99-bea3-8f8d11e7c28e".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        bool IsOrderByDesc(List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            for (int i = 0; i < listProperty.Count; i++)
            {
                if (listProperty[i].m_strId.ToLower() == "c73a1491-35a6-4235-84ff-215f41505a4c".ToLower())
                    return true;
            }
            return false;
        }

        //**********************************************************************************************
        clsColumn.eColumnType GetColumnType(bool bFK, bool bEditable, List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperty)
        {
            // Precedence: a foreign key always becomes a combobox, even when the checkbox id is
            // present; otherwise one matching property row gives a checkbox, and anything else,
            // including an empty list, a textbox.
            if (bFK)
                return clsColumn.eColumnType.eComboBox;
            else
            {
                bool bCB = false;
                for (int i = 0; i < listProperty.Count; i++)
                {
                    if (listProperty[i].m_strId.ToLower() == "71356EC0-E7DA-4E0D-A46E-B0C61DDCF110".ToLower())
                    {
                        bCB = true;
                        break;
                    }
                }
                if (bCB)
                    return clsColumn.eColumnType.eCheckBox;
                else
                    return clsColumn.eColumnType.eTextBox;
            }
        }

        //**********************************************************************************************
        List<clsColumn> GetAllFKFromThisColumn(string strColumnId)
        {
            List<clsColumn> arrFK = new List<clsColumn>();
            m_arrTFInput.Clear();
            // Reverse query from strColumnId over the fk id returns the columns that point at this
            // one; each becomes a clsColumn with its owning table id.
            m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eRelatedRevFunc, strColumnId, "F140AA61-F803-404F-A88F-EFD6FED8E67F"));//fk
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = m_TF.MainFunc(m_arrTFInput, null);
            for (int i = 0; i < rr.Count; i++)
            {
                m_arrTFInput.Clear();
                m_arrTFInput.Add(new sTelsaFrameWorkInputs(eCommandType.eRelatedRevFunc, rr[i].m_strId, "5C49E033-53AE-4A9B-8751-A6709846E2F4"));//column
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr2 = m_TF.MainFunc(m_arrTFInput, null);

                // Rows whose table lookup returns nothing are skipped, so rr2[0] is only read when
                // it exists.
                if (rr2.Count != 0)
                {
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr1 = GetAllProperties(rr[i].m_strId);
                    // ReadColumn clears and refills m_arrTFInput through GetUIData and IsFK; the
                    // loop refills it at the top of each pass, so the next pass does not depend on
                    // what ReadColumn left there.
                    clsColumn theCol = ReadColumn(rr[i].m_strId, rr2[0].m_strId, rr1, false);//fk
                    arrFK.Add(theCol);
                }
            }
            return arrFK;
        }

        //************************************************************
        public List<clsColumn> GetAllColumn(string strTableId, bool bReadAllFKList)
        {
            List<clsColumn> arrColumn = new List<clsColumn>();

            // Output order follows the rows from GetColumn.
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr = GetColumn(strTableId);
            for (int i = 0; i < rr.Count; i++)
            {
                List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> rr1 = GetAllProperties(rr[i].m_strId);
                // bReadAllFKList applies only to these top-level columns; the columns read through
                // IsFK and GetAllFKFromThisColumn always pass false. strTableId is used as the
                // table of every column here, while FK lookups take it from a reverse query.
                clsColumn theCol = ReadColumn(rr[i].m_strId, strTableId, rr1, bReadAllFKList);
                arrColumn.Add(theCol);
            }
            return arrColumn;
        }

        //************************************************************
        clsColumn ReadColumn(string strColumnId, string strTableId,
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProperties, bool bReadAllFKList)
        {
            clsColumn theCol = new clsColumn();

            theCol.m_strTableId = strTableId;
            // Table name and UI name are read again for every column, so a table with N columns
            // costs N GetData and N GetUIData calls for the same table id.
            theCol.m_strTableName = GetData(strTableId);
            theCol.m_strTableUIName = GetUIData(strTableId);
            theCol.m_strTableQueryName = theCol.m_strTableName;//no alias yet

            theCol.m_strId = strColumnId;
            theCol.m_strName = GetData(strColumnId);
            theCol.m_strUIName = GetUIData(strColumnId);
            theCol.m_strDefaultValue = GetDefaultValue(strColumnId);

            theCol.m_bIdentity = IsIdentity(listProperties);
            theCol.m_bPK = IsPK(listProperties);

            theCol.m_bNullable = IsNullable(listProperties);

            theCol.m_bOrderByAsc = IsOrderByAsc(listProperties);
            theCol.m_bOrderByDesc = IsOrderByDesc(listProperties);

            // IsFK writes straight into m_FKRef and m_FKShow by ref; when it returns false those
            // fields keep whatever new clsColumn() gave them.
            theCol.m_bFk = IsFK(theCol.m_strId, ref theCol.m_FKRef, ref theCol.m_FKShow);

            theCol.m_bValueEditable = IsValueEditableColumn(listProperties);
            // Must follow the line that sets m_bFk, because the column type depends on it.
            theCol.m_eColumnType = GetColumnType(theCol.m_bFk, theCol.m_bValueEditable, listProperties);
            theCol.m_bValueNeedSemiColon = IsValueNeedSemiColon(listProperties);
            theCol.m_bIsTextType = IsTextType(listProperties);
            theCol.m_bIsDateTime = IsDateTime(listProperties);
            theCol.m_bShowInTableByTF = IsVisibleInTable(listProperties);
            // The user-facing visibility flag starts equal to the one read from the property rows.
            theCol.m_bShowInTableByUser = theCol.m_bShowInTableByTF;
            if (bReadAllFKList)
            {
                // Done only on request, since it issues a reverse query plus a full ReadColumn for
                // each referencing column; otherwise m_listAllFKFromThisColumn keeps its value
                // from new clsColumn().
                theCol.m_listAllFKFromThisColumn = GetAllFKFromThisColumn(strColumnId);
            }
            theCol.m_bTreePointer = IsTreePointer(listProperties);
            return theCol;
        }
    }
}
