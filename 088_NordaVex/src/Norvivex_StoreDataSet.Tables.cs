// The rest of the typed DataSet Norvivex_StoreDataSet (the .xsd is not in the repository): the set's
// own members and the DataTable classes that the generated pieces beside it name, each with the
// columns that the code uses (the tables that only take part in a relation carry just its keys),
// and the rows of the store document and the serials.
using System;
using System.Data;

namespace NordaVex
{
    [System.ComponentModel.DesignerCategory("code")]
    public partial class Norvivex_StoreDataSet
    {
        private tblSTORE_StoreIOFactureDetailsDataTable tabletblSTORE_StoreIOFactureDetails;
        private tblSTORE_DynamicStoreIODataTable tabletblSTORE_DynamicStoreIO;
        private tblSTORE_DynamicStoreOperatorDataTable tabletblSTORE_DynamicStoreOperator;
        private tblSTORE_DynamicStoresDataTable tabletblSTORE_DynamicStores;
        private tblSTORE_FinanceFormDataTable tabletblSTORE_FinanceForm;
        private tblSTORE_FinancialCPDataTable tabletblSTORE_FinancialCP;
        private tblSTORE_FinancialTransactsDataTable tabletblSTORE_FinancialTransacts;
        private tblSTORE_iniFacturesDataTable tabletblSTORE_iniFactures;
        private tblSTORE_MontageStepsDataTable tabletblSTORE_MontageSteps;
        private tblSTORE_PackFormDataTable tabletblSTORE_PackForm;
        private tblSTORE_PackFormDetailsDataTable tabletblSTORE_PackFormDetails;
        private tblSTORE_ProduceComponentsDataTable tabletblSTORE_ProduceComponents;
        private tblSTORE_ProduceFormDataTable tabletblSTORE_ProduceForm;
        private tblSTORE_StoreSerialsDataTable tabletblSTORE_StoreSerials;
        private tblSTORE_StoreIOFactureDataTable tabletblSTORE_StoreIOFacture;
        private DataRelation relationFK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores;
        private DataRelation relationFK_tblSTORE_PackFormDetails_tblSTORE_PackForm;
        private DataRelation relationFK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm;
        private DataRelation relationFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture;

        public Norvivex_StoreDataSet()
        {
            BeginInit();
            InitClass();
            Tables.CollectionChanged += SchemaChanged;
            Relations.CollectionChanged += SchemaChanged;
            EndInit();
        }

        public tblSTORE_StoreIOFactureDetailsDataTable tblSTORE_StoreIOFactureDetails { get { return tabletblSTORE_StoreIOFactureDetails; } }
        public tblSTORE_DynamicStoreIODataTable tblSTORE_DynamicStoreIO { get { return tabletblSTORE_DynamicStoreIO; } }
        public tblSTORE_DynamicStoresDataTable tblSTORE_DynamicStores { get { return tabletblSTORE_DynamicStores; } }
        public tblSTORE_FinancialCPDataTable tblSTORE_FinancialCP { get { return tabletblSTORE_FinancialCP; } }
        public tblSTORE_FinancialTransactsDataTable tblSTORE_FinancialTransacts { get { return tabletblSTORE_FinancialTransacts; } }
        public tblSTORE_StoreSerialsDataTable tblSTORE_StoreSerials { get { return tabletblSTORE_StoreSerials; } }
        public tblSTORE_StoreIOFactureDataTable tblSTORE_StoreIOFacture { get { return tabletblSTORE_StoreIOFacture; } }

        internal void InitVars()
        {
            tabletblSTORE_StoreIOFactureDetails = (tblSTORE_StoreIOFactureDetailsDataTable)Tables["tblSTORE_StoreIOFactureDetails"];
            tabletblSTORE_StoreIOFacture = (tblSTORE_StoreIOFactureDataTable)Tables["tblSTORE_StoreIOFacture"];
            if (tabletblSTORE_StoreIOFactureDetails != null) tabletblSTORE_StoreIOFactureDetails.InitVars();
        }

        /// <summary>A table of the set: its columns are declared by name and type, the first one as the key.</summary>
        public abstract class StoreTable : DataTable
        {
            protected StoreTable(string name, bool identity, params object[] columns) : base(name)
            {
                for (int i = 0; i < columns.Length; i += 2)
                    Columns.Add((string)columns[i], (Type)columns[i + 1]);
                Columns[0].AutoIncrement = identity;
                PrimaryKey = new[] { Columns[0] };
            }
            public int Count { get { return Rows.Count; } }
            protected DataColumn C(string name) { return Columns[name]; }
        }

        public class tblSTORE_DynamicStoreIODataTable : StoreTable
        {
            public tblSTORE_DynamicStoreIODataTable() : base("tblSTORE_DynamicStoreIO", true,
                "ID", typeof(decimal), "FType", typeof(string), "IO", typeof(bool), "IsRelated", typeof(bool), "Comments", typeof(string)) { }
            public DataColumn IDColumn { get { return C("ID"); } }
            public DataColumn FTypeColumn { get { return C("FType"); } }
            public DataColumn IOColumn { get { return C("IO"); } }
            public DataColumn IsRelatedColumn { get { return C("IsRelated"); } }
            public DataColumn CommentsColumn { get { return C("Comments"); } }
            protected override Type GetRowType() { return typeof(tblSTORE_DynamicStoreIORow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_DynamicStoreIORow(builder); }
        }

        public class tblSTORE_DynamicStoreOperatorDataTable : StoreTable
        {
            public tblSTORE_DynamicStoreOperatorDataTable() : base("tblSTORE_DynamicStoreOperator", true,
                "OpID", typeof(int), "StoreID", typeof(int), "OpFName", typeof(string), "OpLName", typeof(string), "Comments", typeof(string)) { }
            public DataColumn OpIDColumn { get { return C("OpID"); } }
            public DataColumn StoreIDColumn { get { return C("StoreID"); } }
            public DataColumn OpFNameColumn { get { return C("OpFName"); } }
            public DataColumn OpLNameColumn { get { return C("OpLName"); } }
            public DataColumn CommentsColumn { get { return C("Comments"); } }
            protected override Type GetRowType() { return typeof(tblSTORE_DynamicStoreOperatorRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_DynamicStoreOperatorRow(builder); }
        }

        public class tblSTORE_DynamicStoresDataTable : StoreTable
        {
            public tblSTORE_DynamicStoresDataTable() : base("tblSTORE_DynamicStores", true,
                "StoreID", typeof(int), "StoreName", typeof(string), "Comments", typeof(string), "Comments2", typeof(string)) { }
            public DataColumn StoreIDColumn { get { return C("StoreID"); } }
            public DataColumn StoreNameColumn { get { return C("StoreName"); } }
            public DataColumn CommentsColumn { get { return C("Comments"); } }
            public DataColumn Comments2Column { get { return C("Comments2"); } }
            protected override Type GetRowType() { return typeof(tblSTORE_DynamicStoresRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_DynamicStoresRow(builder); }
        }

        public class tblSTORE_FinanceFormDataTable : StoreTable
        {
            public tblSTORE_FinanceFormDataTable() : base("tblSTORE_FinanceForm", true,
                "FormID", typeof(decimal), "IsDone", typeof(bool), "IsDeleted", typeof(bool), "CallType", typeof(string),
                "FactureNO", typeof(decimal), "FormDate", typeof(DateTime), "CreatorName", typeof(string), "CreationDate", typeof(DateTime),
                "LastEditorName", typeof(string), "LastEditDate", typeof(DateTime), "CPID", typeof(int), "CPName", typeof(string),
                "ChequeID", typeof(string), "ChequeDate", typeof(DateTime), "ChequeComm", typeof(string), "AccountNO", typeof(string),
                "TotalCash", typeof(decimal), "TotalCheque", typeof(decimal), "TotalTransfer", typeof(decimal), "TransferID", typeof(string),
                "BankID", typeof(decimal), "BankName", typeof(string), "RelatedID", typeof(decimal), "RelatedType", typeof(string),
                "Comments", typeof(string)) { }
            public DataColumn FormIDColumn { get { return C("FormID"); } }
            public DataColumn IsDoneColumn { get { return C("IsDone"); } }
            public DataColumn IsDeletedColumn { get { return C("IsDeleted"); } }
            public DataColumn CallTypeColumn { get { return C("CallType"); } }
            public DataColumn FactureNOColumn { get { return C("FactureNO"); } }
            public DataColumn FormDateColumn { get { return C("FormDate"); } }
            public DataColumn CreatorNameColumn { get { return C("CreatorName"); } }
            public DataColumn CreationDateColumn { get { return C("CreationDate"); } }
            public DataColumn LastEditorNameColumn { get { return C("LastEditorName"); } }
            public DataColumn LastEditDateColumn { get { return C("LastEditDate"); } }
            public DataColumn CPIDColumn { get { return C("CPID"); } }
            public DataColumn CPNameColumn { get { return C("CPName"); } }
            public DataColumn ChequeIDColumn { get { return C("ChequeID"); } }
            public DataColumn ChequeDateColumn { get { return C("ChequeDate"); } }
            public DataColumn ChequeCommColumn { get { return C("ChequeComm"); } }
            public DataColumn AccountNOColumn { get { return C("AccountNO"); } }
            public DataColumn TotalCashColumn { get { return C("TotalCash"); } }
            public DataColumn TotalChequeColumn { get { return C("TotalCheque"); } }
            public DataColumn TotalTransferColumn { get { return C("TotalTransfer"); } }
            public DataColumn TransferIDColumn { get { return C("TransferID"); } }
            public DataColumn BankIDColumn { get { return C("BankID"); } }
            public DataColumn BankNameColumn { get { return C("BankName"); } }
            public DataColumn RelatedIDColumn { get { return C("RelatedID"); } }
            public DataColumn RelatedTypeColumn { get { return C("RelatedType"); } }
            public DataColumn CommentsColumn { get { return C("Comments"); } }
            protected override Type GetRowType() { return typeof(tblSTORE_FinanceFormRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_FinanceFormRow(builder); }
        }

        public class tblSTORE_FinancialCPDataTable : StoreTable
        {
            public tblSTORE_FinancialCPDataTable() : base("tblSTORE_FinancialCP", true,
                "ID", typeof(decimal), "CPID", typeof(int), "CPName", typeof(string), "TotalCred", typeof(decimal), "TotalDebt", typeof(decimal),
                "Comm", typeof(string)) { }
            public DataColumn IDColumn { get { return C("ID"); } }
            public DataColumn CPIDColumn { get { return C("CPID"); } }
            public DataColumn CPNameColumn { get { return C("CPName"); } }
            public DataColumn TotalCredColumn { get { return C("TotalCred"); } }
            public DataColumn TotalDebtColumn { get { return C("TotalDebt"); } }
            public DataColumn CommColumn { get { return C("Comm"); } }
            protected override Type GetRowType() { return typeof(tblSTORE_FinancialCPRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_FinancialCPRow(builder); }
        }

        public class tblSTORE_FinancialTransactsDataTable : StoreTable
        {
            public tblSTORE_FinancialTransactsDataTable() : base("tblSTORE_FinancialTransacts", true,
                "ID", typeof(decimal), "Type", typeof(string), "FormID", typeof(decimal), "FactureID", typeof(decimal),
                "FactureNO", typeof(decimal), "Date", typeof(DateTime), "CreatorName", typeof(string), "CPID", typeof(int),
                "CPName", typeof(string), "Creditor", typeof(decimal), "Debtor", typeof(decimal), "Payfor", typeof(string),
                "Comments", typeof(string)) { }
            public DataColumn IDColumn { get { return C("ID"); } }
            public DataColumn TypeColumn { get { return C("Type"); } }
            public DataColumn FormIDColumn { get { return C("FormID"); } }
            public DataColumn FactureIDColumn { get { return C("FactureID"); } }
            public DataColumn FactureNOColumn { get { return C("FactureNO"); } }
            public DataColumn DateColumn { get { return C("Date"); } }
            public DataColumn CreatorNameColumn { get { return C("CreatorName"); } }
            public DataColumn CPIDColumn { get { return C("CPID"); } }
            public DataColumn CPNameColumn { get { return C("CPName"); } }
            public DataColumn CreditorColumn { get { return C("Creditor"); } }
            public DataColumn DebtorColumn { get { return C("Debtor"); } }
            public DataColumn PayforColumn { get { return C("Payfor"); } }
            public DataColumn CommentsColumn { get { return C("Comments"); } }
            protected override Type GetRowType() { return typeof(tblSTORE_FinancialTransactsRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_FinancialTransactsRow(builder); }
        }

        public class tblSTORE_iniFacturesDataTable : StoreTable
        {
            public tblSTORE_iniFacturesDataTable() : base("tblSTORE_iniFactures", true,
                "ID", typeof(int), "FactureName", typeof(string), "LastNO", typeof(decimal), "SellerName", typeof(string)) { }
        }

        public class tblSTORE_MontageStepsDataTable : StoreTable
        {
            public tblSTORE_MontageStepsDataTable() : base("tblSTORE_MontageSteps", true, "ID", typeof(int)) { }
        }

        public class tblSTORE_PackFormDataTable : StoreTable
        {
            public tblSTORE_PackFormDataTable() : base("tblSTORE_PackForm", true, "FormID", typeof(decimal)) { }
            public DataColumn FormIDColumn { get { return C("FormID"); } }
        }

        public class tblSTORE_PackFormDetailsDataTable : StoreTable
        {
            public tblSTORE_PackFormDetailsDataTable() : base("tblSTORE_PackFormDetails", true, "ID", typeof(decimal), "ParentFormID", typeof(decimal)) { }
            public DataColumn ParentFormIDColumn { get { return C("ParentFormID"); } }
        }

        public class tblSTORE_ProduceFormDataTable : StoreTable
        {
            public tblSTORE_ProduceFormDataTable() : base("tblSTORE_ProduceForm", true, "FormID", typeof(decimal)) { }
            public DataColumn FormIDColumn { get { return C("FormID"); } }
        }

        public class tblSTORE_ProduceComponentsDataTable : StoreTable
        {
            public tblSTORE_ProduceComponentsDataTable() : base("tblSTORE_ProduceComponents", true, "ID", typeof(decimal), "ParentFormID", typeof(decimal)) { }
            public DataColumn ParentFormIDColumn { get { return C("ParentFormID"); } }
        }

        public class tblSTORE_StoreSerialsDataTable : StoreTable
        {
            public tblSTORE_StoreSerialsDataTable() : base("tblSTORE_StoreSerials", true,
                "ID", typeof(decimal), "SerialNO", typeof(string), "StuffID", typeof(int), "StoreID", typeof(int), "ShelfID", typeof(int),
                "IsBox", typeof(bool), "ParentSerialNO", typeof(string), "StuffDamaged", typeof(bool), "Comments", typeof(string)) { }
            protected override Type GetRowType() { return typeof(tblSTORE_StoreSerialsRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_StoreSerialsRow(builder); }
        }

        public class tblSTORE_StoreSerialsRow : DataRow
        {
            internal tblSTORE_StoreSerialsRow(DataRowBuilder rb) : base(rb) { }
            public bool IsBox { get { return (bool)this["IsBox"]; } set { this["IsBox"] = value; } }
            public string ParentSerialNO { get { return (string)this["ParentSerialNO"]; } set { this["ParentSerialNO"] = value; } }
        }

        public class tblSTORE_StoreIOFactureDataTable : StoreTable
        {
            public tblSTORE_StoreIOFactureDataTable() : base("tblSTORE_StoreIOFacture", true,
                "FormID", typeof(decimal), "FactureNO", typeof(decimal), "FormDate", typeof(DateTime), "IOTypeID", typeof(decimal),
                "IOType", typeof(string), "IO", typeof(bool), "Comments", typeof(string), "CreatorName", typeof(string),
                "CreationDate", typeof(DateTime)) { }
            public DataColumn FormIDColumn { get { return C("FormID"); } }
            public tblSTORE_StoreIOFactureRow this[int index] { get { return (tblSTORE_StoreIOFactureRow)Rows[index]; } }
            protected override Type GetRowType() { return typeof(tblSTORE_StoreIOFactureRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_StoreIOFactureRow(builder); }
        }

        public class tblSTORE_StoreIOFactureRow : DataRow
        {
            internal tblSTORE_StoreIOFactureRow(DataRowBuilder rb) : base(rb) { }
            public decimal FormID { get { return (decimal)this["FormID"]; } set { this["FormID"] = value; } }
            public decimal FactureNO { get { return (decimal)this["FactureNO"]; } set { this["FactureNO"] = value; } }
            public DateTime FormDate { get { return (DateTime)this["FormDate"]; } set { this["FormDate"] = value; } }
            public decimal IOTypeID { get { return (decimal)this["IOTypeID"]; } set { this["IOTypeID"] = value; } }
            public string IOType { get { return (string)this["IOType"]; } set { this["IOType"] = value; } }
            public bool IO { get { return (bool)this["IO"]; } set { this["IO"] = value; } }
            public string Comments { get { return (string)this["Comments"]; } set { this["Comments"] = value; } }
            public string CreatorName { get { return (string)this["CreatorName"]; } set { this["CreatorName"] = value; } }
            public DateTime CreationDate { get { return (DateTime)this["CreationDate"]; } set { this["CreationDate"] = value; } }
        }

        public partial class tblSTORE_StoreIOFactureDetailsRow
        {
            private tblSTORE_StoreIOFactureDetailsDataTable tabletblSTORE_StoreIOFactureDetails;
        }

        public delegate void tblSTORE_StoreIOFactureDetailsRowChangeEventHandler(object sender, tblSTORE_StoreIOFactureDetailsRowChangeEvent e);

        public class tblSTORE_StoreIOFactureDetailsRowChangeEvent : EventArgs
        {
            public tblSTORE_StoreIOFactureDetailsRowChangeEvent(tblSTORE_StoreIOFactureDetailsRow row, DataRowAction action) { Row = row; Action = action; }
            public tblSTORE_StoreIOFactureDetailsRow Row { get; }
            public DataRowAction Action { get; }
        }
    }
}
