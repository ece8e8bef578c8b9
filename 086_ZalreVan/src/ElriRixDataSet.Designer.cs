// Typed DataSet over the store tables of the office database that FormSellFacture uses (the .xsd is
// not in the repository): the invoice headers and lines, the seller names/logos with their phones,
// and the invoice comments, with the TableAdapters the form fills them through.
using System;
using System.Data;
using System.Data.SqlClient;

namespace ZalreVan
{
    [System.ComponentModel.DesignerCategory("code")]
    public partial class ElriRixDataSet : DataSet
    {
        public ElriRixDataSet()
        {
            DataSetName = "ElriRixDataSet";
            Tables.Add(tblSTORE_SellFacture = new tblSTORE_SellFactureDataTable());
            Tables.Add(tblSTORE_SellFacturesDetails = new tblSTORE_SellFacturesDetailsDataTable());
            Tables.Add(tblSTORE_DynamicNameLogo = new tblSTORE_DynamicNameLogoDataTable());
            Tables.Add(tblSTORE_DynamicNameLogoDetails = new tblSTORE_DynamicNameLogoDetailsDataTable());
            Tables.Add(tblSTORE_DynamicComments = new tblSTORE_DynamicCommentsDataTable());
            Relations.Add(new DataRelation("FK_tblSTORE_DynamicNameLogoDetails_tblSTORE_DynamicNameLogo",
                tblSTORE_DynamicNameLogo.Columns["ID"], tblSTORE_DynamicNameLogoDetails.Columns["ParentID"], false));
        }

        public tblSTORE_SellFactureDataTable tblSTORE_SellFacture { get; }
        public tblSTORE_SellFacturesDetailsDataTable tblSTORE_SellFacturesDetails { get; }
        public tblSTORE_DynamicNameLogoDataTable tblSTORE_DynamicNameLogo { get; }
        public tblSTORE_DynamicNameLogoDetailsDataTable tblSTORE_DynamicNameLogoDetails { get; }
        public tblSTORE_DynamicCommentsDataTable tblSTORE_DynamicComments { get; }

        /// <summary>A table of the set: its columns are declared by name and type, the first one as the key.</summary>
        public abstract class StoreDataTable<TRow> : DataTable where TRow : DataRow
        {
            protected StoreDataTable(string name, bool identity, params object[] columns) : base(name)
            {
                for (int i = 0; i < columns.Length; i += 2)
                    Columns.Add((string)columns[i], (Type)columns[i + 1]);
                Columns[0].AutoIncrement = identity;
                Columns[0].Unique = true;
            }
            public TRow this[int index] { get { return (TRow)Rows[index]; } }
            protected override Type GetRowType() { return typeof(TRow); }
        }

        public class tblSTORE_SellFactureDataTable : StoreDataTable<tblSTORE_SellFactureRow>
        {
            public tblSTORE_SellFactureDataTable() : base("tblSTORE_SellFacture", true,
                "FormID", typeof(decimal), "FactureNO", typeof(decimal), "FormDate", typeof(DateTime), "Title", typeof(string),
                "IsPre", typeof(bool), "IsDone", typeof(bool), "IsDeleted", typeof(bool), "PurchaserCPID", typeof(int),
                "RequesterID", typeof(int), "RequesterName", typeof(string), "SellerName", typeof(string), "SellerTel", typeof(string),
                "TotalPrice", typeof(decimal), "Discount", typeof(string), "DiscountComment", typeof(string),
                "Discount2", typeof(string), "DiscountComment2", typeof(string), "Discount3", typeof(string),
                "DiscountComment3", typeof(string), "Comments", typeof(string), "DynamicCommentIDs", typeof(string),
                "CreatorName", typeof(string), "CreationDate", typeof(DateTime), "LastEditorName", typeof(string),
                "LastEditDate", typeof(DateTime)) { }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_SellFactureRow(builder); }
        }

        public class tblSTORE_SellFactureRow : DataRow
        {
            internal tblSTORE_SellFactureRow(DataRowBuilder rb) : base(rb) { }
            public decimal FormID { get { return (decimal)this["FormID"]; } set { this["FormID"] = value; } }
            public decimal FactureNO { get { return (decimal)this["FactureNO"]; } set { this["FactureNO"] = value; } }
            public DateTime FormDate { get { return (DateTime)this["FormDate"]; } set { this["FormDate"] = value; } }
            public string Title { get { return (string)this["Title"]; } set { this["Title"] = value; } }
            public bool IsPre { get { return (bool)this["IsPre"]; } set { this["IsPre"] = value; } }
            public bool IsDone { get { return (bool)this["IsDone"]; } set { this["IsDone"] = value; } }
            public bool IsDeleted { get { return (bool)this["IsDeleted"]; } set { this["IsDeleted"] = value; } }
            public int PurchaserCPID { get { return (int)this["PurchaserCPID"]; } set { this["PurchaserCPID"] = value; } }
            public int RequesterID { get { return (int)this["RequesterID"]; } set { this["RequesterID"] = value; } }
            public string RequesterName { get { return (string)this["RequesterName"]; } set { this["RequesterName"] = value; } }
            public string SellerName { get { return (string)this["SellerName"]; } set { this["SellerName"] = value; } }
            public string SellerTel { get { return (string)this["SellerTel"]; } set { this["SellerTel"] = value; } }
            public decimal TotalPrice { get { return (decimal)this["TotalPrice"]; } set { this["TotalPrice"] = value; } }
            public string Discount { get { return (string)this["Discount"]; } set { this["Discount"] = value; } }
            public string DiscountComment { get { return (string)this["DiscountComment"]; } set { this["DiscountComment"] = value; } }
            public string Discount2 { get { return (string)this["Discount2"]; } set { this["Discount2"] = value; } }
            public string DiscountComment2 { get { return (string)this["DiscountComment2"]; } set { this["DiscountComment2"] = value; } }
            public string Discount3 { get { return (string)this["Discount3"]; } set { this["Discount3"] = value; } }
            public string DiscountComment3 { get { return (string)this["DiscountComment3"]; } set { this["DiscountComment3"] = value; } }
            public string Comments { get { return (string)this["Comments"]; } set { this["Comments"] = value; } }
            public string DynamicCommentIDs { get { return (string)this["DynamicCommentIDs"]; } set { this["DynamicCommentIDs"] = value; } }
            public string CreatorName { get { return (string)this["CreatorName"]; } set { this["CreatorName"] = value; } }
            public DateTime CreationDate { get { return (DateTime)this["CreationDate"]; } set { this["CreationDate"] = value; } }
            public string LastEditorName { get { return (string)this["LastEditorName"]; } set { this["LastEditorName"] = value; } }
            public DateTime LastEditDate { get { return (DateTime)this["LastEditDate"]; } set { this["LastEditDate"] = value; } }
        }

        public class tblSTORE_SellFacturesDetailsDataTable : StoreDataTable<tblSTORE_SellFacturesDetailsRow>
        {
            public tblSTORE_SellFacturesDetailsDataTable() : base("tblSTORE_SellFacturesDetails", true,
                "ID", typeof(decimal), "ParentFactureID", typeof(decimal), "HasSerial", typeof(bool), "StuffID", typeof(int),
                "StuffSerialNO", typeof(string), "StuffName", typeof(string), "StuffCount", typeof(int), "StuffRetCount", typeof(int),
                "StuffPrice", typeof(decimal), "StuffDamaged", typeof(bool), "StuffDiscount", typeof(string), "StuffWarranty", typeof(int),
                "StuffComments", typeof(string), "ShelfID", typeof(int), "ShelfName", typeof(string), "StoreID", typeof(int),
                "StoreName", typeof(string)) { }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_SellFacturesDetailsRow(builder); }
        }

        public class tblSTORE_SellFacturesDetailsRow : DataRow
        {
            internal tblSTORE_SellFacturesDetailsRow(DataRowBuilder rb) : base(rb) { }
            public decimal ParentFactureID { get { return (decimal)this["ParentFactureID"]; } set { this["ParentFactureID"] = value; } }
            public bool HasSerial { get { return (bool)this["HasSerial"]; } set { this["HasSerial"] = value; } }
            public int StuffID { get { return (int)this["StuffID"]; } set { this["StuffID"] = value; } }
            public string StuffSerialNO { get { return (string)this["StuffSerialNO"]; } set { this["StuffSerialNO"] = value; } }
            public string StuffName { get { return (string)this["StuffName"]; } set { this["StuffName"] = value; } }
            public int StuffCount { get { return (int)this["StuffCount"]; } set { this["StuffCount"] = value; } }
            public int StuffRetCount { get { return (int)this["StuffRetCount"]; } set { this["StuffRetCount"] = value; } }
            public decimal StuffPrice { get { return (decimal)this["StuffPrice"]; } set { this["StuffPrice"] = value; } }
            public bool StuffDamaged { get { return (bool)this["StuffDamaged"]; } set { this["StuffDamaged"] = value; } }
            public string StuffDiscount { get { return (string)this["StuffDiscount"]; } set { this["StuffDiscount"] = value; } }
            public int StuffWarranty { get { return (int)this["StuffWarranty"]; } set { this["StuffWarranty"] = value; } }
            public string StuffComments { get { return (string)this["StuffComments"]; } set { this["StuffComments"] = value; } }
            public int ShelfID { get { return (int)this["ShelfID"]; } set { this["ShelfID"] = value; } }
            public string ShelfName { get { return (string)this["ShelfName"]; } set { this["ShelfName"] = value; } }
            public int StoreID { get { return (int)this["StoreID"]; } set { this["StoreID"] = value; } }
            public string StoreName { get { return (string)this["StoreName"]; } set { this["StoreName"] = value; } }
        }

        public class tblSTORE_DynamicNameLogoDataTable : StoreDataTable<DataRow>
        {
            public tblSTORE_DynamicNameLogoDataTable() : base("tblSTORE_DynamicNameLogo", true,
                "ID", typeof(int), "CompanyName", typeof(string), "Address", typeof(string), "Logo", typeof(byte[])) { }
        }

        public class tblSTORE_DynamicNameLogoDetailsDataTable : StoreDataTable<DataRow>
        {
            public tblSTORE_DynamicNameLogoDetailsDataTable() : base("tblSTORE_DynamicNameLogoDetails", true,
                "ID", typeof(int), "ParentID", typeof(int), "Tel", typeof(string)) { }
        }

        public class tblSTORE_DynamicCommentsDataTable : StoreDataTable<DataRow>
        {
            public tblSTORE_DynamicCommentsDataTable() : base("tblSTORE_DynamicComments", true,
                "ID", typeof(int), "Comment", typeof(string), "SellFacture", typeof(bool), "PreFacture", typeof(bool),
                "SooryFacture", typeof(bool)) { }
        }
    }
}

namespace ZalreVan.ElriRixDataSetTableAdapters
{
    /// <summary>Fills one table of ElriRixDataSet with all rows of its database table.</summary>
    [System.ComponentModel.DesignerCategory("code")]
    public class StoreTableAdapter : System.ComponentModel.Component
    {
        private readonly string m_strTable;
        public SqlConnection Connection { get; } = new SqlConnection();
        public bool ClearBeforeFill { get; set; } = true;

        protected StoreTableAdapter(string strTable) { m_strTable = strTable; }

        public int Fill(DataTable dataTable)
        {
            if (ClearBeforeFill) dataTable.Clear();
            return new SqlDataAdapter("SELECT * FROM [" + m_strTable + "]", Connection).Fill(dataTable);
        }
    }

    public class tblSTORE_DynamicNameLogoTableAdapter : StoreTableAdapter
    {
        public tblSTORE_DynamicNameLogoTableAdapter() : base("tblSTORE_DynamicNameLogo") { }
    }

    public class tblSTORE_DynamicNameLogoDetailsTableAdapter : StoreTableAdapter
    {
        public tblSTORE_DynamicNameLogoDetailsTableAdapter() : base("tblSTORE_DynamicNameLogoDetails") { }
    }

    public class tblSTORE_DynamicCommentsTableAdapter : StoreTableAdapter
    {
        public tblSTORE_DynamicCommentsTableAdapter() : base("tblSTORE_DynamicComments") { }
    }
}
