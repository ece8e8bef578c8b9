/*
 * Builds a list of projects, each paired with a server name and its ports, and shows it in the
 * main form. MainFunc must run first, because it stores the connection string and creates the two
 * framework objects that the private helpers read. GettAllProject queries the framework for
 * project names under one fixed tag, then fetches each new name's ports. A name containing
 * "telsahw" gets one CProject per active HW server from SQL. Any other name gets a single CProject
 * for the server name read from a general setting.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace TelsaTcpManagerClient
{
    public class CMain
    {
        private string m_strConnectionString = "";
        /// <summary>
        /// Passed as the tag in the project-name query and again as the parent filter in each port
        /// query.
        /// </summary>
        private const string c_Tf_tcpSenedPort = "0a8c0ef8-52d6-45d3-8588-5697d825a979";
        private DraleDor.clsTelsaFramWork m_TFDB;
        private ZennoLin.MainClass m_TF;
        public void MainFunc(string strConnectionString)
        {
            m_strConnectionString = strConnectionString;
            m_TFDB = new DraleDor.clsTelsaFramWork(strConnectionString);

            m_TF = new ZennoLin.MainClass(strConnectionString);

            //Get all projects
            List<CProject> listProject = GettAllProject();

            FMain frmMain = new FMain(listProject);
            frmMain.Show();
        }
        private List<CProject> GettAllProject()
        {
            List<string> listHWServerName = GetHWServerName();
            string strTelsaServerName = GetTelsaServerName();

            List<CProject> listProject = new List<CProject>();

            Collection<ZennoLin.sTelsaFrameWorkInputs> TFL = new Collection<ZennoLin.sTelsaFrameWorkInputs>();
            TFL.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.GetPropertyAfterTag, c_Tf_tcpSenedPort, ""));
            // Each row's m_strData is treated as a project name, and its m_strId is the key used
            // to fetch that project's ports.
            List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listProjectRow = m_TF.MainFunc(TFL, null);
            foreach (var tfp in listProjectRow)
            {
                // A name that already produced a project is skipped, so a second row named "A"
                // adds nothing.
                CProject project = listProject.FirstOrDefault(d => d.m_strProjectName == tfp.m_strData);
                if (project == null)
                {
                    // TFL is reused, so clearing it keeps the project-name input out of the port
                    // query.
                    TFL.Clear();
                    TFL.Add(new ZennoLin.sTelsaFrameWorkInputs(ZennoLin.eCommandType.GetParent_ByGuid, tfp.m_strId, c_Tf_tcpSenedPort));
                    List<DraleDor.clsSharedColumnTelsaFrameWork_CacheRow> listPorts = m_TF.MainFunc(TFL, null);
                    // The match ignores case, so "TelsaHW_1" lowers to "telsahw_1" and matches.
                    // With no HW servers, no project is added for that name.
                    if (tfp.m_strData.ToLower().Contains("telsahw"))
                    {
                        foreach (string strServerName in listHWServerName)
                        {
                            // Every server gets its own CProject but the same port values.
                            project = new CProject(strServerName, tfp.m_strData);
                            foreach (var port in listPorts)
                            {
                                // A non-numeric value makes Convert.ToInt32 throw, which aborts
                                // the whole list.
                                project.AddPort(Convert.ToInt32(port.m_strData));
                            }
                            listProject.Add(project);
                        }
                    }
                    else
                    {
                        project = new CProject(strTelsaServerName, tfp.m_strData);
                        foreach (var port in listPorts)
                        {
                            project.AddPort(Convert.ToInt32(port.m_strData));
                        }
                        listProject.Add(project);
                    }
                }
            }
            return listProject;
        }

        /// <summary>
        /// Returns one name per server referenced by an active path row, since the query groups by
        /// name. If the query fails, the list is empty and the error text is dropped.
        /// </summary>
        private List<string> GetHWServerName()
        {
            List<string> listServerName = new List<string>();
            string strQuery = " SELECT rs.ServerName " +
             " FROM [dbo].[OfflineRecordServerPath] as rsp " +
             " inner join [dbo].[OfflineRecordServers] as rs on rs.TF_Id = rsp.RecorderServerPointer " +
             " where rsp.IsActive = 1 " +
             " group by rs.ServerName ";


            string strDBError = "";
            System.Data.DataTable dt = new System.Data.DataTable();
            if (BRADATEC.clsGeneralTools.FillDataTable(m_strConnectionString, strQuery, ref dt, ref strDBError, ""))
            {
                // Only column 0 of each row is used.
                listServerName = ((System.Collections.IEnumerable)dt.Rows).OfType<System.Data.DataRow>().Select(d => d[0].ToString()).ToList();
            }
            return listServerName;
        }
        private string GetTelsaServerName()
        {
            DraleDor.clsGeneralSetting gs = new DraleDor.clsGeneralSetting(m_strConnectionString);
            return gs.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1);
        }
    }
}
