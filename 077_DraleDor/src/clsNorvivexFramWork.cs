using System.Collections.Generic;

namespace DraleDor
{
    /// <summary>
    /// The object table under the name MainClass and other callers use; the same rows and methods
    /// as clsTelsaFramWork.
    /// </summary>
    public class clsNorvivexFramWork : clsTelsaFramWork
    {
        public clsNorvivexFramWork(string strConnectionString) : base(strConnectionString) { }

        public List<clsSharedColumnTelsaFrameWork_CacheRow> QueryToListInNorvivexFrameWork(string strSelect) { return QueryToListInTelsaFrameWork(strSelect); }
        public bool InsertIntoNorvivexFrameWork(string strTableName, clsRow r, ref string strLog) { return InsertIntoTelsaFrameWork(strTableName, r, ref strLog); }
        // Without a table name: the object table TelsaFrameWork, NorvivexFrameWork being its other name.
        public bool InsertIntoNorvivexFrameWork(clsRow r, ref string strLog) { return InsertIntoTelsaFrameWork(c_TableName, r, ref strLog); }
        public bool UpdateDataNorvivexFrameWork(string strTableName, clsRow r, ref string strLog) { return UpdateDataTelsaFrameWork(strTableName, r, ref strLog); }
    }
}
