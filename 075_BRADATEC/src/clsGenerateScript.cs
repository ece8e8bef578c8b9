/*
 * Builds T-SQL script text for SQL Server: database creation, attach and backup, filegroups and
 * data files, tables, columns, primary keys, defaults, foreign keys, simple DML, and INSERT
 * statements that copy existing rows. Most table-level generators come in pairs with the same
 * output format: one reads SMO objects (Table, Column, ForeignKey) and one reads the program's
 * model (clsTable, clsColumn). Column generators feed the ALTER TABLE and CREATE TABLE builders,
 * which call the type-name switches at the end of the class to spell each column type. Every
 * method is static and the class keeps no fields, so nothing carries over between calls. The only
 * database access is the row read in the data-export method, through
 * clsGeneralTools.FillDataTable.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using Microsoft.SqlServer.Management.Smo;
using System.Data.SqlClient;

namespace BRADATEC
{
    /// <summary>
    /// Table, column and constraint names are placed into the SQL exactly as passed, inside []
    /// wherever the template has brackets and bare elsewhere, so a name must be valid in whichever
    /// form its template uses. Many builders end each statement with a GO line. GO is a batch
    /// separator that SQL Server client tools understand but the server does not, so that text must
    /// be split on those lines before it is sent as plain commands.
    /// </summary>
    public class clsGenerateScript
    {

        #region General Key Words 
        /// <summary>
        /// sys.filegroups lists the filegroups of the database the batch is running in, so the NOT
        /// EXISTS guard checks the target database only when the script runs in that database's
        /// context. ALTER DATABASE names the target explicitly in either case. The guard turns a
        /// second run into a no-op rather than a duplicate-filegroup error.
        /// </summary>
        public static string GenerateAddFileGroupToDB(string strDatabaseName, string strGroupFileName)
        {
            return "if NOT EXISTS (SELECT * FROM sys.filegroups where name ='" + strGroupFileName + "') " + Environment.NewLine
                 + "begin " + Environment.NewLine
                 + "ALTER DATABASE " + strDatabaseName + Environment.NewLine
                 + " ADD FILEGROUP " + strGroupFileName + ";" + Environment.NewLine
                 + "end " + Environment.NewLine;
        }
        /// <summary>
        /// The path is joined to the file name with no separator added, so strDatabasePath must end
        /// with one: path C:\Db\ and file Data2 give FILENAME 'C:\Db\Data2.ndf'. strFileName serves
        /// as both the logical NAME and the physical file stem. The filegroup in TO FILEGROUP must
        /// already exist, which GenerateAddFileGroupToDB's script provides when it runs first. SIZE
        /// and FILEGROWTH are fixed in the text and take SQL Server's default unit, megabytes. Like
        /// the filegroup check, sys.database_files is read from the current database.
        /// </summary>
        public static string GenerateAddNewDataFileToDB(string strDatabaseName, string strFileName, string strDatabasePath, string strGroupFileName)
        {
            return "if NOT EXISTS (SELECT * FROM sys.database_files where name ='" + strFileName + "') " + Environment.NewLine
                 + "begin " + Environment.NewLine
                 + "ALTER DATABASE " + strDatabaseName + " " + Environment.NewLine
                 + "ADD FILE " + Environment.NewLine
                 + "(" + Environment.NewLine
                 + "    NAME = " + strFileName + "," + Environment.NewLine
                 + "    FILENAME = '" + strDatabasePath + strFileName + ".ndf'," + Environment.NewLine
                 + "    SIZE = 104," + Environment.NewLine
                 + "    FILEGROWTH = 20" + Environment.NewLine
                 + ")" + Environment.NewLine
                 + "TO FILEGROUP " + strGroupFileName + ";" + Environment.NewLine
                 + "end " + Environment.NewLine;
        }
        //EXEC sp_rename N'Reserves.Reserves', N'Reserve', 'OBJECT'
        public static string GenerateRenameScript(string strOldName, string strNewName)
        {
            // Called with two arguments, sp_rename renames an object. The old name may carry a
            // schema prefix such as Sales.Orders, but sp_rename takes the new text as the complete
            // new name, so that argument should be bare. The N prefix makes both literals Unicode.
            return "EXEC sp_rename N'" + strOldName + "', N'" + strNewName + "';" + Environment.NewLine;
        }
        public static string GenerateRenameDbScript(string strOldDBName, string strNewDBName)
        {
            // Returns a single EXEC line ending in a newline, with no GO. The database is renamed
            // from its current name to strNewDBName.
            return "EXEC sp_renamedb N'" + strOldDBName + "', N'" + strNewDBName + "';" + Environment.NewLine;
        }
        public static string GenerateAlterDBSingleUser(string strDBName)
        {
            // WITH ROLLBACK IMMEDIATE rolls back other sessions' open transactions and disconnects
            // them, so the switch does not wait for them to finish. The database stays single-user
            // until GenerateAlterDBMultiUser's script runs.
            return "ALTER DATABASE " + strDBName + Environment.NewLine+ " SET SINGLE_USER WITH ROLLBACK IMMEDIATE;" + Environment.NewLine;
        }
        public static string GenerateAlterDBMultiUser(string strDBName)
        {
            // Reverses GenerateAlterDBSingleUser. With ROLLBACK IMMEDIATE present, the statement
            // does not wait for other sessions.
            return "ALTER DATABASE " + strDBName + " SET MULTI_USER WITH ROLLBACK IMMEDIATE;" + Environment.NewLine;
        }
        #endregion

        /// <summary>
        /// The query is not limited to a schema, so a table with this name in any schema matches.
        /// It yields one row for each matching column and no rows when the column is absent.
        /// </summary>
        public static string GenerateExistanceColumnInTableScript(string strTableName,string strColumnName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat(" SELECT *  FROM   INFORMATION_SCHEMA.COLUMNS  WHERE  TABLE_NAME = '{0}' AND COLUMN_NAME = '{1}'",strTableName,strColumnName);
            return s.ToString();
        }
        /// <summary>
        /// The four slots are the bracketed name, the type text from GetSqlDataTypeScript_FromDS,
        /// the identity clause and nullability. An identity column Id gives "  [Id] int
        /// IDENTITY(1,1) NOT NULL". A non-identity column leaves the third slot empty, which
        /// produces a double space, as in "  [Name] nvarchar(50)  NULL". No PRIMARY KEY or DEFAULT
        /// is written here.
        /// </summary>
        public static string GenerateColumnScript_FromDS(clsColumn c)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("  [{0}] {1} {2} {3}", c.m_strName, GetSqlDataTypeScript_FromDS(c.m_structDataType),
                                        c.m_structIdentity.m_bIdentity ? "IDENTITY(" + c.m_structIdentity.m_iIdentitySeed.ToString() + "," + c.m_structIdentity.m_iIdentityIncerment.ToString() + ")" : "",
                                        c.m_bNullable? "NULL":"NOT NULL");
            return s.ToString();
        }
        /// <summary>
        /// Gives the same text as GenerateColumnScript_FromDS, but reads the SMO Column. The type
        /// comes from GetSqlDataTypeScript_FromSMO, and IdentitySeed and IdentityIncrement are
        /// printed with ToString.
        /// </summary>
        public static string GenerateColumnScript_FromSMO(Column c)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            s.AppendFormat("  [{0}] {1} {2} {3}", c.Name, GetSqlDataTypeScript_FromSMO(c.DataType),
                                        c.Identity? "IDENTITY(" + c.IdentitySeed.ToString() + "," + c.IdentityIncrement.ToString() + ")":"",
                                        c.Nullable ? "NULL" : "NOT NULL");

            return s.ToString();
        }
        /// <summary>
        /// Adds a fifth slot holding an inline default constraint, named from the table and column
        /// rather than taken from the model. For table Orders, column Qty, type int and default
        /// text 0, the result is "  [Qty] int  NOT NULL CONSTRAINT [DF_Orders_Qty] DEFAULT (0)  ".
        /// In this DS form the clause ends in two spaces and no line break.
        /// </summary>
        public static string GenerateColumnWithDefaultScript_FromDS(clsColumn c, string strTableName)
        {
            System.Text.StringBuilder sDefault = new System.Text.StringBuilder();
            // Reading Length only after the null test keeps a column with no default from
            // throwing. Both null and empty text leave sDefault empty, so the column has no
            // DEFAULT clause.
            if (c.m_structDefault.m_strText != null)
                if (c.m_structDefault.m_strText.Length != 0)
                {
                    sDefault.AppendFormat("CONSTRAINT [DF_{1}_{2}] DEFAULT ({3})  ", Environment.NewLine, strTableName,c.m_strName,c.m_structDefault.m_strText);
                }
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("  [{0}] {1} {2} {3} {4}", c.m_strName, GetSqlDataTypeScript_FromDS(c.m_structDataType),
                                        c.m_structIdentity.m_bIdentity ? "IDENTITY(" + c.m_structIdentity.m_iIdentitySeed.ToString() + "," + c.m_structIdentity.m_iIdentityIncerment.ToString() + ")" : "",
                                        c.m_bNullable ? "NULL" : "NOT NULL",sDefault.ToString());
            return s.ToString();
        }
        /// <summary>
        /// The SMO counterpart of the DS version. Its constraint name is rebuilt as
        /// DF_&lt;table&gt;_&lt;column&gt;, not copied from DefaultConstraint.Name, so a source
        /// default with another name gets a new name here. The default clause ends with a line
        /// break.
        /// </summary>
        public static string GenerateColumnWithDefaultScript_FromSMO(Column c, string strTableName)
        {
            System.Text.StringBuilder sDefault = new System.Text.StringBuilder();
            // DefaultConstraint is null on a column with no default. The && short-circuit stops
            // Text from being read on that null.
            if (c.DefaultConstraint != null && c.DefaultConstraint.Text != null)
                if (c.DefaultConstraint.Text.Length != 0)
                {
                    sDefault.AppendFormat("CONSTRAINT [DF_{1}_{2}] DEFAULT ({3}) {0}", Environment.NewLine,strTableName,c.Name, c.DefaultConstraint.Text);
                }

            System.Text.StringBuilder s = new System.Text.StringBuilder();

            s.AppendFormat("  [{0}] {1} {2} {3} {4}", c.Name, GetSqlDataTypeScript_FromSMO(c.DataType),
                                        c.Identity? "IDENTITY(" + c.IdentitySeed.ToString() + "," + c.IdentityIncrement.ToString() + ")":"",
                                        c.Nullable? "NULL":"NOT NULL",
                                        sDefault.ToString());


            return s.ToString();
        }

        public static string GenerateAlterTableAddColumnScript_FromSMO(Column c,string strTableName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // The table name is bracketed but has no schema, so it resolves through the executing
            // user's default schema. The CREATE TABLE builders, by contrast, always write [dbo].
            s.AppendFormat("ALTER TABLE [{0}] ADD {1}{2}", strTableName, GenerateColumnScript_FromSMO(c), Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateAlterTableAddColumnScript_FromDS(clsColumn c, string strTableName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // Same layout as the SMO version, with the column text built from the model.
            s.AppendFormat("ALTER TABLE [{0}] ADD {1}{2}", strTableName, GenerateColumnScript_FromDS(c), Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateAlterTableAddColumnWithDefaultScript_FromSMO(Column c, string strTableName)
        {
            System.Text.StringBuilder sDefault = new System.Text.StringBuilder();
            if (c.DefaultConstraint != null && c.DefaultConstraint.Text != null)
                if (c.DefaultConstraint.Text.Length != 0)
                {
                    sDefault.AppendFormat("CONSTRAINT [DF_{1}_{2}] DEFAULT ({3}) {0}", Environment.NewLine, strTableName, c.Name, c.DefaultConstraint.Text);
                }

            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // The placeholders appear out of order: {1} is the table, {2} the column definition,
            // {0} the line break and {3} the default. The result puts "ALTER TABLE [T] ADD
            // <column>" on one line and the CONSTRAINT ... DEFAULT clause on the next. T-SQL reads
            // that clause as part of the same column definition, so one statement adds the column
            // and its default.
            s.AppendFormat("ALTER TABLE [{1}] ADD {2}{0} {3}", Environment.NewLine, strTableName, GenerateColumnScript_FromSMO(c), sDefault.ToString());
            return s.ToString();
        }
        public static string GenerateAlterTableAddColumnWithDefaultScript_FromDS(clsColumn c, string strTableName)
        {
            System.Text.StringBuilder sDefault = new System.Text.StringBuilder();
            // A null or empty default text gives an ADD with the column only. Only the text is
            // checked here; m_structDefault.m_strName is not consulted.
            if (c.m_structDefault.m_strText != null)
                if (c.m_structDefault.m_strText.Length != 0)
                {
                    sDefault.AppendFormat("CONSTRAINT [DF_{1}_{2}] DEFAULT ({3}) {0}", Environment.NewLine, strTableName, c.m_strName, c.m_structDefault.m_strText);
                }

            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("ALTER TABLE [{1}] ADD {2}{0} {3}", Environment.NewLine, strTableName, GenerateColumnScript_FromDS(c), sDefault.ToString());
            return s.ToString();
        }
        /// <summary>
        /// Its filter is the complement of the OnlyByPK create scripts. Running
        /// GenerateCreateTableScriptOnlyByPK_FromSMO and then this script therefore defines every
        /// column exactly once, with the key columns first. Each ADD is followed by its own GO
        /// line, so every column is sent in a separate batch.
        /// </summary>
        public static string GenerateAlterTableAddAllColumnsScriptExceptPK_FromSMO(Table t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            foreach (Column c in t.Columns)
            {
                if (!c.InPrimaryKey)
                {
                    s.Append(GenerateAlterTableAddColumnScript_FromSMO(c, t.Name));
                    s.AppendFormat("GO{0}",Environment.NewLine);
                }
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsScriptExceptPK_FromDS(clsTable t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // The model flag m_bPrimeryKey plays the role that InPrimaryKey plays in the SMO form.
            // Columns are visited in m_arrColumn order, so the ALTER statements keep the model's
            // column order.
            foreach (clsColumn c in t.m_arrColumn)
            {
                if (!c.m_bPrimeryKey)
                {
                    s.Append(GenerateAlterTableAddColumnScript_FromDS(c, t.m_strName));
                    s.AppendFormat("GO{0}", Environment.NewLine);
                }
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsWithDefaultScriptExceptPK_FromSMO(Table t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            foreach (Column c in t.Columns)
            {
                if (!c.InPrimaryKey)
                {
                    // Each non-key column carries its inline default, if it has one, through
                    // GenerateAlterTableAddColumnWithDefaultScript_FromSMO.
                    s.Append(GenerateAlterTableAddColumnWithDefaultScript_FromSMO(c, t.Name));
                    s.AppendFormat("GO{0}", Environment.NewLine);
                }
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsWithDefaultScriptExceptPK_FromDS(clsTable t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            foreach (clsColumn c in t.m_arrColumn)
            {
                if (!c.m_bPrimeryKey)
                {
                    // The model version of the loop above. The default comes from
                    // m_structDefault.m_strText.
                    s.Append(GenerateAlterTableAddColumnWithDefaultScript_FromDS(c, t.m_strName));
                    s.AppendFormat("GO{0}", Environment.NewLine);
                }
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsScript_FromSMO(Table t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // Key columns are not skipped, so this is for a table that exists but holds none of
            // these columns. On a table created with its key columns already, the ADD statements
            // for those columns fail with duplicate-name errors.
            foreach (Column c in t.Columns)
            {
                s.Append(GenerateAlterTableAddColumnScript_FromSMO(c, t.Name));
                s.AppendFormat("GO{0}", Environment.NewLine);
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsScript_FromDS(clsTable t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // Every model column, key columns included, gets its own ADD statement and GO.
            foreach (clsColumn c in t.m_arrColumn)
            {
                s.Append(GenerateAlterTableAddColumnScript_FromDS(c, t.m_strName));
                s.AppendFormat("GO{0}", Environment.NewLine);
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsWithDefaultScript_FromSMO(Table t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // All columns, each with its inline default clause when the column has default text.
            foreach (Column c in t.Columns)
            {
                s.Append(GenerateAlterTableAddColumnWithDefaultScript_FromSMO(c, t.Name));
                s.AppendFormat("GO{0}", Environment.NewLine);
            }
            return s.ToString();
        }
        public static string GenerateAlterTableAddAllColumnsWithDefaultScript_FromDS(clsTable t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // The model form of the loop above. It writes one ADD per column, defaults inline,
            // each followed by GO.
            foreach (clsColumn c in t.m_arrColumn)
            {
                s.Append(GenerateAlterTableAddColumnWithDefaultScript_FromDS(c, t.m_strName));
                s.AppendFormat("GO{0}", Environment.NewLine);
            }
            return s.ToString();
        }

        /// <summary>
        /// Unlike the other CREATE TABLE builders, this one adds no GO line after the statement. A
        /// caller that appends more statements supplies the batch break itself. Columns keep their
        /// SMO collection order. No key, default or foreign-key constraint is written; those come
        /// from the ALTER builders.
        /// </summary>
        public static string GenerateCreateTableScript_FromSMO(Table t,string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.Name);
            // The flag puts ", " and a line break before every column except the first, so columns
            // A, B and C come out as "  A, ⏎  B, ⏎  C" with no trailing comma before the closing
            // parenthesis.
            bool bFirst = true;
            foreach (Column c in t.Columns)
            {
                if (bFirst)
                {
                    bFirst = false;
                }
                else
                {
                    s.AppendFormat(", {0}", Environment.NewLine);
                }
                s.Append(GenerateColumnScript_FromSMO(c));
            }

            // strGroupFileName defaults to PRIMARY. Any other filegroup must already exist, for
            // example through GenerateAddFileGroupToDB, or the CREATE fails.
            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine,strGroupFileName);

            return s.ToString();
        }
        public static string GenerateCreateTableScript_FromDS(clsTable t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // The table is always created in the dbo schema, whatever schema the model came from.
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.m_strName);
            bool bFirst = true;
            foreach (clsColumn c in t.m_arrColumn)
            {
                if (bFirst)
                {
                    bFirst = false;
                }
                else
                {
                    s.AppendFormat(", {0}", Environment.NewLine);
                }
                s.Append(GenerateColumnScript_FromDS(c));
            }

            // Ends with a GO line, so this output can be followed directly by further batches.
            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        /// <summary>
        /// Only key columns are written, and the column text carries no PRIMARY KEY clause. The key
        /// itself is added by GenerateAlterTableAddPKScript_FromSMO, and the remaining columns by
        /// the ExceptPK add scripts. With no key columns the parentheses hold no column at all.
        /// </summary>
        public static string GenerateCreateTableScriptOnlyByPK_FromSMO(Table t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.Name);
            bool bFirst = true;
            foreach (Column c in t.Columns)
            {
                // Because the bFirst test sits inside the key filter, the comma logic counts only
                // emitted columns. Non-key columns therefore leave no stray separators.
                if (c.InPrimaryKey)
                {
                    if (bFirst)
                    {
                        bFirst = false;
                    }
                    else
                    {
                        s.AppendFormat(", {0}", Environment.NewLine);
                    }
                    s.Append(GenerateColumnScript_FromSMO(c));
                }
            }

            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateCreateTableScriptOnlyByPK_FromDS(clsTable t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.m_strName);
            bool bFirst = true;
            foreach (clsColumn c in t.m_arrColumn)
            {
                // The same filtering as the SMO version, using the model's m_bPrimeryKey flag.
                if (c.m_bPrimeryKey)
                {
                    if (bFirst)
                    {
                        bFirst = false;
                    }
                    else
                    {
                        s.AppendFormat(", {0}", Environment.NewLine);
                    }
                    s.Append(GenerateColumnScript_FromDS(c));
                }
            }

            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        /// <summary>
        /// Like GenerateCreateTableScript_FromSMO, but each column carries its inline
        /// DF_&lt;table&gt;_&lt;column&gt; default. This form also ends with GO.
        /// </summary>
        public static string GenerateCreateTableWithDefaultScript_FromSMO(Table t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.Name);
            bool bFirst = true;
            foreach (Column c in t.Columns)
            {
                if (bFirst)
                {
                    bFirst = false;
                }
                else
                {
                    s.AppendFormat(", {0}", Environment.NewLine);
                }
                // The table name is passed on so that each default constraint is named
                // DF_<table>_<column>, for example DF_Orders_Qty.
                s.Append(GenerateColumnWithDefaultScript_FromSMO(c,t.Name));
            }

            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateCreateTableWithDefaultScript_FromDS(clsTable t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.m_strName);
            bool bFirst = true;
            foreach (clsColumn c in t.m_arrColumn)
            {
                if (bFirst)
                {
                    bFirst = false;
                }
                else
                {
                    s.AppendFormat(", {0}", Environment.NewLine);
                }
                // The model version. Each default comes from m_structDefault.m_strText and is
                // skipped when that text is null or empty.
                s.Append(GenerateColumnWithDefaultScript_FromDS(c, t.m_strName));
            }

            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateCreateTableWithDefaultScriptOnlyByPK_FromSMO(Table t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // Key columns only, each with its default. The key constraint still comes from a later
            // ALTER TABLE ... ADD PRIMARY KEY.
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.Name);
            bool bFirst = true;
            foreach (Column c in t.Columns)
            {
                if (c.InPrimaryKey)
                {
                    if (bFirst)
                    {
                        bFirst = false;
                    }
                    else
                    {
                        s.AppendFormat(", {0}", Environment.NewLine);
                    }
                    s.Append(GenerateColumnWithDefaultScript_FromSMO(c, t.Name));
                }
            }

            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateCreateTableWithDefaultScriptOnlyByPK_FromDS(clsTable t, string strGroupFileName = "PRIMARY")
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat("CREATE TABLE [dbo].[{1}] ({0}  ", Environment.NewLine, t.m_strName);
            bool bFirst = true;
            foreach (clsColumn c in t.m_arrColumn)
            {
                // The separator is decided only among key columns, as in the other OnlyByPK
                // builders.
                if (c.m_bPrimeryKey)
                {
                    if (bFirst)
                    {
                        bFirst = false;
                    }
                    else
                    {
                        s.AppendFormat(", {0}", Environment.NewLine);
                    }
                    s.Append(GenerateColumnWithDefaultScript_FromDS(c, t.m_strName));
                }

            }

            s.AppendFormat(") ON [{1}]{0}", Environment.NewLine, strGroupFileName);

            s.AppendFormat("GO{0}", Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateDropTableScript(string strTableName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // OBJECT_ID with type N'U' matches only user tables in dbo. When no such table exists,
            // the DROP is skipped and the script does nothing. The guard and the DROP are separate
            // lines but form one IF statement.
            s.AppendFormat("IF OBJECT_ID(N'dbo.{1}', N'U') IS NOT NULL {0}", Environment.NewLine,strTableName);
            s.AppendFormat("DROP TABLE dbo.{1} {0}", Environment.NewLine, strTableName);

            return s.ToString();
        }

        /// <summary>
        /// The key columns are first collected in collection order; that order becomes the key's
        /// column order. A table with no key columns returns string.Empty, so a caller can append
        /// the result unconditionally. The constraint has no name, so SQL Server generates one, and
        /// it is always placed ON [PRIMARY]. Key columns Id and Code on table Orders give "ALTER
        /// TABLE [Orders] ADD PRIMARY KEY ([Id], [Code]) ON [PRIMARY]".
        /// </summary>
        public static string GenerateAlterTableAddPKScript_FromSMO(Table t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            List<Column> lstPK = new List<Column>();
            for (int i = 0; i < t.Columns.Count; i++)
            {
                if (t.Columns[i].InPrimaryKey)
                {
                    lstPK.Add(t.Columns[i]);
                }
            }
            if (lstPK.Count == 0)
                return string.Empty;
            else
            {
                bool bFirst = true;
                string strPKColsName = "";
                // The list is joined by hand: every name is bracketed and every name after the
                // first is preceded by ", ".
                foreach(Column c in lstPK)
                {
                    if (bFirst)
                        bFirst = false;
                    else
                        strPKColsName += ", ";

                    strPKColsName += "[" + c.Name + "]";

                }

                s.AppendFormat("ALTER TABLE [{1}] ADD PRIMARY KEY ({2}) ON [PRIMARY]{0}", Environment.NewLine, t.Name,strPKColsName);
                return s.ToString();
            }
        }
        public static string GenerateAlterTableAddPKScript_FromDS(clsTable t)
        {
            // The model version. It collects columns flagged m_bPrimeryKey in m_arrColumn order
            // and returns string.Empty when there are none.
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            List<clsColumn> lstPK = new List<clsColumn>();
            for (int i = 0; i < t.m_arrColumn.Count; i++)
            {
                if (t.m_arrColumn[i].m_bPrimeryKey)
                {
                    lstPK.Add(t.m_arrColumn[i]);
                }
            }
            if (lstPK.Count == 0)
                return string.Empty;
            else
            {
                bool bFirst = true;
                string strPKColsName = "";
                foreach (clsColumn c in lstPK)
                {
                    if (bFirst)
                        bFirst = false;
                    else
                        strPKColsName += ", ";

                    strPKColsName += "[" + c.m_strName + "]";

                }

                s.AppendFormat("ALTER TABLE [{1}] ADD PRIMARY KEY ({2}) ON [PRIMARY]{0}", Environment.NewLine, t.m_strName, strPKColsName);
                return s.ToString();
            }
        }
        /// <summary>
        /// A column qualifies when its SMO default constraint has a non-empty name. The new
        /// constraint is still named DF_&lt;table&gt;_&lt;column&gt;, not by that source name. The
        /// default text is written as stored, with no parentheses added here. Text (0) on
        /// Orders.Qty gives "ALTER TABLE [Orders] ADD  CONSTRAINT [DF_Orders_Qty]  DEFAULT (0) FOR
        /// [Qty]", then a GO line.
        /// </summary>
        public static string GenerateAlterTableAddDefaultScript_FromSMO(Table t)
        {
            System.Text.StringBuilder sDEFAULT = new System.Text.StringBuilder();
            for (int i = 0; i < t.Columns.Count; i++)
            {
                if (t.Columns[i].DefaultConstraint != null && t.Columns[i].DefaultConstraint.Name != "" && t.Columns[i].DefaultConstraint.Name != null)
                {

                    System.Text.StringBuilder s = new System.Text.StringBuilder();
                    // Placeholder {1} is used twice, for the table and inside the constraint name,
                    // and {2} twice, in the constraint name and in FOR [{2}].
                    s.AppendFormat("ALTER TABLE [{1}] ADD  CONSTRAINT [DF_{1}_{2}]  DEFAULT {3} FOR [{2}] {0}",
                                   Environment.NewLine, t.Name, t.Columns[i].Name, t.Columns[i].DefaultConstraint.Text);
                    s.AppendFormat("GO{0}", Environment.NewLine);
                    sDEFAULT.Append(s.ToString());
                }

            }
            return sDEFAULT.ToString();
        }
        /// <summary>
        /// In the model, a default is recognised by a non-empty m_structDefault.m_strName, and the
        /// written value is m_structDefault.m_strText. Columns without a name produce nothing, and
        /// a table with none returns an empty string.
        /// </summary>
        public static string GenerateAlterTableAddDefaultScript_FromDS(clsTable t)
        {
            System.Text.StringBuilder sDEFAULT = new System.Text.StringBuilder();
            for (int i = 0; i < t.m_arrColumn.Count; i++)
            {
                if (t.m_arrColumn[i].m_structDefault.m_strName != "" && t.m_arrColumn[i].m_structDefault.m_strName != null)
                {

                    System.Text.StringBuilder s = new System.Text.StringBuilder();
                    s.AppendFormat("ALTER TABLE [{1}] ADD  CONSTRAINT [DF_{1}_{2}]  DEFAULT {3} FOR [{2}] {0}",
                                   Environment.NewLine, t.m_strName, t.m_arrColumn[i].m_strName, t.m_arrColumn[i].m_structDefault.m_strText);
                    s.AppendFormat("GO{0}", Environment.NewLine);
                    sDEFAULT.Append(s.ToString());
                }

            }
            return sDEFAULT.ToString();
        }
        /// <summary>
        /// Only constraints that follow the DF_&lt;table&gt;_&lt;column&gt; pattern are found. A
        /// default created under another name is left in place. Each conditional drop is followed
        /// by GO.
        /// </summary>
        public static string GenerateAlterTableDropDefaultScript_FromSMO(Table t)
        {
            System.Text.StringBuilder sDEFAULT = new System.Text.StringBuilder();
            for (int i = 0; i < t.Columns.Count; i++)
            {
                if (t.Columns[i].DefaultConstraint != null && t.Columns[i].DefaultConstraint.Name != "" && t.Columns[i].DefaultConstraint.Name != null)
                {

                    System.Text.StringBuilder s = new System.Text.StringBuilder();
                    // The name in the existence check is compared without brackets, 'DF_t_c',
                    // while the DROP uses the bracketed identifier. The default text
                    // is passed as an argument but the format string never reads it.
                    s.AppendFormat("IF EXISTS (SELECT name FROM sys.objects  WHERE name = 'DF_{1}_{2}'    AND type = 'D')   ALTER TABLE [{1}] DROP CONSTRAINT [DF_{1}_{2}]; {0} ",
                                   Environment.NewLine, t.Name, t.Columns[i].Name, t.Columns[i].DefaultConstraint.Text);
                    s.AppendFormat("GO{0}", Environment.NewLine);
                    sDEFAULT.Append(s.ToString());
                }

            }
            return sDEFAULT.ToString();
        }
        public static string GenerateAlterTableDropDefaultScript_FromDS(clsTable t)
        {
            System.Text.StringBuilder sDEFAULT = new System.Text.StringBuilder();
            for (int i = 0; i < t.m_arrColumn.Count; i++)
            {
                // The model version matches on m_structDefault.m_strName being non-empty, the same
                // gate the add-default DS builder uses.
                if (t.m_arrColumn[i].m_structDefault.m_strName != "" && t.m_arrColumn[i].m_structDefault.m_strName != null)
                {

                    System.Text.StringBuilder s = new System.Text.StringBuilder();
                    s.AppendFormat("IF EXISTS (SELECT name FROM sys.objects  WHERE name = 'DF_{1}_{2}'    AND type = 'D')   ALTER TABLE [{1}] DROP CONSTRAINT [DF_{1}_{2}]; {0} ",
                                   Environment.NewLine, t.m_strName, t.m_arrColumn[i].m_strName, t.m_arrColumn[i].m_structDefault.m_strText);
                    s.AppendFormat("GO{0}", Environment.NewLine);
                    sDEFAULT.Append(s.ToString());
                }

            }
            return sDEFAULT.ToString();
        }
        /// <summary>
        /// Each foreign key is named FK_&lt;table&gt;_&lt;referenced table&gt;, with a counter
        /// appended after the first. On Orders, a first key to Customers is FK_Orders_Customers, a
        /// second to Customers is FK_Orders_Customers1, and a third to Products is
        /// FK_Orders_Products2. The counter covers every key of the table, not each referenced
        /// table.
        /// </summary>
        public static string GenerateAlterTableAddFKScript_FromSMO(Table t)
        {
            System.Text.StringBuilder sAllFKS = new System.Text.StringBuilder();
            // This counter starts at 0 and rises once per key. The 0 case prints no digit, so
            // numbering in names begins at 1 with the second key.
            int iFKIndex = 0;
            foreach (ForeignKey FK in t.ForeignKeys)
            {
                System.Text.StringBuilder s = new System.Text.StringBuilder();
                string strColumnNames,strFKColName;
                string strRefColNames;
                // The first column seeds the lists, so each foreign key must have at least one
                // column. The loop below adds the rest with a leading comma. Columns A and B
                // referencing X and Y give FOREIGN KEY([A],[B]) ... ([X],[Y]).
                strColumnNames = "[" + FK.Columns[0].Name + "]";
                strFKColName = "" + FK.Columns[0].Name;
                strRefColNames = "[" + FK.Columns[0].ReferencedColumn + "]";

                for (int f2 = 1; f2 < FK.Columns.Count; f2++)
                {
                    strColumnNames += ",[" + FK.Columns[f2].Name + "]";
                    strFKColName += "_" + FK.Columns[f2].Name;

                    strRefColNames += ",[" + FK.Columns[f2].ReferencedColumn + "]";
                }

                // WITH CHECK validates existing rows when the key is added, so the ALTER fails if
                // any row has no match in the referenced table. The referenced table is bracketed
                // without a schema.
                s.AppendFormat(" ALTER TABLE [{1}]  WITH CHECK ADD CONSTRAINT [FK_{1}_{2}{3}]  FOREIGN KEY({4}) REFERENCES [{2}] ({5}) ;{0}",
                    Environment.NewLine, t.Name, FK.ReferencedTable, iFKIndex == 0 ? "" : iFKIndex.ToString(), strColumnNames
                    , strRefColNames, strFKColName);
                s.AppendFormat("GO{0}", Environment.NewLine);
                sAllFKS.Append(s.ToString());
                iFKIndex++;
            }
            return sAllFKS.ToString();
        }
        public static string GenerateAlterTableAddFKScript_FromDS(clsTable t)
        {
            System.Text.StringBuilder sAllFKS = new System.Text.StringBuilder();
            int iFKIndex = 0;
            // The model version. Its column names come from m_arrColumn[..].m_strName and
            // m_strRefColumn, and the referenced table comes from m_strRefrencedTable. Each
            // foreign key must hold at least one column.
            foreach (clsTable.structForeignKey FK in t.m_arrstructForeignKey)
            {
                System.Text.StringBuilder s = new System.Text.StringBuilder();
                string strColumnNames,strFKColName;
                string strRefColNames;
                strColumnNames = "[" + FK.m_arrColumn[0].m_strName + "]";
                strFKColName = "" + FK.m_arrColumn[0].m_strName;
                strRefColNames = "[" + FK.m_arrColumn[0].m_strRefColumn + "]";

                for (int f2 = 1; f2 < FK.m_arrColumn.Count; f2++)
                {
                    strColumnNames += ",[" + FK.m_arrColumn[f2].m_strName + "]";
                    strFKColName += "_" + FK.m_arrColumn[f2].m_strName;

                    strRefColNames += ",[" + FK.m_arrColumn[f2].m_strRefColumn + "]";
                }

                s.AppendFormat(" ALTER TABLE [{1}]  WITH CHECK ADD CONSTRAINT [FK_{1}_{2}{3}]  FOREIGN KEY({4}) REFERENCES [{2}] ({5}) ;{0}",
                    Environment.NewLine, t.m_strName, FK.m_strRefrencedTable, iFKIndex == 0 ? "" : iFKIndex.ToString(), strColumnNames
                    , strRefColNames, strFKColName);
                s.AppendFormat("GO{0}", Environment.NewLine);
                sAllFKS.Append(s.ToString());
                iFKIndex++;
            }
            return sAllFKS.ToString();
        }
        //ALTER TABLE [Person].[Address] DROP CONSTRAINT [FK_Address_StateProvince_StateProvinceID];
        public static string GenerateAlterTableDeleteAllFKScript_FromSMO(Table t)
        {
            // Recomputes each constraint name the way the add builder does. A key is dropped only
            // if it was named by that builder and is enumerated here in the same order. Keys under
            // other names make OBJECT_ID return NULL, so they are skipped.
            System.Text.StringBuilder sAllFKS = new System.Text.StringBuilder();
            int iFKIndex = 0;
            foreach (ForeignKey FK in t.ForeignKeys)
            {
                System.Text.StringBuilder s = new System.Text.StringBuilder();
                string strColumnNames,strFKColName;
                string strRefColNames;
                strColumnNames = "[" + FK.Columns[0].Name + "]";
                strFKColName = "" + FK.Columns[0].Name;
                strRefColNames = "[" + FK.Columns[0].ReferencedColumn + "]";

                for (int f2 = 1; f2 < FK.Columns.Count; f2++)
                {
                    strColumnNames += ",[" + FK.Columns[f2].Name + "]";
                    strFKColName += "_" + FK.Columns[f2].Name;

                    strRefColNames += ",[" + FK.Columns[f2].ReferencedColumn + "]";
                }

                // OBJECT_ID with type 'F' accepts the bracketed name and returns NULL when no
                // foreign key has it. The IF then skips the drop, so a rerun is harmless.
                s.AppendFormat(" IF (OBJECT_ID('[FK_{1}_{2}{3}]', 'F') IS NOT NULL) ALTER TABLE [{1}]  DROP CONSTRAINT [FK_{1}_{2}{3}];{0}",
                    Environment.NewLine, t.Name, FK.ReferencedTable, iFKIndex == 0 ? "" : iFKIndex.ToString(), strColumnNames
                    , strRefColNames, strFKColName);
                s.AppendFormat("GO{0}", Environment.NewLine);
                sAllFKS.Append(s.ToString());
                iFKIndex++;
            }
            return sAllFKS.ToString();
        }
        public static string GenerateAlterTableDeleteAllFKScript_FromDS(clsTable t)
        {
            // The model version of the drop. Its names come from the model's referenced table and
            // the same per-table counter.
            System.Text.StringBuilder sAllFKS = new System.Text.StringBuilder();
            int iFKIndex = 0;
            foreach (clsTable.structForeignKey FK in t.m_arrstructForeignKey)
            {
                System.Text.StringBuilder s = new System.Text.StringBuilder();
                string strColumnNames,strFKColName;
                string strRefColNames;
                strColumnNames = "[" + FK.m_arrColumn[0].m_strName + "]";
                strFKColName = "" + FK.m_arrColumn[0].m_strName;
                strRefColNames = "[" + FK.m_arrColumn[0].m_strRefColumn + "]";

                for (int f2 = 1; f2 < FK.m_arrColumn.Count; f2++)
                {
                    strColumnNames += ",[" + FK.m_arrColumn[f2].m_strName + "]";
                    strFKColName += "_" + FK.m_arrColumn[f2].m_strName;

                    strRefColNames += ",[" + FK.m_arrColumn[f2].m_strRefColumn + "]";
                }

                s.AppendFormat(" IF (OBJECT_ID('[FK_{1}_{2}{3}]', 'F') IS NOT NULL) ALTER TABLE [{1}]  DROP CONSTRAINT [FK_{1}_{2}{3}];{0}",
                    Environment.NewLine, t.m_strName, FK.m_strRefrencedTable, iFKIndex == 0 ? "" : iFKIndex.ToString(), strColumnNames
                    , strRefColNames, strFKColName);
                s.AppendFormat("GO{0}", Environment.NewLine);
                sAllFKS.Append(s.ToString());
                iFKIndex++;
            }
            return sAllFKS.ToString();
        }

        /// <summary>
        /// Drops every foreign key on the table, whatever the key's name or schema. Each pass picks
        /// one constraint, builds its DROP with the schema taken from the catalog row, runs it
        /// through exec and checks again. The loop ends when INFORMATION_SCHEMA reports none left
        /// for that table name, and a table with no foreign keys skips the body entirely.
        /// </summary>
        public static string GenerateAlterTableDeleteAllFKScript(string strTableName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            // The match is on table_name alone. When tables with the same name exist in several
            // schemas, all their foreign keys are dropped, each through its own TABLE_SCHEMA.
            s.AppendFormat("while(exists(select 1 from INFORMATION_SCHEMA.TABLE_CONSTRAINTS where CONSTRAINT_TYPE='FOREIGN KEY' and table_name ='{1}')) {0}"
                        + "begin {0}"
                        + "    declare @sql nvarchar(2000) {0}"
                        + "\t SELECT TOP 1 @sql = ('ALTER TABLE ' + TABLE_SCHEMA + '.[{1}] DROP CONSTRAINT [' + CONSTRAINT_NAME + ']') {0}"
                        + "    FROM information_schema.table_constraints {0}"
                        + "    WHERE CONSTRAINT_TYPE = 'FOREIGN KEY' and table_name = '{1}' {0}"
                        + "    exec(@sql) {0}"
                        + "end{0}", Environment.NewLine, strTableName);



            return s.ToString();
        }
        public static string GenerateAlterTableDeleteFKScript(string strTableName,string strFK)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            // There is no existence guard, so the statement fails when the table has no constraint
            // with that name.
            s.AppendFormat("ALTER TABLE [{1}] DROP CONSTRAINT [{2}]{0}", Environment.NewLine, strTableName, strFK);

            return s.ToString();
        }
        public static string GenerateAlterTableCreateFKScript(string strTableName, string strFk,string strFKColumnName,string strRefTableName,string strRefPKColName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            // WITH NOCHECK adds the key without checking existing rows, so a mismatched row does
            // not stop it. SQL Server marks such a constraint as not trusted. New inserts and
            // updates are still checked.
            s.AppendFormat("ALTER TABLE [{1}]  WITH NOCHECK ADD  CONSTRAINT [{2}] FOREIGN KEY([{3}])REFERENCES [{4}]([{5}]){0}", Environment.NewLine, strTableName, strFk, strFKColumnName, strRefTableName, strRefPKColName);

            return s.ToString();
        }

        public static string GenerateAlterTableDisableAllFKScript(string strTableName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // NOCHECK CONSTRAINT ALL switches off both foreign-key and check constraints on the
            // table until GenerateAlterTableEnableAllFKScript's statement runs.
            s.AppendFormat("ALTER TABLE [{1}] NOCHECK CONSTRAINT ALL; {0}", Environment.NewLine, strTableName);
            return s.ToString();
        }
        public static string GenerateAlterTableEnableAllFKScript(string strTableName)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // WITH CHECK re-validates every existing row as each constraint is enabled. The
            // statement therefore fails if rows written while checking was off break a constraint,
            // and on success the constraints are trusted again.
            s.AppendFormat("ALTER TABLE [{1}] WITH CHECK CHECK CONSTRAINT ALL; {0}", Environment.NewLine, strTableName);
            return s.ToString();
        }
        /// <summary>
        /// Uses each foreign key's own m_strName from the model, not the
        /// FK_&lt;table&gt;_&lt;referenced&gt; names the add builders produce. The two match only
        /// when the model stores those names.
        /// </summary>
        public static string GenerateAlterTableDisableFKScript(clsTable t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            
            foreach (clsTable.structForeignKey FK in t.m_arrstructForeignKey)
            {
               s.Append(GenerateAlterTableDisableConstraintScript(t.m_strName,FK.m_strName));
            }
            return s.ToString();
        }
        /// <summary>
        /// Re-enables, with row validation, each named foreign key that
        /// GenerateAlterTableDisableFKScript turned off. It reads the same m_strName values.
        /// </summary>
        public static string GenerateAlterTableEnableFKScript(clsTable t)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            foreach (clsTable.structForeignKey FK in t.m_arrstructForeignKey)
            {
                s.Append(GenerateAlterTableEnableConstraintScript(t.m_strName, FK.m_strName));
            }
            return s.ToString();
        }
        /// <summary>
        /// The constraint name is written without brackets, so a name that needs delimiting must
        /// come in already bracketed.
        /// </summary>
        public static string GenerateAlterTableDisableConstraintScript(string strTableName,string strConstraint)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            s.AppendFormat("ALTER TABLE [{1}] NOCHECK CONSTRAINT {2}; {0}",
                           Environment.NewLine, strTableName,strConstraint);
            return s.ToString();
        }
        /// <summary>
        /// Private; it is reached only through GenerateAlterTableEnableFKScript.
        /// </summary>
        private static string GenerateAlterTableEnableConstraintScript(string strTableName,string strConstraint)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();

            s.AppendFormat("ALTER TABLE [{1}]  WITH CHECK CHECK CONSTRAINT {2}; {0}",
                           Environment.NewLine, strTableName,strConstraint);
            return s.ToString();
        }
        /// <summary>
        /// An empty condition omits WHERE and selects every row. A null condition throws on Length.
        /// strSelectedColumns is written as given, such as * or [A], [B], and strCondition is raw
        /// T-SQL.
        /// </summary>
        public static string GenerateSelectCommand(string strTableName,string strSelectedColumns,string strCondition)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            if (strCondition.Length != 0)
            {
                s.AppendFormat("SELECT {2}{0} FROM [{1}]{0} WHERE {3}{0}", Environment.NewLine, strTableName,strSelectedColumns,strCondition);
            }
            else
            {
                s.AppendFormat("SELECT {2}{0} FROM [{1}]{0}", Environment.NewLine, strTableName,strSelectedColumns);

            }
            return s.ToString();
        }
        public static string GenerateInsertCommand(string strTableName,string strColumns,string strValues)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // Column list and value list are taken as finished text. Values must already be quoted
            // and escaped, as GenerateImportDataScript_FromDS does for its own inserts.
            s.AppendFormat("INSERT INTO [{1}]{0} ({2}) VALUES ({3}){0}", Environment.NewLine, strTableName,strColumns,strValues);
            return s.ToString();
        }
        /// <summary>
        /// Sets one column only; strNewValue is raw T-SQL, so string literals arrive already
        /// quoted. An empty condition drops the WHERE clause and updates every row. A null
        /// condition throws.
        /// </summary>
        public static string GenerateUpdateCommand(string strTableName,string strColumn,string strNewValue,string strCondition)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            if (strCondition.Length != 0)
            {
                s.AppendFormat("UPDATE [{1}]{0} SET {2} = {3}{0} WHERE {4}{0}", Environment.NewLine, strTableName,strColumn,strNewValue,strCondition);
            }
            else
            {
                s.AppendFormat("UPDATE [{1}]{0} SET {2} = {3}{0}", Environment.NewLine, strTableName, strColumn, strNewValue);
            }
            return s.ToString();
        }
        public static string GenerateDeleteCommand(string strTableName,string strCondtion)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // An empty condition produces DELETE FROM [T] with no WHERE, which removes every row.
            // A null condition throws on Length.
            if (strCondtion.Length != 0)
            {
                s.AppendFormat("DELETE FROM [{1}]{0} WHERE {2}{0}", Environment.NewLine, strTableName,strCondtion);
            }
            else
            {
                s.AppendFormat("DELETE FROM [{1}]{0}", Environment.NewLine, strTableName);

            }
            return s.ToString();
        }
        /// <summary>
        /// Data and log files are named from the database: Sales at path C:\Db\ gives
        /// C:\Db\Sales.MDF and C:\Db\Sales_Log.LDF. The path needs its trailing separator. The
        /// collation is fixed as Arabic_CI_AS. IF NOT EXISTS guards only the CREATE; the ALTER
        /// DATABASE lines after it run on every execution, whether the database is new or already
        /// existed.
        /// </summary>
        public static string GenerateCreateDatabaseScript(string strDatabaseName,string strDatabasePath)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat(
            "IF NOT EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = N'{1}') {0}"
            + " CREATE DATABASE [{1}]  ON (NAME = N'{1}', FILENAME = N'{2}{1}.MDF' , SIZE = 104, FILEGROWTH = 20) {0}"
            +" LOG ON (NAME = N'{1}_Log', FILENAME = N'{2}{1}_Log.LDF' , SIZE = 23, FILEGROWTH = 10) COLLATE Arabic_CI_AS {0}",
           Environment.NewLine, strDatabaseName, strDatabasePath);
            // Each option is set by its own ALTER DATABASE, with the database name unbracketed.
            // The statements run in order, so a later setting of the same option replaces an
            // earlier one.
            s.AppendFormat("ALTER DATABASE {1} SET AUTO_CLOSE OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET RECOVERY BULK_LOGGED{0}", Environment.NewLine, strDatabaseName);
            // Follows the BULK_LOGGED line, so the database ends up in SIMPLE recovery.
            s.AppendFormat("ALTER DATABASE {1} SET RECOVERY SIMPLE{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET TORN_PAGE_DETECTION ON{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET READ_WRITE{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET MULTI_USER{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET MULTI_USER{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET AUTO_SHRINK ON{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET ANSI_NULL_DEFAULT OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET RECURSIVE_TRIGGERS OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET ANSI_NULLS OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET CONCAT_NULL_YIELDS_NULL OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET CURSOR_CLOSE_ON_COMMIT OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET CURSOR_DEFAULT GLOBAL{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET QUOTED_IDENTIFIER OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET ANSI_WARNINGS OFF{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET AUTO_CREATE_STATISTICS ON{0}", Environment.NewLine, strDatabaseName);
            s.AppendFormat("ALTER DATABASE {1} SET AUTO_UPDATE_STATISTICS ON{0}", Environment.NewLine, strDatabaseName);


            return s.ToString();
        }
        public static string GenerateAttchDatabaseScript(string strDatabaseName, string strDatabasePath)
        {
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            // Here {0} is the name, {1} the path and {2} the line break. The files expected are
            // <name>_Data.MDF and <name>_Log.LDF, which differ from the <name>.MDF and
            // <name>_Log.LDF names that GenerateCreateDatabaseScript writes. Without EXEC, a
            // procedure call runs only as the first statement of its batch.
            s.AppendFormat("sp_attach_db @dbname = N'{0}', {2} @filename1 = N'{1}{0}_Data.MDF', {2} @filename2 = N'{1}{0}_Log.LDF' {2}", strDatabaseName, strDatabasePath, Environment.NewLine);
            return s.ToString();
        }
        public static string GenerateBackupDatabaseScript(string strDatabaseName,string strDatabasePath,string strFileName ="")
        {
            string strTmp = strFileName;
            // Only an empty string triggers the fallback to the database name. A null strFileName
            // passes through, and AppendFormat prints null as nothing, giving '<path>.Bak'.
            if (strFileName == "")
                strTmp = strDatabaseName;
            System.Text.StringBuilder s = new System.Text.StringBuilder();
            s.AppendFormat(
                "BACKUP DATABASE {1} {0}TO DISK = '{2}{3}.Bak' {0}WITH FORMAT, {0}MEDIANAME = 'SQLServerBackups', {0}NAME = 'Full Backup of {1}'; {0}",
                Environment.NewLine, strDatabaseName, strDatabasePath,strTmp);

            return s.ToString();
        }

        /// <summary>
        /// Returns one INSERT line per row currently in the table, in the model's column order. If
        /// FillDataTable reports failure, the result is an empty string and strError is not passed
        /// on. The output has no GO lines. Because every model column is listed, identity columns
        /// included, the inserts run on a table with an identity column only while IDENTITY_INSERT
        /// is on for it.
        /// </summary>
        public static string GenerateImportDataScript_FromDS(string strConnectionString, clsTable t)
        {
            string strResult = "";
            DataTable dtbl = new DataTable();
            string strError = "";
            // The query selects every column from dbo. Each model column is later read by name
            // from the DataTable, and a model column missing from the result makes the DataRow
            // indexer throw.
            if (clsGeneralTools.FillDataTable(strConnectionString, "select * from [dbo].[" + t.m_strName + "]", ref dtbl, ref strError, ""))
            {
                for (int i = 0; i < dtbl.Rows.Count; i++)
                {
                    string strColumns = "", strValues = "";

                    for (int c = 0; c < t.m_arrColumn.Count; c++)
                    {
                        // The column list is the same for every row but is rebuilt on each pass.
                        // The first entry has no leading comma.
                        strColumns    = strColumns + (strColumns.Length ==0? "" : ", " ) +"["+ t.m_arrColumn[c].m_strName +"]";
                        // A database NULL becomes the bare keyword Null, never quoted, whatever
                        // the column type.
                        if (dtbl.Rows[i][t.m_arrColumn[c].m_strName] == System.DBNull.Value)
                        {
                            strValues = strValues + (strValues.Length == 0 ? "" : ", ") + "Null";
                        }
                        else
                        {
                            // Values are taken from ToString, so dates are formatted with the
                            // current culture; numbers use the invariant culture and binary values
                            // are written as hex literals. Single quotes are doubled before quoting.
                            // For example, O'Neil becomes 'O''Neil'.
                            object objVal = dtbl.Rows[i][t.m_arrColumn[c].m_strName];
                            string strTmp = objVal is byte[] ? "0x" + BitConverter.ToString((byte[])objVal).Replace("-", "")
                                          : objVal is decimal || objVal is double || objVal is float ? Convert.ToString(objVal, System.Globalization.CultureInfo.InvariantCulture)
                                          : objVal.ToString();
                            strTmp = strTmp.Replace("'","''");
                            // The type name is compared case-sensitively. A bool converts to
                            // "True" or "False", and the lowercase comparison maps it to 1 or 0;
                            // any other text becomes 0.
                            if (t.m_arrColumn[c].m_structDataType.m_strName == "Bit")
                            {
                                strTmp = strTmp.ToLower() == "true" ? "1" : "0";                           
                            }

                            // Whether a value is wrapped in quotes depends only on
                            // ValueNeedSemiColom. Types that return false are written unquoted,
                            // exactly as converted above.
                            strValues = strValues + (strValues.Length == 0 ? "" : ", ") + (ValueNeedSemiColom(t.m_arrColumn[c].m_structDataType) ? "'" + strTmp + "'" : strTmp);
                        }

                    }
                    // A row with columns Id and Name gives "insert into [dbo].[T] ([Id], [Name])
                    // values (1, 'O''Neil')" followed by a line break.
                    strResult = strResult + "insert into [dbo].[" + t.m_strName + "] (" + strColumns + ") values (" + strValues + ")" + Environment.NewLine;
                }
            }
            return strResult;
        }

        /// <summary>
        /// Returns true for model type names whose literals must be quoted: character and text
        /// types, date and time types, UniqueIdentifier, Timestamp and Xml. Numeric and binary
        /// types return false, and binary values are already written as 0x hex. The match is
        /// case-sensitive.
        /// </summary>
        public static bool ValueNeedSemiColom(clsColumn.structDataType dt)
        {
            switch (dt.m_strName)
            {
                case "BigInt": return false;   
                case "Binary": return false;   
                case "Bit": return false;   
                case "Char": return true;   
                case "Date": return true;   
                case "DateTime": return true;   
                case "DateTime2": return true;   
                case "DateTimeOffset": return true;   
                case "Decimal": return false;   
                case "Float": return false;   
                case "Geography": return false;   
                case "Geometry": return false;   
                case "HierarchyId": return false;   
                case "Image": return false;   
                case "Int": return false;   
                case "Money": return false;   
                case "NChar": return true;   
                case "NText": return true;   
                case "Numeric": return false;   
                case "NVarChar": return true;   
                case "NVarCharMax": return true;   
                case "Real": return false;   
                case "SmallDateTime": return true;   
                case "SmallInt": return false;   
                case "SmallMoney": return false;   
                case "SysName": return false;   
                case "Text": return true;   
                case "Time": return true;   
                case "Timestamp": return true;   
                case "TinyInt": return false;   
                case "UniqueIdentifier": return true;   
                case "VarBinary": return false;   
                case "VarBinaryMax": return false;   
                case "VarChar": return true;   
                case "VarCharMax": return true;   
                case "Variant": return false;
                case "Xml": return true;    
                // An unlisted name returns false, so values of an unrecognised type are written
                // unquoted.
                default: return false;  
            }
        }
        /// <summary>
        /// Each case string is the name of the SqlDataType member it returns, so "NVarChar" maps to
        /// SqlDataType.NVarChar. Anything unlisted, including other casing, gives SqlDataType.None.
        /// </summary>
        public static Microsoft.SqlServer.Management.Smo.SqlDataType ConvertStringToSqlDataType(string strTypeName)
        {
            switch (strTypeName)
            {
                case "BigInt": return Microsoft.SqlServer.Management.Smo.SqlDataType.BigInt;  
                case "Binary": return Microsoft.SqlServer.Management.Smo.SqlDataType.Binary;  
                case "Bit": return Microsoft.SqlServer.Management.Smo.SqlDataType.Bit;  
                case "Char": return Microsoft.SqlServer.Management.Smo.SqlDataType.Char;  
                case "Date": return Microsoft.SqlServer.Management.Smo.SqlDataType.Date;  
                case "DateTime": return Microsoft.SqlServer.Management.Smo.SqlDataType.DateTime;  
                case "DateTime2": return Microsoft.SqlServer.Management.Smo.SqlDataType.DateTime2;  
                case "DateTimeOffset": return Microsoft.SqlServer.Management.Smo.SqlDataType.DateTimeOffset;  
                case "Decimal": return Microsoft.SqlServer.Management.Smo.SqlDataType.Decimal;  
                case "Float": return Microsoft.SqlServer.Management.Smo.SqlDataType.Float;  
                case "Geography": return Microsoft.SqlServer.Management.Smo.SqlDataType.Geography;  
                case "Geometry": return Microsoft.SqlServer.Management.Smo.SqlDataType.Geometry;  
                case "HierarchyId": return Microsoft.SqlServer.Management.Smo.SqlDataType.HierarchyId;  
                case "Image": return Microsoft.SqlServer.Management.Smo.SqlDataType.Image;  
                case "Int": return Microsoft.SqlServer.Management.Smo.SqlDataType.Int;  
                case "Money": return Microsoft.SqlServer.Management.Smo.SqlDataType.Money;  
                case "NChar": return Microsoft.SqlServer.Management.Smo.SqlDataType.NChar;  
                case "NText": return Microsoft.SqlServer.Management.Smo.SqlDataType.NText;  
                case "Numeric": return Microsoft.SqlServer.Management.Smo.SqlDataType.Numeric;  
                case "NVarChar": return Microsoft.SqlServer.Management.Smo.SqlDataType.NVarChar;  
                case "NVarCharMax": return Microsoft.SqlServer.Management.Smo.SqlDataType.NVarCharMax;  
                case "Real": return Microsoft.SqlServer.Management.Smo.SqlDataType.Real;  
                case "SmallDateTime": return Microsoft.SqlServer.Management.Smo.SqlDataType.SmallDateTime;  
                case "SmallInt": return Microsoft.SqlServer.Management.Smo.SqlDataType.SmallInt;  
                case "SmallMoney": return Microsoft.SqlServer.Management.Smo.SqlDataType.SmallMoney;  
                case "SysName": return Microsoft.SqlServer.Management.Smo.SqlDataType.SysName;  
                case "Text": return Microsoft.SqlServer.Management.Smo.SqlDataType.Text;  
                case "Time": return Microsoft.SqlServer.Management.Smo.SqlDataType.Time;  
                case "Timestamp": return Microsoft.SqlServer.Management.Smo.SqlDataType.Timestamp;  
                case "TinyInt": return Microsoft.SqlServer.Management.Smo.SqlDataType.TinyInt;  
                case "UniqueIdentifier": return Microsoft.SqlServer.Management.Smo.SqlDataType.UniqueIdentifier;  
                case "VarBinary": return Microsoft.SqlServer.Management.Smo.SqlDataType.VarBinary;  
                case "VarBinaryMax": return Microsoft.SqlServer.Management.Smo.SqlDataType.VarBinaryMax;  
                case "VarChar": return Microsoft.SqlServer.Management.Smo.SqlDataType.VarChar;  
                case "VarCharMax": return Microsoft.SqlServer.Management.Smo.SqlDataType.VarCharMax;  
                case "Variant": return Microsoft.SqlServer.Management.Smo.SqlDataType.Variant;
                case "Xml": return Microsoft.SqlServer.Management.Smo.SqlDataType.Xml; 
                default: return Microsoft.SqlServer.Management.Smo.SqlDataType.None;  
            }
        }
        public static string ConvertSqlDataTypeToString(Microsoft.SqlServer.Management.Smo.SqlDataType dt)
        {
            // Enum ToString gives the member name, so for each name listed in
            // ConvertStringToSqlDataType the two methods round-trip: SqlDataType.Int becomes "Int"
            // and converts back to Int.
            return dt.ToString();
        }
        /// <summary>
        /// Returns the T-SQL type text for a column. Decimal and Numeric take the column's precision
        /// and scale, or (18, 0) when the model holds no precision, as a column described in the
        /// framework does. Length types use m_iMaximumLength, so 50 gives
        /// nvarchar(50). An unknown name returns "", which leaves the column definition with no
        /// type.
        /// </summary>
        public static string GetSqlDataTypeScript_FromDS(clsColumn.structDataType dt)
        {
            // Names match case-sensitively, so "nvarchar" in the model falls to the default and
            // yields "". Length types print m_iMaximumLength as it is.
            switch (dt.m_strName)
            {
                case "BigInt": return @"bigint";    
                case "Binary": return @"binary(" + dt.m_iMaximumLength + ")";    
                case "Bit": return @"bit";    
                case "Char": return @"char(" + dt.m_iMaximumLength + ")";    
                case "Date": return @"date";    
                case "DateTime": return @"datetime";    
                case "DateTime2": return @"datetime2";    
                case "DateTimeOffset": return @"datetimeoffset";    
                case "Decimal": return dt.m_iNumericPrecision == 0 ? @"decimal(18, 0)" : @"decimal(" + dt.m_iNumericPrecision + ", " + dt.m_iNumericScale + ")";    
                case "Float": return @"float";    
                case "Geography": return @"geography";    
                case "Geometry": return @"geometry";    
                case "HierarchyId": return @"hierarchyid";    
                case "Image": return @"image";    
                case "Int": return @"int";    
                case "Money": return @"money";    
                case "NChar": return @"nchar(" + dt.m_iMaximumLength + ")";    
                case "NText": return @"ntext";    
                case "Numeric": return dt.m_iNumericPrecision == 0 ? @"numeric(18, 0)" : @"numeric(" + dt.m_iNumericPrecision + ", " + dt.m_iNumericScale + ")";    
                case "NVarChar": return @"nvarchar("+ dt.m_iMaximumLength +")";    
                case "NVarCharMax": return @"nvarchar(MAX)";    
                case "Real": return @"real";    
                case "SmallDateTime": return @"smalldatetime";    
                case "SmallInt": return @"smallint";    
                case "SmallMoney": return @"smallmoney";    
                case "SysName": return @"sysname";      
                case "Text": return @"text";    
                case "Time": return @"time";    
                case "Timestamp": return @"timestamp";    
                case "TinyInt": return @"tinyint";    
                case "UniqueIdentifier": return @"uniqueidentifier";    
                case "VarBinary": return @"varbinary(" + dt.m_iMaximumLength + ")";    
                case "VarBinaryMax": return @"varbinary(MAX)";    
                case "VarChar": return @"varchar(" + dt.m_iMaximumLength + ")";    
                case "VarCharMax": return @"varchar(Max)";    
                case "Variant": return @"sql_variant";
                case "Xml": return @"xml";   
                default: return "";  
            }
        }
        /// <summary>
        /// This is the SMO counterpart of GetSqlDataTypeScript_FromDS and follows the same rules.
        /// It matches on the enum name, and Decimal and Numeric take the column's precision and scale.
        /// </summary>
        public static string GetSqlDataTypeScript_FromSMO(DataType dt)
        {
            // Switching on the enum name lets this switch use the same case labels as the DS
            // version. The two therefore print identical type text for matching columns.
            switch (dt.SqlDataType.ToString())
            {
                case "BigInt": return @"bigint";    
                case "Binary": return @"binary(" + dt.MaximumLength + ")";    
                case "Bit": return @"bit";    
                case "Char": return @"char(" + dt.MaximumLength + ")";    
                case "Date": return @"date";    
                case "DateTime": return @"datetime";    
                case "DateTime2": return @"datetime2";    
                case "DateTimeOffset": return @"datetimeoffset";    
                // Here the SMO precision and scale are written as read, with no fallback for a
                // zero precision. Precision 10 and scale 2 give decimal(10, 2).
                case "Decimal": return @"decimal(" + dt.NumericPrecision + ", " + dt.NumericScale + ")";    
                case "Float": return @"float";    
                case "Geography": return @"geography";    
                case "Geometry": return @"geometry";    
                case "HierarchyId": return @"hierarchyid";    
                case "Image": return @"image";    
                case "Int": return @"int";    
                case "Money": return @"money";    
                case "NChar": return @"nchar(" + dt.MaximumLength + ")";    
                case "NText": return @"ntext";    
                case "Numeric": return @"numeric(" + dt.NumericPrecision + ", " + dt.NumericScale + ")";    
                case "NVarChar": return @"nvarchar("+dt.MaximumLength+")";    
                case "NVarCharMax": return @"nvarchar(MAX)";    
                case "Real": return @"real";    
                case "SmallDateTime": return @"smalldatetime";    
                case "SmallInt": return @"smallint";    
                case "SmallMoney": return @"smallmoney";    
                case "SysName": return @"sysname";      
                case "Text": return @"text";    
                case "Time": return @"time";    
                case "Timestamp": return @"timestamp";    
                case "TinyInt": return @"tinyint";    
                case "UniqueIdentifier": return @"uniqueidentifier";    
                case "VarBinary": return @"varbinary(" + dt.MaximumLength + ")";    
                case "VarBinaryMax": return @"varbinary(MAX)";    
                case "VarChar": return @"varchar(" + dt.MaximumLength + ")";    
                case "VarCharMax": return @"varchar(Max)";    
                case "Variant": return @"sql_variant";
                case "Xml": return @"xml";   
                default: return "";  
            }
        }
    }
}
