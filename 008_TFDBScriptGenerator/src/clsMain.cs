/*
 * Builds SQL Server script text for databases or tables read through clsDatabaseConcept, and can
 * write that text to a .sql file. Each public Get*Script method reads its metadata, then chooses
 * sections by enumScriptType: schema, data, or drop-and-recreate. It appends the result to the
 * caller's ref string, and saves it to a given path or a default path beside the executable. Every
 * public method begins with StartWaitWindow and ends with StopWaitWindow, and logs its progress
 * through AddReport. The optional progress form exists only when the constructor's bShowReport
 * flag is set. clsFile writes the finished text to disk.
 */
using System;
using System.Collections.Generic;
using BRADATEC;
using TFUITools;
using ZennoLin;
using System.IO;
using System.Reflection;
using DraleDor;

namespace TFDBScriptGenerator
{
    /// <summary>
    /// Thin wrapper that owns one StreamWriter for one script file; callers must call Close, as
    /// SaveToFile does, to release the file.
    /// </summary>
    class clsFile
    {
        StreamWriter m_streamWriter;

        /// <summary>
        /// StreamWriter(path) creates the file or overwrites an existing one. AutoFlush pushes
        /// every WriteLine to disk straight away.
        /// </summary>
        public clsFile(string strFilePath)
        {
            m_streamWriter = new StreamWriter(strFilePath);
            m_streamWriter.AutoFlush = true;
        }

        public void Close()
        {
            m_streamWriter.Close();
        }

        /// <summary>
        /// An empty script writes nothing, so the file stays empty. Otherwise the whole text is
        /// written once, followed by a closing GO line and a blank line.
        /// </summary>
        public void WriteScript(string strScript)
        {
            if (strScript.Length > 0)
            {
                m_streamWriter.WriteLine(strScript);
                m_streamWriter.WriteLine("GO");
                m_streamWriter.WriteLine();
            }
        }
    }
    /// <summary>
    /// Holds the connection strings, the log, the metadata reader and the optional progress form
    /// that are shared by every script request. The private Generate* helpers return text
    /// fragments; the public Get*Script methods order those fragments and decide where they go.
    /// </summary>
    public class clsMain
    {
        #region enum
        /// <summary>
        /// Selects how GenerateSchemaTableScript builds a table. The aliases share the integer
        /// value of CreateWithAllColumn, so passing OnlyTable, CreateTables or CreateTable lands in
        /// the CreateWithAllColumn case.
        /// </summary>
        public enum enumTableCreateType
        {
            CreateWithAllColumn,
            CreateWithFirstColumnAlterOtherColumn,
            CreateWithFirstColumnAlterAllColumn,
            // The names the callers use for a table made with all its columns.
            OnlyTable = CreateWithAllColumn, CreateTables = CreateWithAllColumn, CreateTable = CreateWithAllColumn
        }
        /// <summary>
        /// Selects which log method AddReport calls and which list-view icon it uses on the
        /// progress form.
        /// </summary>
        private enum enumLogReport
        {
            eReport, 
            eSuccess,
            eException 
        }
        /// <summary>
        /// Selects which sections the Get*Script methods build. MsSql2k8Script, InsertsAll and
        /// CreateTable are equal to Schema, so they produce the schema-plus-FK output and no data.
        /// </summary>
        public enum enumScriptType
        {
            Schema,
            Data,
            DropSchemaData,
            // The names the callers use for the schema script.
            MsSql2k8Script = Schema, InsertsAll = Schema, CreateTable = Schema
        }
        #endregion enum

        #region member
        /// <summary>
        /// Set once in the constructor. It guards every access to m_frmReport, because the form is
        /// created only when this flag is true, so m_frmReport stays null otherwise.
        /// </summary>
        private bool m_bShowReportingForm = false;
        private frmWaitAndReport m_frmReport;
        string m_strConnectionStringForRead;
        string m_strConnectionStringForExacute;
        MSILog.clsLog m_LogFile;
        /// <summary>
        /// Built from the read connection string. Every ReadDatabase and ReadTable call goes
        /// through it.
        /// </summary>
        clsDatabaseConcept m_TFDB;

        
        #endregion
        #region just for wite report
        /// <summary>
        /// Called from the constructor after the flag is set, so the form exists before any Start,
        /// Finish or AddItemToListView call.
        /// </summary>
        private void CreateWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport = new frmWaitAndReport();
                m_frmReport.Show();
            }
        }
        private void CloseWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Close();
            }
        }
        private void StartWaitWindow(string strReport)
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Start(strReport);
            }

        }
        private void StopWaitWindow()
        {
            if (m_bShowReportingForm)
            {
                m_frmReport.Finish();
            }

        }

        /// <summary>
        /// Always writes to the log file, and mirrors the line to the progress form when it is
        /// shown. Any enum value outside the three cases is ignored.
        /// </summary>
        private void AddReport(enumLogReport eType, string strReport, string strException)
        {
            switch (eType)
            {
                case enumLogReport.eSuccess:
                    m_LogFile.AddSuccessfullyLog(strReport, 1, 3);
                    if (m_bShowReportingForm)
                    {
                        m_frmReport.AddItemToListView(frmWaitAndReport.eReport.eSuccess, strReport);
                    }
                    break;
                case enumLogReport.eReport:
                    m_LogFile.AddReportLog(strReport, 1, 3);
                    if (m_bShowReportingForm)
                    {
                        m_frmReport.AddItemToListView(frmWaitAndReport.eReport.eSuccess, strReport);
                    }
                    break;
                case enumLogReport.eException:
                    // Only the log entry gets the exception text appended. The form's list shows
                    // just strReport.
                    m_LogFile.AddExceptionLog(strReport + ". ex: " + strException, 1, 3);
                    if (m_bShowReportingForm)
                    {
                        m_frmReport.AddItemToListView(frmWaitAndReport.eReport.eException, strReport);
                    }
                    break;
                default:
                    break;
            }
        }
        #endregion
        #region main


        #region constructor
        /// <summary>
        /// The read connection string feeds both m_TFDB and GenerateDataTableScript. The assignment
        /// order matters: m_bShowReportingForm must be set before CreateWaitWindow checks it.
        /// </summary>
        public clsMain(string strCoConnectionStringForRead, string strConnectionStringForExacute, bool bShowReport)
        {

            m_strConnectionStringForRead = strCoConnectionStringForRead;
            m_strConnectionStringForExacute = strConnectionStringForExacute;
            m_bShowReportingForm = bShowReport;
            m_LogFile = new MSILog.clsLog("TFDBScriptGenerator", false, 0);
            m_TFDB = new clsDatabaseConcept(m_strConnectionStringForRead);
            CreateWaitWindow();
        }
        /// <summary>
        /// The finalizer posts the window close to the window's own UI thread.
        /// </summary>
        ~clsMain()
        {
            // BeginInvoke needs a live window handle, so a disposed form or one with no handle is
            // skipped. An InvalidOperationException raised while queuing the close is swallowed,
            // so the finalizer never throws.
            if (m_bShowReportingForm && m_frmReport != null && !m_frmReport.IsDisposed && m_frmReport.IsHandleCreated)
            {
                try
                {
                    m_frmReport.BeginInvoke(new Action(CloseWaitWindow));
                }
                catch (InvalidOperationException)
                {
                }
            }
        }
        #endregion
        /// <summary>
        /// Appends to strScript rather than replacing it, so any text the caller passed in stays at
        /// the front. Each database gets its own header and four sections, so the output is one
        /// complete block per database, in list order. When saving to the default path, the file
        /// name is AllDatabase.sql.
        /// </summary>
        public void GetListDatabaseScript(List<clsSharedColumnTelsaFrameWork_CacheRow> listDatabaseId, ref string strScript, bool bSaveToFile, bool bSaveInDefultPth, string strGivenFilePath, enumTableCreateType eTableCreateType, enumScriptType eScriptType,string strGroupFileName ="PRIMARY")
        {
            StartWaitWindow("DBScriptGenerator");
            AddReport(enumLogReport.eReport, "Start Gererate Script for a list of Databases", "");
            for (int i = 0; i < listDatabaseId.Count; i++)
            {
                // Reads full metadata per id, including db.m_arrTable, which drives every table
                // loop below.
                clsDatabase db = m_TFDB.ReadDatabase("TelsaFrameWork",listDatabaseId[i].m_strId);
                AddReport(enumLogReport.eReport, (i + 1).ToString() + " : " + db.m_strName, "");
                // The header switches to master, issues the create-database text, then switches to
                // the new database so the table scripts that follow run inside it.
                strScript += GenerateDatabaseScript(db);
                strScript += Environment.NewLine + "GO" + Environment.NewLine;
                // Declared inside the loop, so the four sections restart empty for each database
                // and never mix tables across databases.
                string strCreateScript = "", strCreateFKScript = "", strDeleteAllFKScript = "",strDataScript="";
                switch (eScriptType)
                {
                    case enumScriptType.Schema:
                        AddReport(enumLogReport.eReport, "Just schema", "");
                        // Schema mode fills only the create and create-FK sections. The delete-FK
                        // and data sections stay empty, but their GO separators below are still
                        // appended.
                        for (int cntTbl = 0; cntTbl < db.m_arrTable.Count; cntTbl++)
                        {
                            AddReport(enumLogReport.eReport, "table : " + db.m_arrTable[cntTbl].m_strName, "");
                            strCreateScript += GenerateSchemaTableScript(db.m_arrTable[cntTbl],eTableCreateType,true,strGroupFileName);
                            strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;


                            strCreateFKScript += GenerateCreateTableFKScript(db.m_arrTable[cntTbl]);
                            strCreateFKScript += Environment.NewLine + "GO" + Environment.NewLine;
                        }

                        break;
                    case enumScriptType.Data:
                        AddReport(enumLogReport.eReport, "Just Data", "");
                        for (int cntTbl = 0; cntTbl < db.m_arrTable.Count; cntTbl++)
                        {
                            AddReport(enumLogReport.eReport, "table : " + db.m_arrTable[cntTbl].m_strName, "");
                            strDataScript += GenerateDataTableScript(db.m_arrTable[cntTbl]);
                            strDataScript += Environment.NewLine + "GO" + Environment.NewLine;
                        }
                        break;
                    case enumScriptType.DropSchemaData:
                        AddReport(enumLogReport.eReport, "Drop Schema Data", "");
                        // For each table, the drop-and-recreate mode adds to all four sections.
                        // The sections are joined only after the loop, so all FK-delete text for
                        // the database comes before any drop, and all data comes before any FK
                        // creation.
                        for (int cntTbl = 0; cntTbl < db.m_arrTable.Count; cntTbl++)
                        {
                            AddReport(enumLogReport.eReport, "table : " + db.m_arrTable[cntTbl].m_strName, "");
                            strDeleteAllFKScript += GenerateDeleteTableFKScript(db.m_arrTable[cntTbl]);

                            strCreateScript += GenerateDropTableScript(db.m_arrTable[cntTbl]);
                            strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;


                            strCreateScript += GenerateSchemaTableScript(db.m_arrTable[cntTbl],eTableCreateType,true,strGroupFileName);
                            strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;

                            strCreateFKScript += GenerateCreateTableFKScript(db.m_arrTable[cntTbl]);
                            strCreateFKScript += Environment.NewLine + "GO" + Environment.NewLine;

                            strDataScript += GenerateDataTableScript(db.m_arrTable[cntTbl]);
                            strDataScript += Environment.NewLine + "GO" + Environment.NewLine;
                        }

                        break;
                    default:
                        break;
                }
                // Fixed join order: FK deletes, then drops and creates, then data, then FK
                // creates, each followed by GO. For tables A and B this gives deleteFK A, deleteFK
                // B, drop/create A, drop/create B, data A, data B, FK A, FK B.
                strScript += strDeleteAllFKScript;
                strScript += Environment.NewLine + "GO" + Environment.NewLine;
                strScript += strCreateScript;
                  strScript += Environment.NewLine + "GO" + Environment.NewLine;
                  strScript += strDataScript;
                  strScript += Environment.NewLine + "GO" + Environment.NewLine;
                  strScript += strCreateFKScript;
                  strScript += Environment.NewLine + "GO" + Environment.NewLine;
            }
            // The save happens after every database is appended, so the file holds the whole
            // string, including any text the caller passed in.
            if (bSaveToFile)
            {
                AddReport(enumLogReport.eReport, "Must be saved in a file", "");
                if (bSaveInDefultPth)
                {
                    string strFilePath = GetDefaultPath("AllDatabase");
                    AddReport(enumLogReport.eReport, "Must be saved in default path : " + strFilePath, "");
                    SaveToFile(strFilePath, strScript);
                }
                else
                {
                    AddReport(enumLogReport.eReport, "Must be saved in Given path : " + strGivenFilePath, "");
                    SaveToFile(strGivenFilePath, strScript);
                }
            }
            StopWaitWindow();
        }


        /// <summary>
        /// Same flow as GetListDatabaseScript for a single database. The default file is named
        /// after db.m_strName, for example Scripts\Sales\Sales.sql under the executable's folder.
        /// </summary>
        public void GetDatabaseScript(string strDatabaseId, ref string strScript, bool bSaveToFile, bool bSaveInDefultPth, string strGivenFilePath, enumTableCreateType eTableCreateType, enumScriptType eScriptType, string strGroupFileName = "PRIMARY")
        {
            StartWaitWindow("DBScriptGenerator");
            AddReport(enumLogReport.eReport, "Start Gererate Script for one Database", "");

            clsDatabase db = m_TFDB.ReadDatabase("TelsaFrameWork", strDatabaseId);
            AddReport(enumLogReport.eReport, db.m_strName, "");
            strScript += GenerateDatabaseScript(db);
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            string strCreateScript = "", strCreateFKScript = "", strDeleteAllFKScript = "", strDataScript = "";
            // Branch behaviour matches the list version: Schema gives create and FK sections, Data
            // gives the data section only, DropSchemaData gives all four. Any other value leaves
            // all four empty, so only the header and separators are produced.
            switch (eScriptType)
            {
                case enumScriptType.Schema:                
                    AddReport(enumLogReport.eReport, "Just Schema", "");
                    for (int cntTbl = 0; cntTbl < db.m_arrTable.Count; cntTbl++)
                    {
                        AddReport(enumLogReport.eReport, "table : " + db.m_arrTable[cntTbl].m_strName, "");
                        strCreateScript += GenerateSchemaTableScript(db.m_arrTable[cntTbl], eTableCreateType, true, strGroupFileName);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;


                        strCreateFKScript += GenerateCreateTableFKScript(db.m_arrTable[cntTbl]);
                        strCreateFKScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }

                    break;
                case enumScriptType.Data:
                    AddReport(enumLogReport.eReport, "Just Data", "");
                    for (int cntTbl = 0; cntTbl < db.m_arrTable.Count; cntTbl++)
                    {
                        AddReport(enumLogReport.eReport, "table : " + db.m_arrTable[cntTbl].m_strName, "");
                        strDataScript += GenerateDataTableScript(db.m_arrTable[cntTbl]);
                        strDataScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }
                    break;
                case enumScriptType.DropSchemaData:
                    AddReport(enumLogReport.eReport, "Drop Schema Data", "");
                    for (int cntTbl = 0; cntTbl < db.m_arrTable.Count; cntTbl++)
                    {
                        AddReport(enumLogReport.eReport, "table : " + db.m_arrTable[cntTbl].m_strName, "");
                        strDeleteAllFKScript += GenerateDeleteTableFKScript(db.m_arrTable[cntTbl]);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;
                        strCreateScript += GenerateDropTableScript(db.m_arrTable[cntTbl]);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;



                        strCreateScript += GenerateSchemaTableScript(db.m_arrTable[cntTbl], eTableCreateType, true, strGroupFileName);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;

                        strCreateFKScript += GenerateCreateTableFKScript(db.m_arrTable[cntTbl]);
                        strCreateFKScript += Environment.NewLine + "GO" + Environment.NewLine;

                        strDataScript += GenerateDataTableScript(db.m_arrTable[cntTbl]);
                        strDataScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }

                    break;
                default:
                    break;
            }
            // Same section order as in the list version, so FK-delete text for every table
            // precedes the first drop, and FK creation comes after all data.
            strScript += strDeleteAllFKScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += strCreateScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += strDataScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += strCreateFKScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            if (bSaveToFile)
            {
                AddReport(enumLogReport.eReport, "Must be saved in a file", "");
                if (bSaveInDefultPth)
                {
                    string strFilePath = GetDefaultPath(db.m_strName);
                    AddReport(enumLogReport.eReport, "Must be saved in default path : " + strFilePath, "");
                    SaveToFile(strFilePath, strScript);
                }
                else
                {
                    AddReport(enumLogReport.eReport, "Must be saved in Given path : " + strGivenFilePath, "");
                    SaveToFile(strGivenFilePath, strScript);
                }
            }
            StopWaitWindow();
        }

        /// <summary>
        /// Unlike GetListDatabaseScript, no database header is written, so the script runs against
        /// whatever database is current. The four sections are shared across every table in the
        /// list.
        /// </summary>
        public void GetListTableScript(List<clsSharedColumnTelsaFrameWork_CacheRow> listTableId, ref string strScript, bool bSaveToFile, bool bSaveInDefultPth, string strGivenFilePath, enumTableCreateType eTableCreateType, enumScriptType eScriptType, string strGroupFileName = "PRIMARY")
        {
            StartWaitWindow("DBScriptGenerator");
            AddReport(enumLogReport.eReport, "Start Gererate Script for a list of Tables", "");
            // Declared outside the loop, so sections from all listed tables accumulate together
            // and are appended to strScript once, after the loop ends.
            string strCreateScript = "", strCreateFKScript = "", strDeleteAllFKScript = "", strDataScript = "";
            for (int i = 0; i < listTableId.Count; i++)
            {
                // Each id is read on its own; the tables need not belong to the same database.
                clsTable t = m_TFDB.ReadTable("TelsaFrameWork", listTableId[i].m_strId);
                AddReport(enumLogReport.eReport, (i + 1).ToString() + " : " + t.m_strName, "");
                switch (eScriptType)
                {
                    case enumScriptType.Schema:
                        AddReport(enumLogReport.eReport, "Just Schema", "");
                        strCreateScript += GenerateSchemaTableScript(t, eTableCreateType, true, strGroupFileName);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;


                        strCreateFKScript += GenerateCreateTableFKScript(t);
                        strCreateFKScript += Environment.NewLine + "GO" + Environment.NewLine;
                        break;
                    case enumScriptType.Data:
                        AddReport(enumLogReport.eReport, "Just Data", "");
                        strDataScript += GenerateDataTableScript(t);
                        strDataScript += Environment.NewLine + "GO" + Environment.NewLine;
                        break;
                    case enumScriptType.DropSchemaData:
                        AddReport(enumLogReport.eReport, "Drop Schema Data", "");
                        strDeleteAllFKScript += GenerateDeleteTableFKScript(t);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;
                        strCreateScript += GenerateDropTableScript(t);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;



                        strCreateScript += GenerateSchemaTableScript(t, eTableCreateType, true, strGroupFileName);
                        strCreateScript += Environment.NewLine + "GO" + Environment.NewLine;

                        strCreateFKScript += GenerateCreateTableFKScript(t);
                        strCreateFKScript += Environment.NewLine + "GO" + Environment.NewLine;

                        strDataScript += GenerateDataTableScript(t);
                        strDataScript += Environment.NewLine + "GO" + Environment.NewLine;
                        break;
                    default:
                        break;
                }
                
            }
            // Joining after the loop puts every table's FK-delete text before any drop, and every
            // table's FK creation after all data in the list.
            strScript += strDeleteAllFKScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += strCreateScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += strDataScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += strCreateFKScript;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            if (bSaveToFile)
            {
                AddReport(enumLogReport.eReport, "Must be saved in a file", "");
                if (bSaveInDefultPth)
                {
                    // All list-of-tables saves share the default name AllTables, and
                    // GetDefaultPath deletes the previous file of that name first.
                    string strFilePath = GetDefaultPath("AllTables");
                    AddReport(enumLogReport.eReport, "Must be saved in default path : " + strFilePath, "");
                    SaveToFile(strFilePath, strScript);
                }
                else
                {
                    AddReport(enumLogReport.eReport, "Must be saved in Given path : " + strGivenFilePath, "");
                    SaveToFile(strGivenFilePath, strScript);
                }
            }
            StopWaitWindow();
        }

        /// <summary>
        /// The only entry point that exposes bByFk and bByDefault. The other Get*Script methods
        /// always pass bByDefault as true and always include FK creation. Text is appended to
        /// strScript in table order instead of being gathered into four sections.
        /// </summary>
        public void GetTableScript(string strTableId, ref string strScript, bool bSaveToFile, bool bSaveInDefultPth, string strGivenFilePath, enumTableCreateType eTableCreateType, enumScriptType eScriptType, bool bByFk = true, bool bByDefault = true, string strGroupFileName = "PRIMARY")
        {
            StartWaitWindow("DBScriptGenerator");
            AddReport(enumLogReport.eReport, "Start Gererate Script for one Table", "");

            clsTable t = m_TFDB.ReadTable("TelsaFrameWork", strTableId);
            AddReport(enumLogReport.eReport, t.m_strName, "");
            switch (eScriptType)
            {
                case enumScriptType.Schema:                   
                    AddReport(enumLogReport.eReport, "Just Schema", "");
                    strScript += GenerateSchemaTableScript(t, eTableCreateType, bByDefault, strGroupFileName);
                    strScript += Environment.NewLine + "GO" + Environment.NewLine;


                    // When bByFk is false, only the GO separator is added after the schema text.
                    strScript += bByFk ? GenerateCreateTableFKScript(t) : "";
                    strScript += Environment.NewLine + "GO" + Environment.NewLine;

                    break;
                case enumScriptType.Data:
                     AddReport(enumLogReport.eReport, "Just Data", "");
                     // Data mode adds only the data text, with no trailing separator.
                     strScript += GenerateDataTableScript(t);
                    break;
                case enumScriptType.DropSchemaData:
                    AddReport(enumLogReport.eReport, "Drop Schema Data", "");
                    // Drop-and-recreate runs FK delete, drop, create, data and FK create in
                    // sequence for this one table. bByFk is not consulted here, so FK creation is
                    // always included.
                    strScript += GenerateDeleteTableFKScript(t);
                    strScript += Environment.NewLine + "GO" + Environment.NewLine;
                    strScript += GenerateDropTableScript(t);
                    strScript += Environment.NewLine + "GO" + Environment.NewLine;



                    strScript += GenerateSchemaTableScript(t, eTableCreateType, bByDefault, strGroupFileName);
                    strScript += Environment.NewLine + "GO" + Environment.NewLine;

                    strScript += GenerateDataTableScript(t);
                    strScript += Environment.NewLine + "GO" + Environment.NewLine;
                    
                    strScript += GenerateCreateTableFKScript(t);
                    break;
                default:
                    break;
            }
            
            if (bSaveToFile)
            {
                AddReport(enumLogReport.eReport, "Must be saved in a file", "");
                if (bSaveInDefultPth)
                {
                    // The default file is named after the table, for example
                    // Scripts\Orders\Orders.sql.
                    string strFilePath = GetDefaultPath(t.m_strName);
                    AddReport(enumLogReport.eReport, "Must be saved in default path : " + strFilePath, "");
                    SaveToFile(strFilePath, strScript);
                }
                else
                {
                    AddReport(enumLogReport.eReport, "Must be saved in Given path : " + strGivenFilePath, "");
                    SaveToFile(strGivenFilePath, strScript);
                }
            }
            StopWaitWindow();
        }
        #endregion main
        #region write script
        /// <summary>
        /// Produces the three-part header used by the database-level methods: USE master, the
        /// create-database text, and USE of the new database. The "#SQLPATH\\" argument is passed
        /// through unchanged.
        /// </summary>
        private string GenerateDatabaseScript(clsDatabase db)
        {
            string strScript = "";
            strScript += WriteServerConnectionForScript(true, "");
            strScript += clsGenerateScript.GenerateCreateDatabaseScript(db.m_strName, "#SQLPATH\\") + Environment.NewLine;
            strScript += WriteServerConnectionForScript(false, db.m_strName);
            return strScript;
        }
        /// <summary>
        /// The clsGenerateScript default-related text is emitted before the drop-table text, each
        /// followed by GO.
        /// </summary>
        private string GenerateDropTableScript(clsTable t)
        {
            string strScript = "";
            strScript += clsGenerateScript.GenerateAlterTableDropDefaultScript_FromDS(t);
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            strScript += clsGenerateScript.GenerateDropTableScript(t.m_strName);
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            return strScript;
        }
        /// <summary>
        /// Builds one table's schema text in the chosen mode. bByDefault chooses between the
        /// WithDefault variants and the plain variants in each mode. The two first-column modes
        /// create the table from the PK first and then alter in columns. Those PK-only calls pass
        /// the literal "PRIMARY" rather than strGroupFileName.
        /// </summary>
        private string GenerateSchemaTableScript(clsTable t,enumTableCreateType eTableCreateType,bool bByDefault,string strGroupFileName)
        {
            string strScript="";
            // An eTableCreateType value that matches no case adds nothing here, but the add-PK
            // text below is still appended.
            switch (eTableCreateType)
            {
                case enumTableCreateType.CreateWithAllColumn:
                    if (bByDefault)
                    {
                        strScript += clsGenerateScript.GenerateCreateTableWithDefaultScript_FromDS(t, strGroupFileName);

                    }
                    else
                    {
                        strScript += clsGenerateScript.GenerateCreateTableScript_FromDS(t, strGroupFileName);
                    }
                    break;
                // Alters in all columns after the PK-only create.
                case enumTableCreateType.CreateWithFirstColumnAlterAllColumn:
                    if (bByDefault)
                    {
                        strScript += clsGenerateScript.GenerateCreateTableWithDefaultScriptOnlyByPK_FromDS(t, "PRIMARY") + Environment.NewLine;
                        strScript += Environment.NewLine + "GO" + Environment.NewLine;
                        strScript += clsGenerateScript.GenerateAlterTableAddAllColumnsWithDefaultScript_FromDS(t);
                        strScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }
                    else
                    {
                        strScript += clsGenerateScript.GenerateCreateTableScriptOnlyByPK_FromDS(t, "PRIMARY") + Environment.NewLine;
                        strScript += Environment.NewLine + "GO" + Environment.NewLine;
                        strScript += clsGenerateScript.GenerateAlterTableAddAllColumnsScript_FromDS(t);
                        strScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }
                    break;
                // Alters in every column except the PK, which the PK-only create already added.
                case enumTableCreateType.CreateWithFirstColumnAlterOtherColumn:
                    if (bByDefault)
                    {
                         strScript += clsGenerateScript.GenerateCreateTableWithDefaultScriptOnlyByPK_FromDS(t, "PRIMARY") + Environment.NewLine;
                         strScript += Environment.NewLine + "GO" + Environment.NewLine;
                         strScript += clsGenerateScript.GenerateAlterTableAddAllColumnsWithDefaultScriptExceptPK_FromDS(t) + Environment.NewLine;
                         strScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }
                    else
                    {
                         strScript += clsGenerateScript.GenerateCreateTableScriptOnlyByPK_FromDS(t, "PRIMARY") + Environment.NewLine;
                         strScript += Environment.NewLine + "GO" + Environment.NewLine;
                         strScript += clsGenerateScript.GenerateAlterTableAddAllColumnsScriptExceptPK_FromDS(t) + Environment.NewLine;
                         strScript += Environment.NewLine + "GO" + Environment.NewLine;
                    }
                    break;
            }
            // Runs after every mode, so the PK text always follows the table and its columns.
            strScript += clsGenerateScript.GenerateAlterTableAddPKScript_FromDS(t) + Environment.NewLine;
            strScript += Environment.NewLine + "GO" + Environment.NewLine;
            return strScript;
        }
        /// <summary>
        /// Hands the read connection string to clsGenerateScript together with the table, so the
        /// data text is built through the same source the metadata came from.
        /// </summary>
        private string GenerateDataTableScript(clsTable t)
        {
            return  clsGenerateScript.GenerateImportDataScript_FromDS(m_strConnectionStringForRead,t);
        }
        /// <summary>
        /// Both FK helpers add a newline so the caller's GO separator starts on its own line.
        /// </summary>
        private string GenerateCreateTableFKScript(clsTable t)
        {
            return clsGenerateScript.GenerateAlterTableAddFKScript_FromDS(t) + Environment.NewLine;
        }
        private string GenerateDeleteTableFKScript(clsTable t)
        {
            return clsGenerateScript.GenerateAlterTableDeleteAllFKScript_FromDS(t) + Environment.NewLine;
        }


        #endregion
        #region ultimate
        /// <summary>
        /// For example, bMaster false with "Sales" returns "GO", "USE [Sales]" and "GO" on separate
        /// lines, followed by a blank line. When bMaster is true, strDatabaseName is ignored.
        /// </summary>
        private string WriteServerConnectionForScript(bool bMaster, string strDatabaseName)
        {
            string strScript = "";

            strScript += "GO" + Environment.NewLine;
            if (bMaster)
            {
                strScript += "USE [master]" + Environment.NewLine;
            }
            else
            {
                strScript += "USE [" + strDatabaseName + "]" + Environment.NewLine;
            }
            strScript += "GO" + Environment.NewLine + Environment.NewLine;

            return strScript;
        }

        /// <summary>
        /// Opens, writes and closes within a single call, so no file handle outlives the save. An
        /// existing file at strFileName is overwritten.
        /// </summary>
        private void SaveToFile(string strFileName, string strScript)
        {
            clsFile clsFile = new clsFile(strFileName);
            clsFile.WriteScript(strScript);
            clsFile.Close();

        }

        /// <summary>
        /// Builds &lt;executable folder&gt;\Scripts\&lt;name&gt;\&lt;name&gt;.sql. The folder is
        /// created if it is absent and any old file is deleted, so the later write always starts
        /// from nothing. For example, the name AllTables gives ...\Scripts\AllTables\AllTables.sql.
        /// </summary>
        private string GetDefaultPath(string strName)
        {
            string strTarget = GetTarget() + "Scripts\\" + strName + "\\";

            /// if not exit, create it
            if (!Directory.Exists(strTarget))
            {
                Directory.CreateDirectory(strTarget);
            }

            string strFileName = strName + ".sql";

            /// if exit, delete it
            if (File.Exists(strTarget + strFileName))
            {
                File.Delete(strTarget + strFileName);
            }
            return strTarget + strFileName;
        }


        /// <summary>
        /// Returns the folder of the running assembly with a trailing backslash, so GetDefaultPath
        /// can add "Scripts\\" straight after it.
        /// </summary>
        private string GetTarget()
        {
            string strPath = "";

            strPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);

            // Adds the separator only when it is missing, so a path that already ends in a
            // backslash does not get a second one.
            if(strPath[strPath.Length-1] != '\\')
                strPath += "\\";

            return strPath;
        }
        #endregion ultimate

    }
}
