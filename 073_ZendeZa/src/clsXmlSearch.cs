/*
 * Keeps a small XML settings file next to the running assembly and reads and writes single named
 * values under the Config/ServerCongig element. The constructor settles the file path and creates
 * the folder and a default file if they are missing. Every getter and setter then reloads the file
 * through GetValue or SetValue and works on the first matching node. The connection string and
 * Telsa password are stored through clsStringCipher, while the login pair is stored as plain
 * "user:password" text.
 */
using System;
using System.Collections.ObjectModel;
using System.Text;
using System.IO;
using System.Xml;
using System.Reflection;
using PELRAVELEncryption;


namespace ZendeZa
{
    public class clsXmlSearch
    {
        /// <summary>
        /// Full path of the settings file, set once by the constructor and read by GetValue and
        /// SetValue on every call.
        /// </summary>
        private string m_strFileName = "";
        const string m_cConnectionString = "ConnectionString";
        const string m_cLogin = "Login";
        const string m_cSqlServerName = "SqlServerName";
        const string m_cTelsaUserName = "TelsaUsername";
        const string m_cTelsaPassword = "TelsaPassword";
        

        public clsXmlSearch()
        {
            // Example: an assembly folder of C:\App gives C:\App\Config\ here and
            // C:\App\Config\TelsaServer.xml below.
            string strDir = GetTarget() + "Config\\";
            if (!Directory.Exists(strDir))
            {
                Directory.CreateDirectory(strDir);
            }

            string strPath = strDir + "TelsaServer.xml";
            m_strFileName = strPath;
            if (!File.Exists(strPath))
            {
                CreateFile(strPath);
            }
        }

        /// <summary>
        /// Returns the directory of the executing assembly with a trailing backslash, so plain
        /// string concatenation builds valid child paths.
        /// </summary>
        private string GetTarget()
        {
            string target = "";

            target = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);

            if (target[target.Length - 1] != '\\')
            {
                target += "\\";
            }
            return target;
        }

        private void CreateFile(string strFileName)
        {
            // The writer overwrites any existing file, but the constructor only calls this when
            // the file does not exist.
            XmlTextWriter writer = new XmlTextWriter(strFileName, Encoding.UTF8);

            writer.WriteStartDocument(true);
            writer.Formatting = System.Xml.Formatting.Indented;
            writer.Indentation = 2;

            //<Config>
            writer.WriteStartElement("Config");

            createDefaultNode(writer);

            //</Config>
            writer.WriteEndElement();

            writer.WriteEndDocument();
            writer.Close();
        }

        /// <summary>
        /// Writes one ServerCongig element holding the five setting nodes that the getters and
        /// setters address by name, so each getter finds a node in a freshly created file.
        /// </summary>
        private void createDefaultNode(XmlTextWriter writer)
        {
            //<ServerCongig>
            writer.WriteStartElement("ServerCongig");
            writer.WriteStartElement(m_cConnectionString);
            
            writer.WriteString(clsStringCipher.Encrypt("Data source=" + System.Environment.MachineName + ";Initial catalog=ElriRix;User Id=sa;Password=PASSWORD_PLACEHOLDER;", "CIPHER_KEY_PLACEHOLDER"));
            writer.WriteEndElement();

            writer.WriteStartElement(m_cSqlServerName);
            writer.WriteString(System.Environment.MachineName);
            writer.WriteEndElement();

            writer.WriteStartElement(m_cTelsaUserName);
            writer.WriteString("Admin");
            writer.WriteEndElement();

            writer.WriteStartElement(m_cTelsaPassword);
            writer.WriteString(clsStringCipher.Encrypt("", "CIPHER_KEY_PLACEHOLDER"));
            writer.WriteEndElement();

            writer.WriteStartElement(m_cLogin);
            writer.WriteString("TelsaSqlUser:ENCRYPTED_PASSWORD_PLACEHOLDER");
            writer.WriteEndElement();
            //</ServerCongig>
            writer.WriteEndElement();
        }

        /// <summary>
        /// Collects the inner text of every node matching the header. Any load or parse error is
        /// swallowed and gives an empty collection.
        /// </summary>
        private Collection<string> GetValue(string strHeader)
        {
            Collection<string> strValue = new Collection<string>();
            try
            {
                XmlDocument xmlDoc;
                XmlNodeList xmlList;

                xmlDoc = new XmlDocument();
                xmlDoc.Load(m_strFileName);

                xmlList = xmlDoc.SelectNodes("/Config/ServerCongig/" + strHeader);

                for (int i = 0; i < xmlList.Count; i++)
                {
                    strValue.Add(xmlList[i].InnerText);
                }

                xmlList = null;
                xmlDoc = null;
            }
            catch
            {
                
            }
            return strValue;
        }

        public string GetSQLServerName()
        {
            // Indexing [0] throws ArgumentOutOfRangeException when GetValue returned nothing, such
            // as for a missing node or an unreadable file; the other getters share this.
            return GetValue(m_cSqlServerName)[0];
        }

        public string GetTelsaUserName()
        {
            return GetValue(m_cTelsaUserName)[0];
        }

        public string GetTelsaPassword()
        {
            string strPassword = GetValue(m_cTelsaPassword)[0];
            // Stored text that is empty is returned as "" without calling Decrypt.
            if (strPassword.Length == 0)
            {
                return "";
            }
            return clsStringCipher.Decrypt(strPassword, "CIPHER_KEY_PLACEHOLDER");
        }

        /// <summary>
        /// Norvivex accessors read the same node as the Telsa accessors.
        /// </summary>
        public string GetNorvivexUserName()
        {
            return GetTelsaUserName();
        }

        public string GetNorvivexPassword()
        {
            return GetTelsaPassword();
        }

        public string GetLastConnectionString()
        {
            return clsStringCipher.Decrypt(GetValue(m_cConnectionString)[0], "CIPHER_KEY_PLACEHOLDER");
        }

        public clsSqlLogIn GetSqlLogin()
        {
            string strLogin = GetValue(m_cLogin)[0];
            // Example: "sa:pw" splits into two parts and yields user "sa" and password "pw";
            // "a:b:c" gives three parts and falls through to an empty login.
            string[] strArray = strLogin.Split(new Char[]{':'} );       
            if(strArray.Length == 2)
            {
                return new clsSqlLogIn(strArray[0], strArray[1]);
            }
            return new clsSqlLogIn("","");
        }

        /// <summary>
        /// Loads the file, replaces the text of the first matching node and saves the whole
        /// document. On any exception, including a missing node, it puts the message in strLog and
        /// returns false without saving.
        /// </summary>
        private Boolean SetValue(string strHeader, string strValue, ref string strLog)
        {
            try
            {
                XmlDocument xmlDoc;
                XmlNodeList xmlList;

                xmlDoc = new XmlDocument();
                xmlDoc.Load(m_strFileName);

                xmlList = xmlDoc.SelectNodes("/Config/ServerCongig/" + strHeader);
                xmlList[0].InnerText = strValue;

                xmlDoc.Save(m_strFileName);

                xmlList = null;
                xmlDoc = null;

                return true;
            }

            catch(Exception ex)
            {
                strLog = ex.Message;
                return false;
            }
        }

        public bool SetSQLServerName(string strValue, ref string strLog)
        {
            return SetValue(m_cSqlServerName, strValue, ref strLog);
        }

        public bool SetTelsaUserName(string strValue, ref string strLog)
        {
            return SetValue(m_cTelsaUserName, strValue, ref strLog);
        }

        public bool SetTelsaPassword(string strValue, ref string strLog)
        {
            // Encrypts before storing, which GetTelsaPassword reverses on read.
            return SetValue(m_cTelsaPassword, clsStringCipher.Encrypt(strValue, "CIPHER_KEY_PLACEHOLDER"), ref strLog);
        }

        public bool SetNorvivexUserName(string strValue, ref string strLog)
        {
            return SetTelsaUserName(strValue, ref strLog);
        }

        public bool SetNorvivexPassword(string strValue, ref string strLog)
        {
            return SetTelsaPassword(strValue, ref strLog);
        }

        public bool SetLastConnectionString(string strValue, ref string strLog)
        {
            return SetValue(m_cConnectionString, clsStringCipher.Encrypt(strValue, "CIPHER_KEY_PLACEHOLDER"), ref strLog);
        }

        public bool SetSqlLogin(string strUserName, string strPassword, ref string strLog)
        {
            // Stored unencrypted. A ':' inside either part makes GetSqlLogin return an empty pair
            // on the next read.
            return SetValue(m_cLogin, strUserName + ":" + strPassword, ref strLog);
        }

        /// <summary>
        /// Plain holder for the user name and password that GetSqlLogin splits from the stored
        /// login text.
        /// </summary>
        public class clsSqlLogIn
        {
            public string m_strUserName;
            public string m_strPassword;

            public clsSqlLogIn(string strUserName, string strPassword)
            {
                m_strUserName = strUserName;
                m_strPassword = strPassword;
            }   
        }
    }  
}
