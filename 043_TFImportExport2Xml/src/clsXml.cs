using System;
using System.Data;
using System.IO;

namespace TFImportExport2Xml
{
    /// <summary>
    /// The files of an exported table: &lt;table&gt;.xml holds its rows with their inline schema,
    /// &lt;table&gt;Schema.xml the table's definition read from the framework metadata (columns,
    /// types, nullability, primary key). Default place: Xml\Table2XML\&lt;database&gt;\ beside the
    /// assembly; temporary files go into a Tmp folder under it.
    /// </summary>
    public class clsXml
    {
        private static string GetFolder(string strDirectory, bool bTmp)
        {
            return bTmp ? Path.Combine(strDirectory, "Tmp") : strDirectory;
        }
        private static string GetTelsaDirectory(string strDatabaseName)
        {
            return Path.Combine(Path.GetDirectoryName(typeof(clsXml).Assembly.Location), "Xml", "Table2XML", strDatabaseName);
        }
        public static string GetXmlFilePath(string strDirectory, string strTableName, bool bTmp)
        {
            return Path.Combine(GetFolder(strDirectory, bTmp), strTableName + ".xml");
        }
        public static string GetXmlSchmaFilePath(string strDirectory, string strTableName, bool bTmp)
        {
            return Path.Combine(GetFolder(strDirectory, bTmp), strTableName + "Schema.xml");
        }
        public static string GetTelsaXmlFilePath(string strDatabaseName, string strTableName, bool bTmp)
        {
            return GetXmlFilePath(GetTelsaDirectory(strDatabaseName), strTableName, bTmp);
        }
        public static string GetTelsaXmlSchmaFilePath(string strDatabaseName, string strTableName, bool bTmp)
        {
            return GetXmlSchmaFilePath(GetTelsaDirectory(strDatabaseName), strTableName, bTmp);
        }

        private static Type GetType(string strSqlType)
        {
            switch ((strSqlType ?? "").ToLower())
            {
                case "int": return typeof(int);
                case "bigint": return typeof(long);
                case "smallint": return typeof(short);
                case "tinyint": return typeof(byte);
                case "bit": return typeof(bool);
                case "uniqueidentifier": return typeof(Guid);
                case "date": case "datetime": case "datetime2": case "smalldatetime": return typeof(DateTime);
                case "decimal": case "numeric": case "money": case "smallmoney": return typeof(decimal);
                case "float": return typeof(double);
                case "real": return typeof(float);
                case "binary": case "varbinary": case "varbinarymax": case "image": case "timestamp": return typeof(byte[]);
                default: return typeof(string);
            }
        }

        /// <summary>
        /// Writes the table's definition as an XML schema.
        /// </summary>
        public static void SetSchema(string strSchemaFilePath, ref BRADATEC.clsTable oTable)
        {
            DataTable dt = new DataTable(oTable.m_strName);
            System.Collections.Generic.List<DataColumn> arrPK = new System.Collections.Generic.List<DataColumn>();
            foreach (BRADATEC.clsColumn c in oTable.m_arrColumn)
            {
                DataColumn col = dt.Columns.Add(c.m_strName, GetType(c.m_structDataType.m_strName));
                col.AllowDBNull = c.m_bNullable;
                if (c.m_bPrimeryKey)
                    arrPK.Add(col);
            }
            dt.PrimaryKey = arrPK.ToArray();
            Directory.CreateDirectory(Path.GetDirectoryName(strSchemaFilePath));
            dt.WriteXmlSchema(strSchemaFilePath);
        }

        public static void LoadFromDataTableToXml(string strXmlFilePath, DataTable dt)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(strXmlFilePath));
            dt.WriteXml(strXmlFilePath, XmlWriteMode.WriteSchema);
        }

        /// <summary>
        /// Adds the file's rows to dt as new rows, by column name. A dt without columns takes the
        /// file's columns.
        /// </summary>
        public static void LoadFromXmlToDataTabel(string strXmlFilePath, ref DataTable dt)
        {
            DataTable x = new DataTable();
            x.ReadXml(strXmlFilePath);
            if (dt.Columns.Count == 0)
                foreach (DataColumn c in x.Columns)
                    dt.Columns.Add(c.ColumnName, c.DataType);
            foreach (DataRow r in x.Rows)
            {
                DataRow n = dt.NewRow();
                foreach (DataColumn c in x.Columns)
                    if (dt.Columns.Contains(c.ColumnName))
                        n[c.ColumnName] = r[c];
                dt.Rows.Add(n);
            }
        }

        /// <summary>
        /// The key column named in a schema file written by SetSchema, or "" when it has none.
        /// </summary>
        public static string GetFKColumnNameFromSchemaFile(string strSchemaFilePath)
        {
            DataTable dt = new DataTable();
            dt.ReadXmlSchema(strSchemaFilePath);
            return dt.PrimaryKey.Length > 0 ? dt.PrimaryKey[0].ColumnName : "";
        }
    }
}
