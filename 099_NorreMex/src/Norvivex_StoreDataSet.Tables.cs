// The rest of the typed DataSet Norvivex_StoreDataSet (the .xsd is not in the repository): the set's
// own members and the DataTable classes that the generated piece beside it names. Only the tables that
// FormFinance and CommonCommands use carry their columns and typed rows; the others stand empty.
// Telsa_StoreDataSet, the name FormFinance and CommonCommands use, is this set.
using System;
using System.Data;
using System.Data.SqlClient;

namespace NorreMex
{
    [System.ComponentModel.DesignerCategory("code")]
    public partial class Norvivex_StoreDataSet
    {
        private tblSTORE_BuyFactureDataTable tabletblSTORE_BuyFacture;
        private tblSTORE_BuyFactureDetailsDataTable tabletblSTORE_BuyFactureDetails;
        private tblSTORE_DynamicBankDataTable tabletblSTORE_DynamicBank;
        private tblSTORE_DynamicCommentsDataTable tabletblSTORE_DynamicComments;
        private tblSTORE_DynamicNameLogoDataTable tabletblSTORE_DynamicNameLogo;
        private tblSTORE_DynamicNameLogoDetailsDataTable tabletblSTORE_DynamicNameLogoDetails;
        private tblSTORE_DynamicShelfDataTable tabletblSTORE_DynamicShelf;
        private tblSTORE_DynamicStoreIODataTable tabletblSTORE_DynamicStoreIO;
        private tblSTORE_DynamicStoreOperatorDataTable tabletblSTORE_DynamicStoreOperator;
        private tblSTORE_DynamicStoresDataTable tabletblSTORE_DynamicStores;
        private tblSTORE_FinanceFormDataTable tabletblSTORE_FinanceForm;
        private tblSTORE_FinancialCPDataTable tabletblSTORE_FinancialCP;
        private tblSTORE_FinancialTransactsDataTable tabletblSTORE_FinancialTransacts;
        private tblSTORE_MontageStepsDataTable tabletblSTORE_MontageSteps;
        private tblSTORE_PackFormDataTable tabletblSTORE_PackForm;
        private tblSTORE_PackFormDetailsDataTable tabletblSTORE_PackFormDetails;
        private tblSTORE_ProduceComponentsDataTable tabletblSTORE_ProduceComponents;
        private tblSTORE_ProduceFormDataTable tabletblSTORE_ProduceForm;
        private tblSTORE_ProduceProductDataTable tabletblSTORE_ProduceProduct;
        private tblSTORE_ProduceStepPersonDataTable tabletblSTORE_ProduceStepPerson;
        private tblSTORE_SellFactureDataTable tabletblSTORE_SellFacture;
        private tblSTORE_SellFacturesDetailsDataTable tabletblSTORE_SellFacturesDetails;
        private tblSTORE_StoreCountsDataTable tabletblSTORE_StoreCounts;
        private tblSTORE_StoreHistoryDataTable tabletblSTORE_StoreHistory;
        private tblSTORE_StoreIOFactureDataTable tabletblSTORE_StoreIOFacture;
        private tblSTORE_StoreIOFactureDetailsDataTable tabletblSTORE_StoreIOFactureDetails;
        private tblSTORE_StoreSerialsDataTable tabletblSTORE_StoreSerials;
        private DataRelation relationFK_tblSTORE_BuyFactureDetails_tblSTORE_BuyFacture;
        private DataRelation relationFK_tblSTORE_DynamicNameLogoDetails_tblSTORE_DynamicNameLogo;
        private DataRelation relationFK_tblSTORE_DynamicShelf_tblSTORE_DynamicStores;
        private DataRelation relationFK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores;
        private DataRelation relationFK_tblSTORE_PackFormDetails_tblSTORE_PackForm;
        private DataRelation relationFK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm;
        private DataRelation relationFK_tblSTORE_ProduceProduct_tblSTORE_ProduceForm;
        private DataRelation relationFK_tblSTORE_ProduceStepPerson_tblSTORE_ProduceForm;
        private DataRelation relationFK_tblSTORE_SellFacturesDetails_tblSTORE_SellFacture;
        private DataRelation relationFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture;

        public Norvivex_StoreDataSet()
        {
            DataSetName = "Norvivex_StoreDataSet";
            Tables.Add(new tblSTORE_BuyFactureDataTable());
            Tables.Add(new tblSTORE_BuyFactureDetailsDataTable());
            Tables.Add(new tblSTORE_DynamicBankDataTable());
            Tables.Add(new tblSTORE_DynamicCommentsDataTable());
            Tables.Add(new tblSTORE_DynamicNameLogoDataTable());
            Tables.Add(new tblSTORE_DynamicNameLogoDetailsDataTable());
            Tables.Add(new tblSTORE_DynamicShelfDataTable());
            Tables.Add(new tblSTORE_DynamicStoreIODataTable());
            Tables.Add(new tblSTORE_DynamicStoreOperatorDataTable());
            Tables.Add(new tblSTORE_DynamicStoresDataTable());
            Tables.Add(new tblSTORE_FinanceFormDataTable());
            Tables.Add(new tblSTORE_FinancialCPDataTable());
            Tables.Add(new tblSTORE_FinancialTransactsDataTable());
            Tables.Add(new tblSTORE_MontageStepsDataTable());
            Tables.Add(new tblSTORE_PackFormDataTable());
            Tables.Add(new tblSTORE_PackFormDetailsDataTable());
            Tables.Add(new tblSTORE_ProduceComponentsDataTable());
            Tables.Add(new tblSTORE_ProduceFormDataTable());
            Tables.Add(new tblSTORE_ProduceProductDataTable());
            Tables.Add(new tblSTORE_ProduceStepPersonDataTable());
            Tables.Add(new tblSTORE_SellFactureDataTable());
            Tables.Add(new tblSTORE_SellFacturesDetailsDataTable());
            Tables.Add(new tblSTORE_StoreCountsDataTable());
            Tables.Add(new tblSTORE_StoreHistoryDataTable());
            Tables.Add(new tblSTORE_StoreIOFactureDataTable());
            Tables.Add(new tblSTORE_StoreIOFactureDetailsDataTable());
            Tables.Add(new tblSTORE_StoreSerialsDataTable());
            InitVars();
        }

        public tblSTORE_DynamicBankDataTable tblSTORE_DynamicBank { get { return tabletblSTORE_DynamicBank; } }
        public tblSTORE_FinanceFormDataTable tblSTORE_FinanceForm { get { return tabletblSTORE_FinanceForm; } }
        public tblSTORE_FinancialCPDataTable tblSTORE_FinancialCP { get { return tabletblSTORE_FinancialCP; } }
        public tblSTORE_FinancialTransactsDataTable tblSTORE_FinancialTransacts { get { return tabletblSTORE_FinancialTransacts; } }
        public tblSTORE_StoreCountsDataTable tblSTORE_StoreCounts { get { return tabletblSTORE_StoreCounts; } }
        public tblSTORE_StoreHistoryDataTable tblSTORE_StoreHistory { get { return tabletblSTORE_StoreHistory; } }
        public tblSTORE_StoreSerialsDataTable tblSTORE_StoreSerials { get { return tabletblSTORE_StoreSerials; } }

        /// <summary>A table of the set: its columns are declared by name and type, the first one as the key.</summary>
        public abstract class StoreTable : DataTable
        {
            protected StoreTable(string name, params object[] columns) : base(name)
            {
                for (int i = 0; i < columns.Length; i += 2)
                    Columns.Add((string)columns[i], (Type)columns[i + 1]);
                if (columns.Length == 0) return;
                Columns[0].AutoIncrement = true;
                PrimaryKey = new[] { Columns[0] };
            }
            protected StoreTable(DataTable table) : base(table.TableName) { }
            internal void InitVars() { }
        }

        public class tblSTORE_BuyFactureDataTable : StoreTable { public tblSTORE_BuyFactureDataTable() : base("tblSTORE_BuyFacture") { } internal tblSTORE_BuyFactureDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_BuyFactureDetailsDataTable : StoreTable { public tblSTORE_BuyFactureDetailsDataTable() : base("tblSTORE_BuyFactureDetails") { } internal tblSTORE_BuyFactureDetailsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicBankDataTable : StoreTable
        {
            public tblSTORE_DynamicBankDataTable() : base("tblSTORE_DynamicBank", "ID", typeof(decimal), "BankName", typeof(string)) { }
            internal tblSTORE_DynamicBankDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_DynamicBankRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_DynamicBankRow(builder); }
        }

        public class tblSTORE_DynamicBankRow : DataRow
        {
            internal tblSTORE_DynamicBankRow(DataRowBuilder rb) : base(rb) { }
            public decimal ID { get { return (decimal)this["ID"]; } set { this["ID"] = value; } }
            public string BankName { get { return (string)this["BankName"]; } set { this["BankName"] = value; } }
        }

        public class tblSTORE_DynamicCommentsDataTable : StoreTable { public tblSTORE_DynamicCommentsDataTable() : base("tblSTORE_DynamicComments") { } internal tblSTORE_DynamicCommentsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicNameLogoDataTable : StoreTable { public tblSTORE_DynamicNameLogoDataTable() : base("tblSTORE_DynamicNameLogo") { } internal tblSTORE_DynamicNameLogoDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicNameLogoDetailsDataTable : StoreTable { public tblSTORE_DynamicNameLogoDetailsDataTable() : base("tblSTORE_DynamicNameLogoDetails") { } internal tblSTORE_DynamicNameLogoDetailsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicShelfDataTable : StoreTable { public tblSTORE_DynamicShelfDataTable() : base("tblSTORE_DynamicShelf") { } internal tblSTORE_DynamicShelfDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicStoreIODataTable : StoreTable { public tblSTORE_DynamicStoreIODataTable() : base("tblSTORE_DynamicStoreIO") { } internal tblSTORE_DynamicStoreIODataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicStoreOperatorDataTable : StoreTable { public tblSTORE_DynamicStoreOperatorDataTable() : base("tblSTORE_DynamicStoreOperator") { } internal tblSTORE_DynamicStoreOperatorDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_DynamicStoresDataTable : StoreTable { public tblSTORE_DynamicStoresDataTable() : base("tblSTORE_DynamicStores") { } internal tblSTORE_DynamicStoresDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_FinanceFormDataTable : StoreTable
        {
            public tblSTORE_FinanceFormDataTable() : base("tblSTORE_FinanceForm", "FormID", typeof(decimal), "IsDone", typeof(bool), "IsDeleted", typeof(bool), "CallType", typeof(string), "FactureNO", typeof(decimal), "FormDate", typeof(DateTime), "CreatorName", typeof(string), "CreationDate", typeof(DateTime), "LastEditorName", typeof(string), "LastEditDate", typeof(DateTime), "CPID", typeof(int), "CPName", typeof(string), "ChequeID", typeof(string), "ChequeDate", typeof(DateTime), "ChequeComm", typeof(string), "AccountNO", typeof(string), "TotalCash", typeof(decimal), "TotalCheque", typeof(decimal), "TotalTransfer", typeof(decimal), "TransferID", typeof(string), "BankID", typeof(decimal), "BankName", typeof(string), "RelatedID", typeof(decimal), "RelatedType", typeof(string), "Comments", typeof(string)) { }
            internal tblSTORE_FinanceFormDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_FinanceFormRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_FinanceFormRow(builder); }
        }

        public class tblSTORE_FinanceFormRow : DataRow
        {
            internal tblSTORE_FinanceFormRow(DataRowBuilder rb) : base(rb) { }
            public decimal FormID { get { return (decimal)this["FormID"]; } set { this["FormID"] = value; } }
            public bool IsDone { get { return (bool)this["IsDone"]; } set { this["IsDone"] = value; } }
            public bool IsDeleted { get { return (bool)this["IsDeleted"]; } set { this["IsDeleted"] = value; } }
            public string CallType { get { return (string)this["CallType"]; } set { this["CallType"] = value; } }
            public decimal FactureNO { get { return (decimal)this["FactureNO"]; } set { this["FactureNO"] = value; } }
            public string CreatorName { get { return (string)this["CreatorName"]; } set { this["CreatorName"] = value; } }
            public DateTime CreationDate { get { return (DateTime)this["CreationDate"]; } set { this["CreationDate"] = value; } }
            public string LastEditorName { get { return (string)this["LastEditorName"]; } set { this["LastEditorName"] = value; } }
            public DateTime LastEditDate { get { return (DateTime)this["LastEditDate"]; } set { this["LastEditDate"] = value; } }
            public int CPID { get { return (int)this["CPID"]; } set { this["CPID"] = value; } }
            public string CPName { get { return (string)this["CPName"]; } set { this["CPName"] = value; } }
            public string ChequeID { get { return (string)this["ChequeID"]; } set { this["ChequeID"] = value; } }
            public string ChequeComm { get { return (string)this["ChequeComm"]; } set { this["ChequeComm"] = value; } }
            public string AccountNO { get { return (string)this["AccountNO"]; } set { this["AccountNO"] = value; } }
            public decimal TotalCash { get { return (decimal)this["TotalCash"]; } set { this["TotalCash"] = value; } }
            public decimal TotalCheque { get { return (decimal)this["TotalCheque"]; } set { this["TotalCheque"] = value; } }
            public decimal TotalTransfer { get { return (decimal)this["TotalTransfer"]; } set { this["TotalTransfer"] = value; } }
            public string TransferID { get { return (string)this["TransferID"]; } set { this["TransferID"] = value; } }
            public decimal BankID { get { return (decimal)this["BankID"]; } set { this["BankID"] = value; } }
            public string BankName { get { return (string)this["BankName"]; } set { this["BankName"] = value; } }
            public decimal RelatedID { get { return (decimal)this["RelatedID"]; } set { this["RelatedID"] = value; } }
            public string RelatedType { get { return (string)this["RelatedType"]; } set { this["RelatedType"] = value; } }
            public string Comments { get { return (string)this["Comments"]; } set { this["Comments"] = value; } }
        }

        public class tblSTORE_FinancialCPDataTable : StoreTable
        {
            public tblSTORE_FinancialCPDataTable() : base("tblSTORE_FinancialCP", "ID", typeof(decimal), "CPID", typeof(int), "CPName", typeof(string), "TotalCred", typeof(decimal), "TotalDebt", typeof(decimal), "Comm", typeof(string)) { }
            internal tblSTORE_FinancialCPDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_FinancialCPRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_FinancialCPRow(builder); }
        }

        public class tblSTORE_FinancialCPRow : DataRow
        {
            internal tblSTORE_FinancialCPRow(DataRowBuilder rb) : base(rb) { }
            public int CPID { get { return (int)this["CPID"]; } set { this["CPID"] = value; } }
            public string CPName { get { return (string)this["CPName"]; } set { this["CPName"] = value; } }
            public decimal TotalCred { get { return (decimal)this["TotalCred"]; } set { this["TotalCred"] = value; } }
            public decimal TotalDebt { get { return (decimal)this["TotalDebt"]; } set { this["TotalDebt"] = value; } }
            public string Comm { get { return (string)this["Comm"]; } set { this["Comm"] = value; } }
        }

        public class tblSTORE_FinancialTransactsDataTable : StoreTable
        {
            public tblSTORE_FinancialTransactsDataTable() : base("tblSTORE_FinancialTransacts", "ID", typeof(decimal), "Type", typeof(string), "FormID", typeof(decimal), "FactureID", typeof(decimal), "FactureNO", typeof(decimal), "Date", typeof(DateTime), "CreatorName", typeof(string), "CPID", typeof(int), "CPName", typeof(string), "Creditor", typeof(decimal), "Debtor", typeof(decimal), "Payfor", typeof(string), "Comments", typeof(string)) { }
            internal tblSTORE_FinancialTransactsDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_FinancialTransactsRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_FinancialTransactsRow(builder); }
        }

        public class tblSTORE_FinancialTransactsRow : DataRow
        {
            internal tblSTORE_FinancialTransactsRow(DataRowBuilder rb) : base(rb) { }
            public string Type { get { return (string)this["Type"]; } set { this["Type"] = value; } }
            public decimal FormID { get { return (decimal)this["FormID"]; } set { this["FormID"] = value; } }
            public decimal FactureID { get { return (decimal)this["FactureID"]; } set { this["FactureID"] = value; } }
            public decimal FactureNO { get { return (decimal)this["FactureNO"]; } set { this["FactureNO"] = value; } }
            public DateTime Date { get { return (DateTime)this["Date"]; } set { this["Date"] = value; } }
            public string CreatorName { get { return (string)this["CreatorName"]; } set { this["CreatorName"] = value; } }
            public int CPID { get { return (int)this["CPID"]; } set { this["CPID"] = value; } }
            public string CPName { get { return (string)this["CPName"]; } set { this["CPName"] = value; } }
            public decimal Creditor { get { return (decimal)this["Creditor"]; } set { this["Creditor"] = value; } }
            public decimal Debtor { get { return (decimal)this["Debtor"]; } set { this["Debtor"] = value; } }
            public string Payfor { get { return (string)this["Payfor"]; } set { this["Payfor"] = value; } }
            public string Comments { get { return (string)this["Comments"]; } set { this["Comments"] = value; } }
        }

        public class tblSTORE_MontageStepsDataTable : StoreTable { public tblSTORE_MontageStepsDataTable() : base("tblSTORE_MontageSteps") { } internal tblSTORE_MontageStepsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_PackFormDataTable : StoreTable { public tblSTORE_PackFormDataTable() : base("tblSTORE_PackForm") { } internal tblSTORE_PackFormDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_PackFormDetailsDataTable : StoreTable { public tblSTORE_PackFormDetailsDataTable() : base("tblSTORE_PackFormDetails") { } internal tblSTORE_PackFormDetailsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_ProduceComponentsDataTable : StoreTable { public tblSTORE_ProduceComponentsDataTable() : base("tblSTORE_ProduceComponents") { } internal tblSTORE_ProduceComponentsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_ProduceFormDataTable : StoreTable { public tblSTORE_ProduceFormDataTable() : base("tblSTORE_ProduceForm") { } internal tblSTORE_ProduceFormDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_ProduceProductDataTable : StoreTable { public tblSTORE_ProduceProductDataTable() : base("tblSTORE_ProduceProduct") { } internal tblSTORE_ProduceProductDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_ProduceStepPersonDataTable : StoreTable { public tblSTORE_ProduceStepPersonDataTable() : base("tblSTORE_ProduceStepPerson") { } internal tblSTORE_ProduceStepPersonDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_SellFactureDataTable : StoreTable { public tblSTORE_SellFactureDataTable() : base("tblSTORE_SellFacture") { } internal tblSTORE_SellFactureDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_SellFacturesDetailsDataTable : StoreTable { public tblSTORE_SellFacturesDetailsDataTable() : base("tblSTORE_SellFacturesDetails") { } internal tblSTORE_SellFacturesDetailsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_StoreCountsDataTable : StoreTable
        {
            public tblSTORE_StoreCountsDataTable() : base("tblSTORE_StoreCounts", "ID", typeof(decimal), "StuffID", typeof(int), "StuffCount", typeof(decimal), "HasSerial", typeof(bool), "StoreID", typeof(int), "ShelfID", typeof(int), "Comments", typeof(string)) { }
            internal tblSTORE_StoreCountsDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_StoreCountsRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_StoreCountsRow(builder); }
        }

        public class tblSTORE_StoreCountsRow : DataRow
        {
            internal tblSTORE_StoreCountsRow(DataRowBuilder rb) : base(rb) { }
            public int StuffID { get { return (int)this["StuffID"]; } set { this["StuffID"] = value; } }
            public decimal StuffCount { get { return (decimal)this["StuffCount"]; } set { this["StuffCount"] = value; } }
            public bool HasSerial { get { return (bool)this["HasSerial"]; } set { this["HasSerial"] = value; } }
            public int StoreID { get { return (int)this["StoreID"]; } set { this["StoreID"] = value; } }
            public int ShelfID { get { return (int)this["ShelfID"]; } set { this["ShelfID"] = value; } }
            public string Comments { get { return (string)this["Comments"]; } set { this["Comments"] = value; } }
        }

        public class tblSTORE_StoreHistoryDataTable : StoreTable
        {
            public tblSTORE_StoreHistoryDataTable() : base("tblSTORE_StoreHistory", "ID", typeof(decimal), "InOut", typeof(bool), "HasSerial", typeof(bool), "SerialNO", typeof(string), "StoreID", typeof(int), "StuffID", typeof(int), "StuffCount", typeof(decimal), "CurrentStoreCount", typeof(decimal), "FactureID", typeof(decimal), "FactureNO", typeof(decimal), "FactureType", typeof(string), "TransactionDate", typeof(DateTime), "TransformSN", typeof(string), "CreatorName", typeof(string), "Damaged", typeof(bool), "Comment", typeof(string)) { }
            internal tblSTORE_StoreHistoryDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_StoreHistoryRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_StoreHistoryRow(builder); }
        }

        public class tblSTORE_StoreHistoryRow : DataRow
        {
            internal tblSTORE_StoreHistoryRow(DataRowBuilder rb) : base(rb) { }
            public bool InOut { get { return (bool)this["InOut"]; } set { this["InOut"] = value; } }
            public bool HasSerial { get { return (bool)this["HasSerial"]; } set { this["HasSerial"] = value; } }
            public string SerialNO { get { return (string)this["SerialNO"]; } set { this["SerialNO"] = value; } }
            public int StoreID { get { return (int)this["StoreID"]; } set { this["StoreID"] = value; } }
            public int StuffID { get { return (int)this["StuffID"]; } set { this["StuffID"] = value; } }
            public decimal StuffCount { get { return (decimal)this["StuffCount"]; } set { this["StuffCount"] = value; } }
            public decimal CurrentStoreCount { get { return (decimal)this["CurrentStoreCount"]; } set { this["CurrentStoreCount"] = value; } }
            public decimal FactureID { get { return (decimal)this["FactureID"]; } set { this["FactureID"] = value; } }
            public decimal FactureNO { get { return (decimal)this["FactureNO"]; } set { this["FactureNO"] = value; } }
            public string FactureType { get { return (string)this["FactureType"]; } set { this["FactureType"] = value; } }
            public DateTime TransactionDate { get { return (DateTime)this["TransactionDate"]; } set { this["TransactionDate"] = value; } }
            public string TransformSN { get { return (string)this["TransformSN"]; } set { this["TransformSN"] = value; } }
            public string CreatorName { get { return (string)this["CreatorName"]; } set { this["CreatorName"] = value; } }
            public bool Damaged { get { return (bool)this["Damaged"]; } set { this["Damaged"] = value; } }
            public string Comment { get { return (string)this["Comment"]; } set { this["Comment"] = value; } }
        }

        public class tblSTORE_StoreIOFactureDataTable : StoreTable { public tblSTORE_StoreIOFactureDataTable() : base("tblSTORE_StoreIOFacture") { } internal tblSTORE_StoreIOFactureDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_StoreIOFactureDetailsDataTable : StoreTable { public tblSTORE_StoreIOFactureDetailsDataTable() : base("tblSTORE_StoreIOFactureDetails") { } internal tblSTORE_StoreIOFactureDetailsDataTable(DataTable table) : base(table) { } }

        public class tblSTORE_StoreSerialsDataTable : StoreTable
        {
            public tblSTORE_StoreSerialsDataTable() : base("tblSTORE_StoreSerials", "ID", typeof(decimal), "SerialNO", typeof(string), "IsBox", typeof(bool), "ParentSerialNO", typeof(string), "StoreID", typeof(int), "ShelfID", typeof(int), "StuffID", typeof(int), "StuffDamaged", typeof(bool), "StuffCount", typeof(decimal), "Comments", typeof(string)) { }
            internal tblSTORE_StoreSerialsDataTable(DataTable table) : base(table) { }
            protected override Type GetRowType() { return typeof(tblSTORE_StoreSerialsRow); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new tblSTORE_StoreSerialsRow(builder); }
        }

        public class tblSTORE_StoreSerialsRow : DataRow
        {
            internal tblSTORE_StoreSerialsRow(DataRowBuilder rb) : base(rb) { }
            public string SerialNO { get { return (string)this["SerialNO"]; } set { this["SerialNO"] = value; } }
            public bool IsBox { get { return (bool)this["IsBox"]; } set { this["IsBox"] = value; } }
            public string ParentSerialNO { get { return (string)this["ParentSerialNO"]; } set { this["ParentSerialNO"] = value; } }
            public int StoreID { get { return (int)this["StoreID"]; } set { this["StoreID"] = value; } }
            public int ShelfID { get { return (int)this["ShelfID"]; } set { this["ShelfID"] = value; } }
            public int StuffID { get { return (int)this["StuffID"]; } set { this["StuffID"] = value; } }
            public bool StuffDamaged { get { return (bool)this["StuffDamaged"]; } set { this["StuffDamaged"] = value; } }
            public decimal StuffCount { get { return (decimal)this["StuffCount"]; } set { this["StuffCount"] = value; } }
            public string Comments { get { return (string)this["Comments"]; } set { this["Comments"] = value; } }
        }

    }

    [System.ComponentModel.DesignerCategory("code")]
    public class Telsa_StoreDataSet : Norvivex_StoreDataSet
    {
    }
}

namespace NorreMex.Telsa_StoreDataSetTableAdapters
{
    /// <summary>Fills tblSTORE_DynamicBank of the set with the banks of the database.</summary>
    [System.ComponentModel.DesignerCategory("code")]
    public class tblSTORE_DynamicBankTableAdapter : System.ComponentModel.Component
    {
        public SqlConnection Connection { get; } = new SqlConnection();
        public bool ClearBeforeFill { get; set; } = true;

        public int Fill(Norvivex_StoreDataSet.tblSTORE_DynamicBankDataTable dataTable)
        {
            if (ClearBeforeFill) dataTable.Clear();
            return new SqlDataAdapter("SELECT * FROM [tblSTORE_DynamicBank]", Connection).Fill(dataTable);
        }
    }
}
