/*
 * Builds and runs SQL report queries over call-center message tables and call-info tables, and
 * returns each result as a DataTable of grouped values with their totals. The constructor first
 * tries to create four scalar SQL functions in dependency order; the last one turns a Gregorian
 * date into an eight-character year-month-day string, which the call-center date reports group on.
 * The public Show methods are thin wrappers that fix a column or date level and forward to private
 * builders. Each builder joins a call-type filter, a count-or-duration aggregate, and either a
 * list of wanted values or a TOP-n ordering. When bInAllTable is set, the per-table query is
 * handed to a DraleDor helper and then regrouped with sum(c), so totals span every table. All SQL
 * runs through the BRADATEC helpers with the connection string kept from construction.
 */
using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Collections.Generic;

using BRADATEC;
using DraleDor;

namespace SelleNor
{
    /// <summary>
    /// Builds the SQL text for the call reports. Every query goes through
    /// BRADATEC.clsGeneralTools.FillDataTable. Every reporting method returns a DataTable with two
    /// columns: the grouped value and its total "c". The total is a row count, or the sum of
    /// Duration when bIsDuration is set.
    /// </summary>
    public class clsDatabaseManager
    {
        /// <summary>
        /// Chooses how a Range report is sorted before TOP is taken. Ascending and Descending sort
        /// by the total c. Name, or any other value, sorts by the grouped column itself, so TOP
        /// then keeps the lowest values of that column rather than the busiest ones.
        /// </summary>
        public enum eSearchType
        {
            Ascending,
            Descending,
            Name,
        }
        /// <summary>
        /// Connection string passed to every FillDataTable, ExecuteCommand and DraleDor helper call
        /// in this class. It is set only in the constructor and is not reassigned anywhere else
        /// here.
        /// </summary>
        private string m_strConnectionString = "";

        /// <summary>
        /// Each new instance tries the four CREATE FUNCTION statements against the database again,
        /// so constructing one costs four round trips before any report runs.
        /// </summary>
        public clsDatabaseManager(string strConnctionString)
        {
            m_strConnectionString = strConnctionString;
            // Must come after the assignment above, because every creation step reads
            // m_strConnectionString.
            CreateFunctionsConvertGregorianToPersianDate_CallCenter();
        }

        /// <summary>
        /// Reads every cartable definition whose stored query is not empty and maps each row to a
        /// clsCartable. A failed fill yields an empty list rather than null, so callers can iterate
        /// the result without a null check.
        /// </summary>
        public List<clsCartable> GetCartableTable()
        {
            // LIKE '' with no wildcard matches only the empty string, so NOT drops rows whose
            // Query is empty. Rows whose Query is NULL are dropped too, because NOT of an unknown
            // comparison is still unknown and fails the WHERE.
            string strQuery = " SELECT *" +
                "  FROM [dbo].[SecurityCartable]" +
                "  WHERE not query like '' ";

            DataTable tbl = new DataTable();
            string strError = "";

            // Only a true return from FillDataTable leads to mapping; strError is filled by the
            // helper but not read here.
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref tbl, ref strError, ""))
            {
                // The stored Query text uses '$' where the SQL needs a single quote, and every '$'
                // is turned back into a quote. For example, a stored text of Name like $a%$
                // becomes Name like 'a%'. A literal dollar sign therefore cannot survive in a
                // cartable query.
                return tbl.Rows.OfType<DataRow>().Select(d => new clsCartable
                {
                    m_strTF_Id = d["TF_Id"].ToString(),
                    m_strName = d["CartableName"].ToString(),
                    m_strColor = d["CartableColor"] == DBNull.Value ? "#FFFFF" : d["CartableColor"].ToString(),
                    m_strQuery = d["Query"].ToString().Replace("$", "'"),
                }).ToList();
            }
            // Reached when the fill reports failure; the caller cannot tell this apart from a
            // table with no usable rows.
            return new List<clsCartable>();
        }

        /// <summary>
        /// Counts the rows a cartable query returns. For "All", the query is rewritten by
        /// DraleDor's MakeQueryForAllCallInfoTable so that it spans every call-info table. For any
        /// other name, including a real table name, the query runs exactly as given, and
        /// strTableName is not inserted into it. The result is a row count, not the value of a
        /// count column, so a query that itself selects count(*) gives 1.
        /// </summary>
        public int GetNumberOfCartableInCallInfo(string strTableName, string strQuery)
        {
            DataTable tbl = new DataTable();
            string strError = "", strQry;

            if (strTableName != "All")
            {
                strQry = strQuery;
            }
            else
            {
                // The cartable query serves as the template the helper expands; the rows of
                // whatever query it returns are what get counted below.
                strQry = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, strQuery, "");
            }

            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQry, ref tbl, ref strError, ""))
            {
                return tbl.Rows.Count;
            }
            // A failed fill gives 0, the same answer as a query that returns no rows.
            return 0;
        }

        /// <summary>
        /// Returns the number of records in one call-info table, or across all of them when
        /// strTableName is exactly "All".
        /// </summary>
        public int GetNumberOfAllRecordsInCallInfo(string strTableName)
        {
            string strQuery = " SELECT count(*) " +
                " FROM [dbo].[offlinecallinfo]";

            string strQry = "";

            // The comparison is case-sensitive, so "all" takes the single-table branch and is used
            // as a table name.
            if (strTableName == "All")
            {
                strQry = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, strQuery, "");
            }
            else
            {
                // The template spells the table in lower case, and string.Replace is
                // case-sensitive, so this lower-case token is what gets swapped. A name such as
                // CallInfo2 gives SELECT count(*) FROM [dbo].[CallInfo2].
                strQry = strQuery.Replace("offlinecallinfo", strTableName);
            }

            DataTable tbl = new DataTable();
            string strError = "";

            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQry, ref tbl, ref strError, ""))
            {
                int iR = 0;
                // Adds up the first column of every returned row. A combined query that returns
                // one count per table therefore still gives a single total; for example, rows of
                // 120 and 35 give 155. A single-table query returns one row, and the loop just
                // copies it. An empty cell would make Convert.ToInt32 throw.
                for (int i = 0; i < tbl.Rows.Count; i++)
                {
                    iR += Convert.ToInt32(tbl.Rows[i][0].ToString());
                }
                return iR;
            }
            return 0;
        }

        #region TABLE NAMES

        /// <summary>
        /// List of call-info table names, produced by the DraleDor helper from the same connection.
        /// </summary>
        public List<string> GetAllCallInfoTables()
        {
            return DraleDor.clsGeneralTools.GetAllCallInfoTables(m_strConnectionString);
        }

        /// <summary>
        /// Call-center table names come from DraleDor's message-table lookup,
        /// GetAllCallCenterMsgTables.
        /// </summary>
        public List<string> GetAllCallCenterTables()
        {
            return DraleDor.clsGeneralTools.GetAllCallCenterMsgTables(m_strConnectionString);
        }
        #endregion

        #region InternalCall OR CallCenter page

        /// <summary>
        /// Turns user text into a SQL numeric literal. The output is either decimal.ToString in the
        /// invariant culture, made only of digits, an optional minus sign and a '.', or the word
        /// NULL. The text is trimmed and parsed with NumberStyles.Number, which accepts a leading
        /// sign, a '.' decimal point and ',' thousands separators. So " 1,402 " gives 1402, "+5"
        /// gives 5, "0912" gives 912 with the leading zero lost, and "12.50" keeps its scale as
        /// 12.50. Null or unparsable text gives NULL, and an equality test against NULL matches no
        /// row.
        /// </summary>
        private static string ToNumberLiteral(string strValue)
        {
            decimal dValue;
            if (strValue != null && decimal.TryParse(strValue.Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out dValue))
                return dValue.ToString(CultureInfo.InvariantCulture);
            return "NULL";
        }

        /// <summary>
        /// Aggregate placed in every report select: count(*) counts the calls in each group, and
        /// sum(Duration) adds up their durations. Every builder aliases it as c, and both the Range
        /// sorts and the all-table sum(c) regrouping rely on that alias.
        /// </summary>
        private string CreateStringOfTypeOfQuery(bool bIsDuration)
        {
            if (!bIsDuration)
            {
                return " count(*) ";
            }
            else
            {
                return " sum(Duration) ";
            }
        }

        /// <summary>
        /// Creates the scalar SQL function dbo.IsLeapYear, which applies the Gregorian rules in
        /// order: divisible by 400 is leap, otherwise divisible by 100 is not, otherwise divisible
        /// by 4 is leap. So 2000 gives 1, 1900 gives 0, 2024 gives 1 and 2023 gives 0. The other
        /// three functions call it, which is why it is created first.
        /// </summary>
        private bool CreateFunctionIsLeaper_CallCenter()
        {
            string strError = "";

            string strQuery = " CREATE FUNCTION [dbo].[IsLeapYear] " +
            " (" +
            "     @Year int " +
            " ) " +
            " RETURNS bit " +
            " AS " +
            " BEGIN " +

            "     DECLARE @ResultVar bit " +

            "     if @Year % 400 = 0   " +
            "        Begin " +
            "             set @ResultVar=1 " +
            "        end   " +
            "     else if @Year % 100 = 0   " +
            "        Begin " +
            "             set @ResultVar=0 " +
            "        end " +
            "     else if @Year % 4 = 0   " +
            "        Begin " +
            "             set @ResultVar=1 " +
            "        end " +
            "     else   " +
            "        Begin " +
            "             set @ResultVar=0 " +
            "        end " +

            "     RETURN @ResultVar " +
            " END";

            // Returns ExecuteCommand's result, which decides whether the creation chain in
            // CreateFunctionsConvertGregorianToPersianDate_CallCenter goes on.
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strError, "");
        }

        private bool CreateFunctionNumberOfDaysInMonthGregorian_CallCenter()
        {
            string strError = "";

            string strQuery = " CREATE FUNCTION [dbo].[NumberOfDaysInMonthGregorian] " +
            " (" +
            "     @Year int" +
            "     , @Month int " +
            " ) " +
            " RETURNS int " +
            " AS " +
            " BEGIN " +

            "     DECLARE @ResultVar int " +

            "     if (@Month <> 2) " +
            "        begin" +
            "            set @ResultVar = 30 + ((@Month + FLOOR(@Month / 8)) % 2) " +
            "        end " +
            "     else " +
            "     begin" +
            "        if (dbo.IsLeapYear(@Year) = 1) " +
            "         begin" +
            "            set @ResultVar = 29 " +
            "         end" +
            "        else " +
            "         begin" +
            "            set @ResultVar = 28 " +
            "         end" +
            "     end" +

            "     RETURN @ResultVar " +
            " END";

            // Created second because its body calls dbo.IsLeapYear, which must already exist.
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strError, "");
        }

        private bool CreateFunctionNumberOfDayInMonthPersian_CallCenter()
        {
            string strError = "";

            string strQuery = " CREATE FUNCTION [dbo].[NumberOfDayInMonthPersian] " +
            " (" +
            "     @Year int," +
            "     @Month int " +
            " ) " +
            " RETURNS int " +
            " AS " +
            " BEGIN " +

            "     DECLARE @ResultVar int " +

            "     if (@Month <= 6) " +
            "        set @ResultVar = 31 " +
            "     else " +
            "        if (@Month = 12) " +
            "            if (dbo.IsLeapYear(@Year - 1) = 1) " +
            "                set @ResultVar = 30 " +
            "            else " +
            "                set @ResultVar = 29 " +
            "        else " +
            "            set @ResultVar = 30 " +

            "     RETURN @ResultVar " +
            " END";

            // Created third; like the previous function, it depends on dbo.IsLeapYear.
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strError, "");
        }

        /// <summary>
        /// Creates dbo.GregorianToPersian. It reads a date given as text, with the year in
        /// characters 1 to 4, the month in 5 and 6 and the day in 7 and 8. It returns eight
        /// characters: the converted year followed by a zero-padded month and day. It first counts
        /// the day of the Gregorian year and picks the year offset from that count. It then walks
        /// months starting at month 10, treating 1 January as day 11 of that month, or day 12 when
        /// only the previous year was leap, and subtracts month lengths until the remaining count
        /// fits.
        /// </summary>
        private bool CreateFunctionGregorianToPersian_CallCenter()
        {
            string strError = "";

            // Worked trace for '20240321'. 2024 is leap, so the start day stays 11, and the day
            // index is 31 + 29 + 21 = 81. Since 81 >= 80, the year is 2024 - 621 = 1403. The walk
            // goes: month 10 has 30 - 11 + 1 = 20 days left, so the index becomes 61; month 11 has
            // 30, so 31 remain; month 12 has 29 because 2023 is not leap, so 2 remain; month 1 has
            // 31, and 2 fits. That gives month 1, day 2 and the result '14030102'. The loop leaves
            // only through break.
            string strQuery = " CREATE FUNCTION [dbo].[GregorianToPersian] " +
            " (" +
            "    @Date varchar(10) " +
            " ) " +
            " RETURNS varchar(8) " +
            " AS " +
            " BEGIN " +

            "    DECLARE @ResultVar varchar(8) " +

            "    declare @Year int" +
            "    declare @Month int" +
            "    declare @Day int" +

            "    declare @PersianYear int" +
            "    declare @PersianMonth int" +
            "    declare @PersianDay int" +

            "    declare @StartMonthGregorianDateInPersianCalendar int= 10" +
            "    declare @StartDayGregorianDateInPersianCalendar int= 11" +

            "    set @Year = convert(int, substring(@Date, 1, 4))" +
            "    set @Month = convert(int, substring(@Date, 5, 2))" +
            "    set @Day = convert(int, substring(@Date, 7, 2))" +

            "    declare @GregorianDayIndex int= 0" +
            "    if (dbo.IsLeapYear(@Year) = 1)" +
            "        set @StartDayGregorianDateInPersianCalendar = 11" +
            "    else" +
            "        if (dbo.IsLeapYear(@Year - 1) = 1)" +
            "            set @StartDayGregorianDateInPersianCalendar = 12" +
            "        else" +
            "            set @StartDayGregorianDateInPersianCalendar = 11" +
            "    declare @m_index int= 1" +
            "    while @m_index <= @Month - 1" +
            "    begin" +
            "        set @GregorianDayIndex = @GregorianDayIndex + dbo.NumberOfDaysInMonthGregorian(@Year, @m_index)" +
            "        set @m_index = @m_index + 1;" +
            "    end; " +
            "    set @GregorianDayIndex = @GregorianDayIndex + @Day;" +
            "    " +
            "    if (@GregorianDayIndex >= 80)" +
            "        begin" +
            "            set @PersianYear = @Year - 621; " +
            "        end" +
            "    else" +
            "        begin" +
            "            set @PersianYear = @Year - 622; " +
            "        end" +
            "    declare @mdays int" +
            "    declare @m int" +
            "    declare @index int= @GregorianDayIndex" +
            "    set @m_index = 0" +
            "    while 1 = 1  " +
            "      begin" +
            "        if (@m_index <= 2)" +
            "            set @m = @StartMonthGregorianDateInPersianCalendar + @m_index" +
            "        else" +
            "            set @m = @m_index - 2" +

            "        set @mdays = dbo.NumberOfDayInMonthPersian(@Year, @m)" +
            "        if (@m = @StartMonthGregorianDateInPersianCalendar)" +
            "            set @mdays = @mdays - @StartDayGregorianDateInPersianCalendar + 1" +
            "        if (@index <= @mdays)" +
            "            begin" +

            "                set @PersianMonth = @m" +
            "                if (@m = @StartMonthGregorianDateInPersianCalendar)" +
            "                    set @PersianDay = @index + @StartDayGregorianDateInPersianCalendar - 1" +
            "                else" +
            "                    set @PersianDay = @index" +
            "                break" +
            "            end" +
            "        else" +
            "        begin" +
            "            set @index = @index - @mdays;" +
            "            set @m_index = @m_index + 1" +
            "        end" +
            "    end" +

            "    set @ResultVar =" +
            "    convert(varchar(4), @PersianYear) +" +
            "    right('0' + convert(varchar(2), @PersianMonth), 2) +" +
            "    right('0' + convert(varchar(2), @PersianDay), 2)" +

            "    RETURN @ResultVar " +
            " END";

            // Created last, because its body calls all three functions created before it.
            return BRADATEC.clsGeneralTools.ExecuteCommand(m_strConnectionString, strQuery, ref strError, "");
        }

        /// <summary>
        /// Creates the four functions in dependency order and stops at the first one whose creation
        /// ExecuteCommand does not report as successful. A later function is therefore attempted
        /// only when every earlier one was created by this same call. Nothing is returned, and the
        /// error texts are dropped, so a caller cannot learn from here which step stopped the
        /// chain.
        /// </summary>
        private void CreateFunctionsConvertGregorianToPersianDate_CallCenter()
        {
            if (CreateFunctionIsLeaper_CallCenter())
            {
                if (CreateFunctionNumberOfDaysInMonthGregorian_CallCenter())
                {
                    if (CreateFunctionNumberOfDayInMonthPersian_CallCenter())
                    {
                        CreateFunctionGregorianToPersian_CallCenter();
                    }
                }
            }
        }

        /// <summary>
        /// Returns a WHERE fragment that starts with ' and ', so it can be appended straight after
        /// another condition. eIn keeps Direction 1 answered rows, eOut keeps Direction 0
        /// non-internal rows whether answered or not, eMissed keeps every unanswered row in either
        /// direction, and eExtToExt keeps Direction 0 internal answered rows. eAll, and any value
        /// not listed here such as eManual or eVoice, give an empty string and so apply no
        /// call-type filter.
        /// </summary>
        private string CreateStringOfCallType_CallCenter(ucCallReport.eCallType cType)
        {
            string strC = "";

            switch (cType)
            {
                case ucCallReport.eCallType.eAll:
                    break;
                case ucCallReport.eCallType.eIn:
                    strC = " and Direction = 1 and IsNotAnswer = 0";
                    break;
                case ucCallReport.eCallType.eOut:
                    strC = " and Direction = 0 and IsInternal = 0 ";
                    break;
                case ucCallReport.eCallType.eMissed:
                    strC = " and IsNotAnswer = 1 ";
                    break;
                case ucCallReport.eCallType.eExtToExt:
                    strC = " and Direction = 0 and IsInternal = 1 and IsNotAnswer = 0";
                    break;
            }
            return strC;

        }

        /// <summary>
        /// Returns the SQL expression a call-center date report groups on, built from
        /// dbo.GregorianToPersian(StartDate). Dividing the eight-character text by an integer makes
        /// SQL Server convert it to int first. So '14030102' / 10000 = 1403 for years and / 100 =
        /// 140301 for months, while the day level keeps the text, which converts the same way when
        /// compared with a number. Any other eDateType gives an empty string.
        /// </summary>
        private string CreateStringOfStartDate_CallCenter(ucCallReport.eDateType dType)
        {
            string strD = "";

            switch (dType)
            {
                case ucCallReport.eDateType.eYear:
                    strD = "([dbo].[GregorianToPersian](StartDate) / 10000)";
                    break;
                case ucCallReport.eDateType.eMonth:
                    strD = "([dbo].[GregorianToPersian](StartDate) / 100)";
                    break;
                case ucCallReport.eDateType.eDay:
                    strD = "([dbo].[GregorianToPersian](StartDate))";
                    break;
            }

            return strD;
        }

        /// <summary>
        /// Totals the calls, or their durations, for a chosen list of values in one call-center
        /// column. The fill's boolean result and error text are ignored, and the table is returned
        /// as FillDataTable left it.
        /// </summary>
        private DataTable GetQueryOnAnyColumnInSpecified_CallCenter(string strColumnName, string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            // Each comma-separated entry becomes one LIKE term, trimmed and with single quotes
            // doubled, so '%' and '_' act as wildcards. "101, 2%" gives Ext like '101' or Ext like
            // '2%'. An empty strCases still yields one empty entry, which matches only empty
            // values. Each distinct matching value gets its own row, so a wildcard entry can
            // return many rows.
            string[] strKeys = strCases.Split(',');
            string strSecPart = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strSecPart.Length > 0)
                    strSecPart += " or ";

                strSecPart += strColumnName + " like '" + strKeys[i].Trim().Replace("'", "''") + "' ";
            }
            // The OR terms are bracketed so that the appended ' and ...' call-type filter applies
            // to the whole list. Without the brackets, a or b and c would read as a or (b and c),
            // and the filter would bind only to the last entry.
            strSecPart = "(" + strSecPart + ")";

            string strCallType = CreateStringOfCallType_CallCenter(cType);

            string query = "";
            if (bInAllTable)
            {
                // The grouped column comes first and the total second, matching the two-column
                // shape every report returns.
                query = " select " + strColumnName + " , " + strTOPQuery + " as c " +
                    " from [dbo].[CallCenterMessage] " +
                    " where " + strSecPart + " " + strCallType + " " +
                    " group by " + strColumnName + " ";

                // The per-table grouped query is the template handed to
                // MakeQueryForAllCallCenterMsgTable, naming [dbo].[CallCenterMessage] as the table
                // the helper works from.
                query = DraleDor.clsGeneralTools.MakeQueryForAllCallCenterMsgTable(m_strConnectionString, query, "");
                // The outer select regroups the combined rows by the same column and adds their c
                // values, so a value present in several tables gets one row with the summed total.
                // Ext 101 with 4 calls in one table and 6 in another gives the single row 101, 10.
                query = "select " + strColumnName + ", sum(c) from (" + query + ") tbl group by " + strColumnName;
            }
            else
            {

                query = " select " + strColumnName + " , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where " + strSecPart + " " + strCallType + " " +
                    " group by " + strColumnName + " ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns up to iTop groups of a call-center column, skipping NULL values and filtering by
        /// call type, sorted by searchType. TOP takes the first rows in the appended ORDER BY. So
        /// Descending with iTop 5 gives the five values with the largest totals, Ascending the five
        /// smallest, and Name the five lowest column values.
        /// </summary>
        private DataTable GetQueryOnAnyColumnInRange_CallCenter(string strColumnName, eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallCenter(cType);

            string query = "";
            if (!bInAllTable)
            {
                // In the single-table path, TOP, GROUP BY and the later ORDER BY all sit in one
                // select, so TOP counts groups, not raw calls.
                query = " select TOP (" + iTop.ToString() + ") " + strColumnName + ", " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where not " + strColumnName + " is null " + strCallType + " " +
                    " group by " + strColumnName + " ";
            }
            else
            {
                query = " select " + strColumnName + ", " + strTOPQuery + " as c " +
                    " from [dbo].[CallCenterMessage] " +
                    " where not " + strColumnName + " is null " + " " + strCallType + " " +
                    " group by " + strColumnName + " ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallCenterMsgTable(m_strConnectionString, query, "");

                // In the all-table path, TOP goes on the outer regrouping, so the cut happens only
                // after totals are summed across tables. A value that is small in each table but
                // large overall can still make the list.
                query = " select TOP (" + iTop.ToString() + ") " + strColumnName + ", sum(c) as c from (" + query + ") tbl group by " + strColumnName;
            }

            // ORDER BY is appended last, after the regroup in the all-table path, so it sorts the
            // final totals. Ordering by the alias c works because SQL Server lets ORDER BY use
            // select-list aliases.
            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by " + strColumnName + " ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Totals calls for chosen converted-date values. Each entry goes through ToNumberLiteral
        /// and is compared with the date expression, so entries must be written in the converted
        /// number form: year 1403, month 140301, day 14030102. An entry with slashes such as
        /// '1403/01' is not a number, becomes NULL, and matches nothing.
        /// </summary>
        private DataTable GetQueryOfStartTimeInSpecified_CallCenter(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, ucCallReport.eDateType dType, bool bIsDuration)
        {
            string strStartDate = CreateStringOfStartDate_CallCenter(dType);
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                // Each entry yields a term such as ([dbo].[GregorianToPersian](StartDate) / 100) =
                // 140301. The function is evaluated for every row the WHERE tests.
                strFinal += strStartDate + " = " + ToNumberLiteral(strKeys[i]);
            }
            // Bracketed for the same reason as in the column report, so the call-type fragment
            // filters every date term.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallCenter(cType);

            string query = "";
            // The expression is aliased d so that the outer regroup in the all-table path can
            // refer to it by name; inside each table the group by has to repeat the full
            // expression.
            if (bInAllTable)
            {
                query = " select " + strStartDate + " as d, " + strTOPQuery + " as c " +
                    " from [dbo].[CallCenterMessage]" +
                    " where  " + strFinal + " " + strCallType + " " +
                    " group by " + strStartDate + " ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallCenterMsgTable(m_strConnectionString, query, "");
                // Grouping by the expression inside and by d outside gives one row per date value,
                // with c summed over every table in which that value occurs.
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select " + strStartDate + " as d, " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "]" +
                    " where  " + strFinal + " " + strCallType + " " +
                    " group by " + strStartDate + " ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Works like the column Range report, but groups on the converted date expression, aliased
        /// d, and leaves out rows whose StartDate is NULL. With Name ordering, rows sort by d, so
        /// TOP keeps the lowest year, yyyymm or yyyymmdd values present.
        /// </summary>
        private DataTable GetQueryOfStartTimeInRange_CallCenter(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, ucCallReport.eDateType dType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallCenter(cType);

            string query = "";
            string strStartDate = CreateStringOfStartDate_CallCenter(dType);

            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") " + strStartDate + " as d , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where not StartDate is null " + strCallType + " " +
                    " group by " + strStartDate + " ";
            }
            else
            {
                query = " select " + strStartDate + " as d , " + strTOPQuery + " as c " +
                    " from [dbo].[CallCenterMessage] " +
                    " where not StartDate is null " + " " + strCallType + " " +
                    " group by " + strStartDate + " ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallCenterMsgTable(m_strConnectionString, query, "");
                // TOP and the later ORDER BY apply to the summed totals, so both the cut and the
                // sort see the totals across tables.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";
            }

            // Name falls to ordering by d, the date value, rather than by any text label.
            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Range report over the Ext column of the call-center tables. The public wrappers take
        /// bIsDuration before bInAllTable and reorder the arguments for the builder.
        /// </summary>
        public DataTable ShowExtentionInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInRange_CallCenter("Ext", searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Same Range report grouped by the Co column, with NULL Co rows left out by the builder's
        /// not-null filter.
        /// </summary>
        public DataTable ShowCoInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInRange_CallCenter("Co", searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Range report grouped by CallerID in the call-center tables.
        /// </summary>
        public DataTable ShowCallerIdInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInRange_CallCenter("CallerID", searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Groups by CallNumber, the call-center column; the call-info reports use the CallNumbers
        /// column instead.
        /// </summary>
        public DataTable ShowCallNumberInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInRange_CallCenter("CallNumber", searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Year level groups on GregorianToPersian(StartDate) / 10000, giving values such as 1403.
        /// </summary>
        public DataTable ShowYearInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInRange_CallCenter(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eDateType.eYear, bIsDuration);
        }

        /// <summary>
        /// Month level divides by 100, giving values such as 140301.
        /// </summary>
        public DataTable ShowMonthInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInRange_CallCenter(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eDateType.eMonth, bIsDuration);
        }

        /// <summary>
        /// Day level uses the full eight-character converted date, such as 14030102.
        /// </summary>
        public DataTable ShowDayInRange_InternalCall(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInRange_CallCenter(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eDateType.eDay, bIsDuration);
        }

        /// <summary>
        /// Specified report on Ext. Each comma-separated entry is a LIKE pattern, so '10_' matches
        /// any three-character value that starts with 10.
        /// </summary>
        public DataTable ShowExtentionInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInSpecified_CallCenter("Ext", strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Co entries are LIKE patterns as well; an entry without wildcards needs an exact match.
        /// </summary>
        public DataTable ShowCoInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInSpecified_CallCenter("Co", strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// In the call-center tables, CallerID is matched with LIKE text patterns, unlike the
        /// call-info CallerID report, which compares numbers.
        /// </summary>
        public DataTable ShowCallerIdInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInSpecified_CallCenter("CallerID", strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// CallNumber entries are LIKE patterns with single quotes doubled before they are placed
        /// in the query.
        /// </summary>
        public DataTable ShowCallNumberInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOnAnyColumnInSpecified_CallCenter("CallNumber", strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Year entries must be whole converted years such as 1403.
        /// </summary>
        public DataTable ShowYearInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInSpecified_CallCenter(strCases, bInAllTable, strTableName, cType, ucCallReport.eDateType.eYear, bIsDuration);
        }

        /// <summary>
        /// Month entries take the six-digit form such as 140301, not the 'year/month' form that the
        /// call-info month report splits on.
        /// </summary>
        public DataTable ShowMonthInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInSpecified_CallCenter(strCases, bInAllTable, strTableName, cType, ucCallReport.eDateType.eMonth, bIsDuration);
        }

        /// <summary>
        /// Day entries take the eight-digit form such as 14030102; slashes turn the entry into
        /// NULL.
        /// </summary>
        public DataTable ShowDayInSpecified_InternalCall(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInSpecified_CallCenter(strCases, bInAllTable, strTableName, cType, ucCallReport.eDateType.eDay, bIsDuration);
        }

        #endregion

        #region

        private void CreateSelecForCurrentMonth_CallInfo(ref string strSelect)
        {
            PersianCalendar persianCalendar = new PersianCalendar();
            string strYear = persianCalendar.GetYear(DateTime.Now).ToString("0000");
            string strMonth = persianCalendar.GetMonth(DateTime.Now).ToString("00");

            strSelect.ToLower().Replace("offlinecallinfo", "OfflineCallInfo_" + strYear + strMonth);

        }

        /// <summary>
        /// Maps the call type to a CallType LIKE filter for the call-info tables. The patterns
        /// contain no '%', so each matches only values of that exact length. 'Missed_Call'
        /// therefore does not take in 'Incoming_Missed_Call'. '_' is still a one-character
        /// wildcard, so 'Incoming_Call' also matches any single character in that position. eAll,
        /// and values handled only by the call-center mapping such as eExtToExt, give no filter.
        /// </summary>
        private string CreateStringOfCallType_CallInfo(ucCallReport.eCallType cType)
        {
            string strC = "";

            switch (cType)
            {
                case ucCallReport.eCallType.eAll:
                    break;
                case ucCallReport.eCallType.eIn:
                    strC = " and CallType like 'Incoming_Call'";
                    break;
                case ucCallReport.eCallType.eOut:
                    strC = " and CallType like 'Outgoing_Call'";
                    break;
                case ucCallReport.eCallType.eMissed:
                    strC = " and CallType like 'Missed_Call'";
                    break;
                case ucCallReport.eCallType.eManual:
                    strC = " and CallType like 'Manual_Call'";
                    break;
                case ucCallReport.eCallType.eVoice:
                    strC = " and CallType like 'Voice_Call'";
                    break;
                case ucCallReport.eCallType.eDisconnect:
                    strC = " and CallType like 'Tel_Disconnected_Call'";
                    break;
                case ucCallReport.eCallType.eIn_Miss:
                    strC = " and CallType like 'Incoming_Missed_Call'";
                    break;
                case ucCallReport.eCallType.eOut_Miss:
                    strC = " and CallType like 'Outgoing_Missed_Call'";
                    break;
            }
            return strC;
        }

        /// <summary>
        /// Totals call-info rows for chosen dates typed in the user's form. Year entries are plain
        /// numbers such as '1402', month entries are 'year/month', and day entries are
        /// 'year/month/day'. The parts are joined as text and compared with StartSaveDatePersian
        /// divided down to that level.
        /// </summary>
        private DataTable GetQueryOfStartTimeInSpecified_CallInfo(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, ucCallReport.eDateType dType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                // The three level checks are separate ifs rather than else-ifs. For a year, month
                // or day eDateType, exactly one of them matches, so each entry adds one term after
                // its ' or '.
                if (dType == ucCallReport.eDateType.eYear)
                {
                    // A year entry is compared whole: '1402' gives StartSaveDatePersian / 10000 =
                    // 1402, while '1402/05' is not a number, becomes NULL and matches nothing.
                    strFinal += " StartSaveDatePersian / 10000 = " + ToNumberLiteral(strKeys[i]) + " ";
                }
                if (dType == ucCallReport.eDateType.eMonth)
                {
                    // An entry without exactly one slash adds a condition that matches nothing,
                    // so the " or " already added still joins a complete term.
                    string[] tmp = strKeys[i].Split('/');
                    if (tmp.Length == 2)
                    {
                        // A non-numeric year or month makes the joined value NULL, which matches
                        // nothing.
                        // The parts are joined as text, so the month must be zero-padded.
                        // "1402/05" gives 140205, while "1402/5" gives 14025.
                        strFinal += " StartSaveDatePersian / 100 = " + ToNumberLiteral(tmp[0].Trim() + tmp[1].Trim()) + " ";
                    }
                    else
                        strFinal += " 1 = 0 ";
                }
                // Day entries need exactly two slashes. '1402/05/01' joins to 14020501, while
                // unpadded parts change the value: '1402/5/1' gives 140251, which no yyyymmdd
                // value equals.
                if (dType == ucCallReport.eDateType.eDay)
                {
                    string[] tmp = strKeys[i].Split('/');
                    if (tmp.Length == 3)
                    {
                        strFinal += " StartSaveDatePersian = " + ToNumberLiteral(tmp[0].Trim() + tmp[1].Trim() + tmp[2].Trim()) + " ";
                    }
                    else
                        strFinal += " 1 = 0 ";
                }
            }
            // Bracketing keeps the call-type fragment, appended right after, applying to every
            // date term.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallInfo(cType);
            string strDate = "";

            // The grouped expression uses the same divisor as the filter terms, so each returned d
            // is in the form the entries were joined to: 1402, 140205 or 14020501. eDay, and any
            // other value, use the undivided column.
            if (dType == ucCallReport.eDateType.eYear)
            {
                strDate = " StartSaveDatePersian / 10000 ";
            }
            else if (dType == ucCallReport.eDateType.eMonth)
            {
                strDate = " StartSaveDatePersian / 100 ";
            }
            else
            {
                strDate = " StartSaveDatePersian ";
            }

            string query = "";
            if (bInAllTable)
            {
                // strCallType starts with ' and ', so it can follow the closing bracket of
                // strFinal directly.
                query = " select " + strDate + " as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where " + strFinal + strCallType + " group by " + strDate + " ";

                // The OfflineCallInfo query is the template given to MakeQueryForAllCallInfoTable
                // for expansion over the call-info tables.
                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // The outer regroup sums c per d, so a date present in several tables appears once
                // with its combined total.
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select " + strDate + " as d, " + strTOPQuery + " as c " +
                   " from [dbo].[" + strTableName + "] " +
                   " where " + strFinal + strCallType + " group by " + strDate + " ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns the TOP-n call-info totals at a date level, leaving out rows whose
        /// StartSaveDatePersian is NULL. With Name ordering, rows sort by d, so iTop 12 at month
        /// level gives the twelve lowest month values present.
        /// </summary>
        private DataTable GetQueryOfStartTimeInRange_CallInfo(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, ucCallReport.eDateType dType, bool bIsDuration)
        {

            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string strDate = "";

            // The divisor picks the level: dividing a yyyymmdd value by 10000 keeps the year, and
            // dividing by 100 keeps year and month, as in 14020515 / 100 = 140205 under integer
            // division.
            if (dType == ucCallReport.eDateType.eYear)
            {
                strDate = " StartSaveDatePersian / 10000 ";
            }
            else if (dType == ucCallReport.eDateType.eMonth)
            {
                strDate = " StartSaveDatePersian / 100 ";
            }
            else
            {
                strDate = " StartSaveDatePersian ";
            }
            string query = "";

            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") " + strDate + " as d , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where not StartSaveDatePersian is null " + strCallType + " group by " + strDate + " ";
            }
            else
            {
                query = " select " + strDate + " as d , " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where not StartSaveDatePersian is null " + strCallType + " " +
                    " group by " + strDate + "  ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // In the all-table path, TOP sits on the regroup, so the cut is made from totals
                // summed across tables.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";
            }

            // Sorting is appended after TOP is in place; SQL Server applies TOP to the ordered
            // result, so the direction decides which groups are kept.
            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Totals calls per card or per channel for chosen entries. Both inner joins are always
        /// made, so a call row without matching card and channel rows is not counted, even in card
        /// mode. In card mode each entry is a card number. In channel mode each entry is
        /// 'card-channel', so '2-5' becomes card.CardNum = 2 and channel.ChannelNum = 5.
        /// </summary>
        private DataTable GetQueryOfCardChannelInSpecified_CallInfo(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, ucCallReport.eCardChannel dType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                if (dType == ucCallReport.eCardChannel.eCard)
                {
                    strFinal += " card.CardNum = " + ToNumberLiteral(strKeys[i]);
                }
                else
                {
                    // A channel entry without exactly one '-' adds a condition that matches nothing.
                    string[] tmp = strKeys[i].Trim().Split('-');
                    if (tmp.Length == 2)
                    {
                        // No brackets are needed around each pair, because AND binds tighter than
                        // OR: 'a and b or c and d' keeps both pairs whole. Spaces around the '-'
                        // are kept, and ToNumberLiteral trims them.
                        strFinal += " card.CardNum = " + ToNumberLiteral(tmp[0]) + " and channel.ChannelNum =" + ToNumberLiteral(tmp[1]);
                    }
                    else
                        strFinal += " 1 = 0 ";
                }
            }
            // The outer brackets keep the appended call-type filter applying to every card or
            // channel term.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallInfo(cType);

            // In channel mode the result groups by ChannelNum alone. So '2-5' and '3-5' both fall
            // into a single row for channel 5, with their counts added.
            string strField = dType == ucCallReport.eCardChannel.eCard ? "card.CardNum" : "channel.ChannelNum";

            string query = "";
            if (bInAllTable)
            {
                // The aliases info, card and channel are part of the template passed to
                // MakeQueryForAllCallInfoTable, and the filter terms refer to card and channel by
                // those names.
                query = " select " + strField + " as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] as info " +
                    " inner join [dbo].[OfflineCard] as card on card.CardID = info.CardID " +
                    " inner join [dbo].[OfflineChannel] as channel on channel.ChannelID = info.ChannelID " +
                    " where " + strFinal + strCallType + " " +
                    " group by " + strField + " ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");
                // The regroup on d merges per-table totals for the same card or channel number.
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select " + strField + " as d, " + strTOPQuery + " as c " +
                   " from [dbo].[" + strTableName + "] as info " +
                   " inner join [dbo].[OfflineCard] as card on card.CardID = info.CardID " +
                   " inner join [dbo].[OfflineChannel] as channel on channel.ChannelID = info.ChannelID " +
                   " where " + strFinal + strCallType + " " +
                   " group by " + strField + " ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns the TOP-n call totals per card number or per channel number. Apart from the call
        /// type, the only row filter is the not-null check on StartSaveDatePersian, and the inner
        /// joins drop calls that have no card or channel row.
        /// </summary>
        private DataTable GetQueryOfCardChannelInRange_CallInfo(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, ucCallReport.eCardChannel dType, bool bIsDuration)
        {

            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            // The field is chosen once and used in both the select list and the group by, so the
            // two always agree.
            string strField = dType == ucCallReport.eCardChannel.eCard ? "card.CardNum" : "channel.ChannelNum";

            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") " + strField + " as d , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] as info " +
                    " inner join [dbo].[OfflineCard] as card on card.CardID = info.CardID " +
                    " inner join [dbo].[OfflineChannel] as channel on channel.ChannelID = info.ChannelID " +
                    " where not StartSaveDatePersian is null " + strCallType + " " +
                    " group by " + strField + " ";
            }
            else
            {
                query = " select " + strField + " as d , " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] as info " +
                    " inner join [dbo].[OfflineCard] as card on card.CardID = info.CardID " +
                    " inner join [dbo].[OfflineChannel] as channel on channel.ChannelID = info.ChannelID " +
                    " where not StartSaveDatePersian is null " + strCallType + " group by " + strField + " ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // TOP on the outer regroup ranks cards or channels by their totals across all
                // tables.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";
            }

            // With Name, the result is ordered by the card or channel number itself.
            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Totals calls per recording server name for chosen LIKE patterns. For example, 'rec%,
        /// main' matches any name starting with rec, plus the exact name main. Calls whose
        /// RecordServerID has no matching OfflineRecordServers row are dropped by the inner join.
        /// </summary>
        private DataTable GetQueryOfRecorderInSpecified_CallInfo(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                strFinal += " recorder.ServerName like '" + strKeys[i].Trim().Replace("'", "''") + "'";
            }
            // Bracketed so that the call-type filter added next applies to every name pattern, not
            // only the last one.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";

            if (bInAllTable)
            {
                query = " select recorder.ServerName as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] as info " +
                    " inner join [dbo].[OfflineRecordServers] as recorder on recorder.ServerID = info.RecordServerID " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by recorder.ServerName ";

                // The joined query is the template for the all-table helper, and the outer select
                // regroups the rows by server name.
                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select recorder.ServerName as d, " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] as info " +
                    " inner join [dbo].[OfflineRecordServers] as recorder on recorder.ServerID = info.RecordServerID " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by recorder.ServerName ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns the TOP-n call totals per recording server name, leaving out rows with NULL
        /// StartSaveDatePersian. With Name ordering, the names sort by the column's collation.
        /// </summary>
        private DataTable GetQueryOfRecorderInRange_CallInfo(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";

            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") recorder.ServerName as d, " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] as info " +
                    " inner join [dbo].[OfflineRecordServers] as recorder on recorder.ServerID = info.RecordServerID " +
                    " where not StartSaveDatePersian is null " + strCallType + " group by recorder.ServerName ";
            }
            else
            {
                query = " select recorder.ServerName as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] as info " +
                    " inner join [dbo].[OfflineRecordServers] as recorder on recorder.ServerID = info.RecordServerID " +
                    " where not StartSaveDatePersian is null " + strCallType + " group by recorder.ServerName  ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // TOP on the outer select keeps the cut after totals are summed across tables for
                // each server name.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";

            }

            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Totals calls for chosen exact Duration values, with each entry parsed as a number, so
        /// '30, 45' gives (Duration = 30 or Duration = 45). With bIsDuration set, each group's c is
        /// that Duration times its call count: 4 calls of 30 give 120.
        /// </summary>
        private DataTable GetQueryOfDurationInSpecified_CallInfo(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                strFinal += " Duration = " + ToNumberLiteral(strKeys[i]) + "";
            }
            // The bracketed list keeps the call-type fragment applying to every duration term.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            if (bInAllTable)
            {
                query = " select Duration as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by Duration ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select Duration as d, " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by Duration ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns the TOP-n durations by call count or by summed time. With Descending and
        /// counting, iTop 10 lists the ten most common durations; with Name, it lists the ten
        /// shortest durations present.
        /// </summary>
        private DataTable GetQueryOfDurationInRange_CallInfo(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") Duration as d , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where not StartSaveDatePersian is null " + strCallType + " group by Duration ";
            }
            else
            {
                query = " select Duration as d , " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where not StartSaveDatePersian is null " + strCallType + " group by Duration ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // The outer regroup adds each duration's totals across tables before TOP picks
                // from them.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";
            }

            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Matches the CallNumbers column with LIKE patterns, with single quotes doubled, so '%123'
        /// matches any value ending in 123. Each distinct matching value becomes its own row.
        /// </summary>
        private DataTable GetQueryOfCallNumbersInSpecified_CallInfo(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                strFinal += " CallNumbers like '" + strKeys[i].Trim().Replace("'", "''") + "' ";
            }
            // Brackets keep the call-type filter applying to the whole OR list.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            if (bInAllTable)
            {
                query = " select CallNumbers as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by CallNumbers ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select CallNumbers as d, " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by CallNumbers ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns the TOP-n CallNumbers values by total, leaving out rows whose
        /// StartSaveDatePersian is NULL.
        /// </summary>
        private DataTable GetQueryOfCallNumbersInRange_CallInfo(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {

            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") CallNumbers as d , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where not StartSaveDatePersian is null " + strCallType + " " +
                    " group by CallNumbers ";
            }
            else
            {
                query = " select CallNumbers as d , " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where not StartSaveDatePersian is null " + strCallType + " " +
                    " group by CallNumbers ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // The cut is taken from totals summed across every call-info table.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";
            }

            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// CallerID entries here are parsed as numbers, unlike the LIKE matching used for
        /// CallNumbers. '0912 345' does not parse because of the inner space and becomes NULL,
        /// while '0912' becomes 912.
        /// </summary>
        private DataTable GetQueryOfCallerIdInSpecified_CallInfo(string strCases, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);

            string[] strKeys = strCases.Split(',');
            string strFinal = "";
            for (int i = 0; i < strKeys.Length; i++)
            {
                if (strFinal.Length > 0)
                    strFinal += " or ";

                strFinal += "CallerID = " + ToNumberLiteral(strKeys[i]);
            }
            // Brackets keep the call-type fragment applying to every CallerID term.
            strFinal = "(" + strFinal + ")";

            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            if (bInAllTable)
            {
                query = " select CallerID as d, " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by CallerID ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");
                query = "select d, sum(c) as c from (" + query + ") tbl group by d ";
            }
            else
            {
                query = " select CallerID as d, " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where " + strFinal + " " + strCallType + " " +
                    " group by CallerID ";
            }
            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Returns the TOP-n CallerID values by total call count or duration, with rows whose
        /// StartSaveDatePersian is NULL left out.
        /// </summary>
        private DataTable GetQueryOfCallerIdInRange_CallInfo(eSearchType searchType, int iTop, bool bInAllTable, string strTableName, ucCallReport.eCallType cType, bool bIsDuration)
        {
            string strTOPQuery = CreateStringOfTypeOfQuery(bIsDuration);
            string strCallType = CreateStringOfCallType_CallInfo(cType);

            string query = "";
            if (!bInAllTable)
            {
                query = " select TOP (" + iTop.ToString() + ") CallerID as d , " + strTOPQuery + " as c " +
                    " from [dbo].[" + strTableName + "] " +
                    " where not StartSaveDatePersian is null " + strCallType + " " +
                    " group by CallerID ";
            }
            else
            {
                query = " select CallerID as d , " + strTOPQuery + " as c " +
                    " from [dbo].[OfflineCallInfo] " +
                    " where not StartSaveDatePersian is null " + strCallType + " " +
                    " group by CallerID ";

                query = DraleDor.clsGeneralTools.MakeQueryForAllCallInfoTable(m_strConnectionString, query, "");

                // TOP sits on the outer select so the ranking uses totals across tables.
                query = " select TOP (" + iTop.ToString() + ") d, sum(c) as c from (" + query + ") tbl group by d ";
            }

            if (searchType == eSearchType.Ascending)
                query += " order by c asc ";
            else if (searchType == eSearchType.Descending)
                query += " order by c desc ";
            else
                query += " order by d ";

            DataTable inTable = new DataTable();
            string cmdError = "";
            BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, query, ref inTable, ref cmdError, "");
            return inTable;
        }

        /// <summary>
        /// Call-info Range reports start here. Like the call-center wrappers, they take bIsDuration
        /// before bInAllTable and reorder the arguments for the builder.
        /// </summary>
        public DataTable ShowRecorderInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfRecorderInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Card mode groups by card.CardNum through the OfflineCard join.
        /// </summary>
        public DataTable ShowCardInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCardChannelInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eCardChannel.eCard, bIsDuration);
        }

        /// <summary>
        /// Channel mode groups by channel.ChannelNum alone, so equal channel numbers on different
        /// cards share one row.
        /// </summary>
        public DataTable ShowChannelInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCardChannelInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eCardChannel.eChannel, bIsDuration);
        }

        /// <summary>
        /// Groups by CallerID in the call-info tables.
        /// </summary>
        public DataTable ShowCallerIdInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCallerIdInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Groups by the call-info CallNumbers column.
        /// </summary>
        public DataTable ShowCallNumberInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCallNumbersInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Groups by Duration; with bIsDuration each total is the duration times its count.
        /// </summary>
        public DataTable ShowDurationInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfDurationInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Year level groups on StartSaveDatePersian / 10000.
        /// </summary>
        public DataTable ShowYearInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eDateType.eYear, bIsDuration);
        }

        /// <summary>
        /// Month level groups on StartSaveDatePersian / 100.
        /// </summary>
        public DataTable ShowMonthInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eDateType.eMonth, bIsDuration);
        }

        /// <summary>
        /// Day level groups on the undivided StartSaveDatePersian value.
        /// </summary>
        public DataTable ShowDayInRange_Call(eSearchType searchType, int iTop, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInRange_CallInfo(searchType, iTop, bInAllTable, strTableName, cType, ucCallReport.eDateType.eDay, bIsDuration);
        }

        /// <summary>
        /// Recorder entries are LIKE patterns matched against server names.
        /// </summary>
        public DataTable ShowRecorderInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfRecorderInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Card entries are plain numbers, parsed by ToNumberLiteral.
        /// </summary>
        public DataTable ShowCardInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCardChannelInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, ucCallReport.eCardChannel.eCard, bIsDuration);
        }

        /// <summary>
        /// Channel entries use the 'card-channel' form such as '2-5'; any other form matches
        /// nothing.
        /// </summary>
        public DataTable ShowChannelInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCardChannelInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, ucCallReport.eCardChannel.eChannel, bIsDuration);
        }

        /// <summary>
        /// CallerID entries are compared as numbers, so non-numeric text matches nothing.
        /// </summary>
        public DataTable ShowCallerIdInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCallerIdInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// CallNumbers entries are LIKE patterns.
        /// </summary>
        public DataTable ShowCallNumberInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfCallNumbersInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Duration entries are exact numeric values.
        /// </summary>
        public DataTable ShowDurationInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfDurationInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, bIsDuration);
        }

        /// <summary>
        /// Year entries are plain years such as 1402.
        /// </summary>
        public DataTable ShowYearInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, ucCallReport.eDateType.eYear, bIsDuration);
        }

        /// <summary>
        /// Month entries use 'year/month' with a zero-padded month, such as '1402/05'.
        /// </summary>
        public DataTable ShowMonthInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, ucCallReport.eDateType.eMonth, bIsDuration);
        }

        /// <summary>
        /// Day entries use 'year/month/day' with zero-padded parts, such as '1402/05/01'.
        /// </summary>
        public DataTable ShowDayInSpecified_Call(string strCases, bool bIsDuration, bool bInAllTable, string strTableName, ucCallReport.eCallType cType)
        {
            return GetQueryOfStartTimeInSpecified_CallInfo(strCases, bInAllTable, strTableName, cType, ucCallReport.eDateType.eDay, bIsDuration);
        }
        #endregion
    }
}
