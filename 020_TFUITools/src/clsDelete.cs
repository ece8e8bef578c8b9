/*
 * Deletes a database row together with every row that references it, directly or through further
 * references, after turning the database, table and column metadata ids into names. Delete builds
 * a list whose first entry is the target row. GetAllUsed then appends the referencing rows
 * depth-first by calling clsUsed.GetUsed at each level. DeleteUsedArray issues one delete per
 * entry from last to first, so referencing rows are removed before the rows they point at. When
 * references exist and the caller asks for it, a frmShowListAndDelete dialog lets the user
 * confirm, and its item selections are forwarded through this class's own event.
 */
using System.Windows.Forms;
using TFImportExport2Xml;
using TFUITools.LanguageManager;
using DraleDor;
using Microsoft.SqlServer.Management.Smo;
using ZennoLin;


namespace TFUITools
{
    public class clsDelete
    {
        DraleDor.clsTelsaFramWork m_DBTelsaFrameWork;

        public delegate void SelectItemHandler(string strTFId);
        public event SelectItemHandler m_eventSelectItem;
        /// <summary>
        /// Invokes the handlers attached to m_eventSelectItem, if there are any, with the given id.
        /// </summary>
        public void RaisedSelectItemEvent(string strTFId)
        {
            if (m_eventSelectItem != null) m_eventSelectItem(strTFId);
        }

        string m_strConnectionString = "";
        /// <summary>
        /// Keeps the connection string for the dialog, for clsUsed and for the delete commands, and
        /// opens a metadata reader on it that turns ids into names.
        /// </summary>
        public clsDelete(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_DBTelsaFrameWork = new DraleDor.clsTelsaFramWork(strConnectionString);
        }
        /// <summary>
        /// Returns false only when at least one delete command fails. When the dialog is shown and
        /// the user declines, nothing is deleted and bDeleted becomes false, but the method still
        /// returns true. strColumnId names the column that is compared with strValue, and strValue
        /// also becomes the root entry's key value.
        /// </summary>
        public bool Delete(string strDatabaseId, string strTableId, string strColumnId, string strValue, ref bool bDeleted, bool bShowUsedDialog)
        {
            string strOutput = "";

            DraleDor.clsTelsaFramWork.clsRow r1 = new DraleDor.clsTelsaFramWork.clsRow();
            r1 = m_DBTelsaFrameWork.GetRow("TelsaFrameWork", strDatabaseId, ref strOutput);

            DraleDor.clsTelsaFramWork.clsRow r2 = new DraleDor.clsTelsaFramWork.clsRow();
            r2 = m_DBTelsaFrameWork.GetRow("TelsaFrameWork", strTableId, ref strOutput);

            DraleDor.clsTelsaFramWork.clsRow r3 = new DraleDor.clsTelsaFramWork.clsRow();
            r3 = m_DBTelsaFrameWork.GetRow("TelsaFrameWork", strColumnId, ref strOutput);

            System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrUsed = new System.Collections.ObjectModel.Collection<clsUsed.clsItem>();
            // The root entry carries no FK data, and because it is the first element it is deleted
            // last.
            arrUsed.Add(new clsUsed.clsItem(r1.m_strData, strDatabaseId, r2.m_strData, strTableId, r3.m_strData, strColumnId, strValue, "", "", "", ""));

            GetAllUsed(ref arrUsed, r1.m_strData, strDatabaseId, r2.m_strData, strTableId, r3.m_strData, strColumnId, strValue);

            // Starts as true when no dialog is wanted, so references are then deleted without
            // asking; for example, bShowUsedDialog false with three entries deletes all three.
            bool bResult = !bShowUsedDialog;
            // A list holding only the root entry means nothing references the row, so it is
            // deleted without a dialog.
            if (arrUsed.Count == 1)
            {
                bResult = true;
            }
            else if (bShowUsedDialog)
            {
                frmShowListAndDelete f = new frmShowListAndDelete(false, m_strConnectionString);
                f.m_eventSelectItem += new frmShowListAndDelete.SelectItemHandler(f_m_eventSelectItem);

                f.InitArray(arrUsed);
                f.ShowDialog();
                // The dialog's answer decides both whether anything is deleted and the value
                // reported back through bDeleted.
                bResult = f.m_bDelete;
                bDeleted = f.m_bDelete;
                f.Close();
            }

            if (bResult)
            {
                bool b = DeleteUsedArray(arrUsed);
                bDeleted = b;
                return b;
            }
            else
            {
                return true;
            }
        }
        /// <summary>
        /// Relays an item selection made in the dialog to this class's subscribers.
        /// </summary>
        void f_m_eventSelectItem(string strTFId)
        {
            RaisedSelectItemEvent(strTFId);
        }

        /// <summary>
        /// Walks the list backwards: for the list [root, child, grandchild] it deletes grandchild,
        /// then child, then root. Each statement targets the entry's own database. The &amp;= keeps
        /// the loop going after a failure, so the result is false if any command failed.
        /// </summary>
        bool DeleteUsedArray(System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrUsed)
        {
            bool b = true;
            for (int i = arrUsed.Count - 1; i >= 0; i--)
            {
                string strScript = "delete from " + arrUsed[i].m_strTableName + " where " + arrUsed[i].m_strColumnName + "=" + clsUsed.SqlLiteral(arrUsed[i].m_strPKValue);

                string strOutput = "";
            
                b &= BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strOutput, arrUsed[i].m_strDatabaseName);
            }

            return b;
        }
        /// <summary>
        /// Inserts strValue into the statement exactly as given, so it must already be a valid SQL
        /// literal; the result is ExecuteCommand's success flag.
        /// </summary>
        bool CheckDelete(string strDatabaseName, string strTableName, string strColumnName, string strValue)
        {
            string strOutput = "";
            string strScript = "Delete from " + strTableName + " where " + strColumnName + "=" + strValue;
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strScript, ref strOutput, strDatabaseName);
        }
        /// <summary>
        /// Appends each row that references the given value and, right after it, recursively, the
        /// rows that reference that row by its primary key value, which gives a depth-first order
        /// in arrAllUsed. The recursion stops at rows for which clsUsed reports no references.
        /// </summary>
        void GetAllUsed(ref System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrAllUsed, string strDatabaseName, string strDatabaseId, string strTableName, string strTableId,
            string strColumnName, string strColumnId, string strValue)
        {
            clsUsed objUsed = new clsUsed(m_strConnectionString);
            System.Collections.ObjectModel.Collection<clsUsed.clsItem> arrUsed = new System.Collections.ObjectModel.Collection<clsUsed.clsItem>();
            arrUsed = objUsed.GetUsed(strDatabaseName, strDatabaseId, strTableName, strTableId,
                        strColumnName, strColumnId, strValue);

            for (int i = 0; i < arrUsed.Count; i++)
            {
                arrAllUsed.Add(arrUsed[i]);
                GetAllUsed(ref arrAllUsed, arrUsed[i].m_strDatabaseName, arrUsed[i].m_strDatabaseId, arrUsed[i].m_strTableName, arrUsed[i].m_strTableId,
                    arrUsed[i].m_strColumnName, arrUsed[i].m_strColumnId, arrUsed[i].m_strPKValue);
            }
        }
    }
}
