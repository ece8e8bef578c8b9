/*
 * Turns one SMO Column into a plain snapshot. It stores a new GUID id, the name, a structDataType
 * with type name, maximum length, precision and scale, nullability, a structIdentity, a
 * structDefault, and primary and foreign key flags. The nested structs only group those values,
 * and their constructors copy arguments into fields. clsTable.MapSmoToThis calls it once for each
 * column of a table.
 */
using System;
using Microsoft.SqlServer.Management.Smo;

namespace BRADATEC
{
    public class clsColumn
    {
        public string m_strId = "";
        public string m_strName = "";

        public structDataType m_structDataType;
        public bool m_bNullable = true;
        public structIdentity m_structIdentity;
        public structDefault m_structDefault;
        public bool m_bPrimeryKey = false;
        public bool m_bForeignKey = false;

        public void MapSmoToThis(Column c)
        {
            // A fresh id is made on each call, so mapping the same column twice gives two
            // different ids.
            m_strId = clsGeneralTools.CreateGuid();
            m_strName = c.Name;
            // When the SMO type has a null name, the type name is stored as "". Otherwise it is
            // whatever clsGenerateScript.ConvertSqlDataTypeToString returns for the column's
            // SqlDataType.
            m_structDataType = new structDataType(c.DataType.Name == null ? "" : clsGenerateScript.ConvertSqlDataTypeToString(c.DataType.SqlDataType), c.DataType.MaximumLength, c.DataType.NumericPrecision, c.DataType.NumericScale);
            // Arguments go in as increment then seed, which matches the parameter order of the
            // structIdentity constructor below.
            m_structIdentity = new structIdentity(c.Identity, c.IdentityIncrement, c.IdentitySeed);
            m_bNullable = c.Nullable;
            m_bPrimeryKey = c.InPrimaryKey;
            // When the column has no default, SMO's DefaultConstraint is null and reading its Name
            // throws. The catch then stores an empty name and text.
            try
            {
                m_structDefault = new structDefault(string.IsNullOrEmpty(c.DefaultConstraint.Name) ? "" : c.DefaultConstraint.Name, string.IsNullOrEmpty(c.DefaultConstraint.Text) ? "" : c.DefaultConstraint.Text);
            }
            catch 
            {
                m_structDefault = new structDefault("", "");
            }
            m_bForeignKey = c.IsForeignKey;
        }

        public struct structDataType
        {
            public string m_strName;
            public int m_iMaximumLength;
            public int m_iNumericPrecision;
            public int m_iNumericScale;
            public structDataType(string strName, int iLength, int iPrecision, int iScale)
            {
                m_iMaximumLength = iLength;
                m_iNumericPrecision = iPrecision;
                m_iNumericScale = iScale;
                m_strName = strName;
            }
        }
        public struct structIdentity
        {
            public bool m_bIdentity;
            public long m_iIdentitySeed;
            public long m_iIdentityIncerment;
            public structIdentity(bool bIdentity, long iIncrement, long iSeed)
            {
                m_bIdentity = bIdentity;
                m_iIdentityIncerment = iIncrement;
                m_iIdentitySeed = iSeed;
            }
        }
        public struct structDefault
        {
            public string m_strName;
            public string m_strText;
            public structDefault(string strName, string strText)
            {
                try
                {
                    m_strName = strName;
                    m_strText = strText;
                }
                catch 
                {
                    m_strName = "";
                    m_strText = "";
                }
            }
        }
    }
}
