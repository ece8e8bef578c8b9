using System.Data;

namespace NorreMex
{


    public partial class Norvivex_StoreDataSet : global::System.Data.DataSet
    {

        /// <summary>
        ///Creates an exact copy of this DataSet, including all data. Note that the DataSetName,
        ///schema, and any relations and constraints are copied as well.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public override global::System.Data.DataSet Clone()
        {
            Norvivex_StoreDataSet cln = ((Norvivex_StoreDataSet)(base.Clone()));
            cln.InitVars();
            cln.SchemaSerializationMode = this.SchemaSerializationMode;
            return cln;
        }

        /// <summary>
        ///Indicates whether the <see cref="P:System.Data.DataSet.Tables" /> property should be serialized.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        protected override bool ShouldSerializeTables()
        {
            return false;
        }

        /// <summary>
        ///Indicates whether the <see cref="P:System.Data.DataSet.Relations" /> property should be serialized.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        protected override bool ShouldSerializeRelations()
        {
            return false;
        }

        /// <summary>
        ///Reads the XML schema from the specified <see cref="T:System.Xml.XmlReader" />,
        ///and configures the <see cref="T:System.Data.DataSet" /> object accordingly using the specified <see cref="T:System.Data.XmlReadMode" />.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        protected override void ReadXmlSerializable(global::System.Xml.XmlReader reader)
        {
            if ((this.DetermineSchemaSerializationMode(reader) == global::System.Data.SchemaSerializationMode.IncludeSchema))
            {
                this.Reset();
                System.Data.DataSet ds = new System.Data.DataSet();
                ds.ReadXml(reader);
                if ((ds.Tables["tblSTORE_BuyFacture"] != null))
                {
                    base.Tables.Add(new tblSTORE_BuyFactureDataTable(ds.Tables["tblSTORE_BuyFacture"]));
                }
                if ((ds.Tables["tblSTORE_BuyFactureDetails"] != null))
                {
                    base.Tables.Add(new tblSTORE_BuyFactureDetailsDataTable(ds.Tables["tblSTORE_BuyFactureDetails"]));
                }
                if ((ds.Tables["tblSTORE_DynamicBank"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicBankDataTable(ds.Tables["tblSTORE_DynamicBank"]));
                }
                if ((ds.Tables["tblSTORE_DynamicComments"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicCommentsDataTable(ds.Tables["tblSTORE_DynamicComments"]));
                }
                if ((ds.Tables["tblSTORE_DynamicNameLogo"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicNameLogoDataTable(ds.Tables["tblSTORE_DynamicNameLogo"]));
                }
                if ((ds.Tables["tblSTORE_DynamicNameLogoDetails"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicNameLogoDetailsDataTable(ds.Tables["tblSTORE_DynamicNameLogoDetails"]));
                }
                if ((ds.Tables["tblSTORE_DynamicShelf"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicShelfDataTable(ds.Tables["tblSTORE_DynamicShelf"]));
                }
                if ((ds.Tables["tblSTORE_DynamicStoreIO"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicStoreIODataTable(ds.Tables["tblSTORE_DynamicStoreIO"]));
                }
                if ((ds.Tables["tblSTORE_DynamicStoreOperator"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicStoreOperatorDataTable(ds.Tables["tblSTORE_DynamicStoreOperator"]));
                }
                if ((ds.Tables["tblSTORE_DynamicStores"] != null))
                {
                    base.Tables.Add(new tblSTORE_DynamicStoresDataTable(ds.Tables["tblSTORE_DynamicStores"]));
                }
                if ((ds.Tables["tblSTORE_FinanceForm"] != null))
                {
                    base.Tables.Add(new tblSTORE_FinanceFormDataTable(ds.Tables["tblSTORE_FinanceForm"]));
                }
                if ((ds.Tables["tblSTORE_FinancialCP"] != null))
                {
                    base.Tables.Add(new tblSTORE_FinancialCPDataTable(ds.Tables["tblSTORE_FinancialCP"]));
                }
                if ((ds.Tables["tblSTORE_FinancialTransacts"] != null))
                {
                    base.Tables.Add(new tblSTORE_FinancialTransactsDataTable(ds.Tables["tblSTORE_FinancialTransacts"]));
                }
                if ((ds.Tables["tblSTORE_MontageSteps"] != null))
                {
                    base.Tables.Add(new tblSTORE_MontageStepsDataTable(ds.Tables["tblSTORE_MontageSteps"]));
                }
                if ((ds.Tables["tblSTORE_PackForm"] != null))
                {
                    base.Tables.Add(new tblSTORE_PackFormDataTable(ds.Tables["tblSTORE_PackForm"]));
                }
                if ((ds.Tables["tblSTORE_PackFormDetails"] != null))
                {
                    base.Tables.Add(new tblSTORE_PackFormDetailsDataTable(ds.Tables["tblSTORE_PackFormDetails"]));
                }
                if ((ds.Tables["tblSTORE_ProduceComponents"] != null))
                {
                    base.Tables.Add(new tblSTORE_ProduceComponentsDataTable(ds.Tables["tblSTORE_ProduceComponents"]));
                }
                if ((ds.Tables["tblSTORE_ProduceForm"] != null))
                {
                    base.Tables.Add(new tblSTORE_ProduceFormDataTable(ds.Tables["tblSTORE_ProduceForm"]));
                }
                if ((ds.Tables["tblSTORE_ProduceProduct"] != null))
                {
                    base.Tables.Add(new tblSTORE_ProduceProductDataTable(ds.Tables["tblSTORE_ProduceProduct"]));
                }
                if ((ds.Tables["tblSTORE_ProduceStepPerson"] != null))
                {
                    base.Tables.Add(new tblSTORE_ProduceStepPersonDataTable(ds.Tables["tblSTORE_ProduceStepPerson"]));
                }
                if ((ds.Tables["tblSTORE_SellFacture"] != null))
                {
                    base.Tables.Add(new tblSTORE_SellFactureDataTable(ds.Tables["tblSTORE_SellFacture"]));
                }
                if ((ds.Tables["tblSTORE_SellFacturesDetails"] != null))
                {
                    base.Tables.Add(new tblSTORE_SellFacturesDetailsDataTable(ds.Tables["tblSTORE_SellFacturesDetails"]));
                }
                if ((ds.Tables["tblSTORE_StoreCounts"] != null))
                {
                    base.Tables.Add(new tblSTORE_StoreCountsDataTable(ds.Tables["tblSTORE_StoreCounts"]));
                }
                if ((ds.Tables["tblSTORE_StoreHistory"] != null))
                {
                    base.Tables.Add(new tblSTORE_StoreHistoryDataTable(ds.Tables["tblSTORE_StoreHistory"]));
                }
                if ((ds.Tables["tblSTORE_StoreIOFacture"] != null))
                {
                    base.Tables.Add(new tblSTORE_StoreIOFactureDataTable(ds.Tables["tblSTORE_StoreIOFacture"]));
                }
                if ((ds.Tables["tblSTORE_StoreIOFactureDetails"] != null))
                {
                    base.Tables.Add(new tblSTORE_StoreIOFactureDetailsDataTable(ds.Tables["tblSTORE_StoreIOFactureDetails"]));
                }
                if ((ds.Tables["tblSTORE_StoreSerials"] != null))
                {
                    base.Tables.Add(new tblSTORE_StoreSerialsDataTable(ds.Tables["tblSTORE_StoreSerials"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else
            {
                this.ReadXml(reader);
                this.InitVars();
            }
        }

        /// <summary>
        ///Gets the serializable schema for the DataSet.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        protected override global::System.Xml.Schema.XmlSchema GetSchemaSerializable()
        {
            global::System.IO.MemoryStream stream = new System.IO.MemoryStream();
            this.WriteXmlSchema(new global::System.Xml.XmlTextWriter(stream, null));
            stream.Position = 0;
            return global::System.Xml.Schema.XmlSchema.Read(new global::System.Xml.XmlTextReader(stream), null);
        }

        /// <summary>
        ///Initializes all tables, including their columns, and relations.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        internal void InitVars()
        {
            this.InitVars(true);
        }

        /// <summary>
        ///Initializes all tables and relations.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        internal void InitVars(bool initTable)
        {
            this.tabletblSTORE_BuyFacture = ((tblSTORE_BuyFactureDataTable)(base.Tables["tblSTORE_BuyFacture"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_BuyFacture != null))
                {
                    this.tabletblSTORE_BuyFacture.InitVars();
                }
            }
            this.tabletblSTORE_BuyFactureDetails = ((tblSTORE_BuyFactureDetailsDataTable)(base.Tables["tblSTORE_BuyFactureDetails"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_BuyFactureDetails != null))
                {
                    this.tabletblSTORE_BuyFactureDetails.InitVars();
                }
            }
            this.tabletblSTORE_DynamicBank = ((tblSTORE_DynamicBankDataTable)(base.Tables["tblSTORE_DynamicBank"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicBank != null))
                {
                    this.tabletblSTORE_DynamicBank.InitVars();
                }
            }
            this.tabletblSTORE_DynamicComments = ((tblSTORE_DynamicCommentsDataTable)(base.Tables["tblSTORE_DynamicComments"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicComments != null))
                {
                    this.tabletblSTORE_DynamicComments.InitVars();
                }
            }
            this.tabletblSTORE_DynamicNameLogo = ((tblSTORE_DynamicNameLogoDataTable)(base.Tables["tblSTORE_DynamicNameLogo"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicNameLogo != null))
                {
                    this.tabletblSTORE_DynamicNameLogo.InitVars();
                }
            }
            this.tabletblSTORE_DynamicNameLogoDetails = ((tblSTORE_DynamicNameLogoDetailsDataTable)(base.Tables["tblSTORE_DynamicNameLogoDetails"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicNameLogoDetails != null))
                {
                    this.tabletblSTORE_DynamicNameLogoDetails.InitVars();
                }
            }
            this.tabletblSTORE_DynamicShelf = ((tblSTORE_DynamicShelfDataTable)(base.Tables["tblSTORE_DynamicShelf"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicShelf != null))
                {
                    this.tabletblSTORE_DynamicShelf.InitVars();
                }
            }
            this.tabletblSTORE_DynamicStoreIO = ((tblSTORE_DynamicStoreIODataTable)(base.Tables["tblSTORE_DynamicStoreIO"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicStoreIO != null))
                {
                    this.tabletblSTORE_DynamicStoreIO.InitVars();
                }
            }
            this.tabletblSTORE_DynamicStoreOperator = ((tblSTORE_DynamicStoreOperatorDataTable)(base.Tables["tblSTORE_DynamicStoreOperator"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicStoreOperator != null))
                {
                    this.tabletblSTORE_DynamicStoreOperator.InitVars();
                }
            }
            this.tabletblSTORE_DynamicStores = ((tblSTORE_DynamicStoresDataTable)(base.Tables["tblSTORE_DynamicStores"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_DynamicStores != null))
                {
                    this.tabletblSTORE_DynamicStores.InitVars();
                }
            }
            this.tabletblSTORE_FinanceForm = ((tblSTORE_FinanceFormDataTable)(base.Tables["tblSTORE_FinanceForm"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_FinanceForm != null))
                {
                    this.tabletblSTORE_FinanceForm.InitVars();
                }
            }
            this.tabletblSTORE_FinancialCP = ((tblSTORE_FinancialCPDataTable)(base.Tables["tblSTORE_FinancialCP"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_FinancialCP != null))
                {
                    this.tabletblSTORE_FinancialCP.InitVars();
                }
            }
            this.tabletblSTORE_FinancialTransacts = ((tblSTORE_FinancialTransactsDataTable)(base.Tables["tblSTORE_FinancialTransacts"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_FinancialTransacts != null))
                {
                    this.tabletblSTORE_FinancialTransacts.InitVars();
                }
            }
            this.tabletblSTORE_MontageSteps = ((tblSTORE_MontageStepsDataTable)(base.Tables["tblSTORE_MontageSteps"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_MontageSteps != null))
                {
                    this.tabletblSTORE_MontageSteps.InitVars();
                }
            }
            this.tabletblSTORE_PackForm = ((tblSTORE_PackFormDataTable)(base.Tables["tblSTORE_PackForm"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_PackForm != null))
                {
                    this.tabletblSTORE_PackForm.InitVars();
                }
            }
            this.tabletblSTORE_PackFormDetails = ((tblSTORE_PackFormDetailsDataTable)(base.Tables["tblSTORE_PackFormDetails"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_PackFormDetails != null))
                {
                    this.tabletblSTORE_PackFormDetails.InitVars();
                }
            }
            this.tabletblSTORE_ProduceComponents = ((tblSTORE_ProduceComponentsDataTable)(base.Tables["tblSTORE_ProduceComponents"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_ProduceComponents != null))
                {
                    this.tabletblSTORE_ProduceComponents.InitVars();
                }
            }
            this.tabletblSTORE_ProduceForm = ((tblSTORE_ProduceFormDataTable)(base.Tables["tblSTORE_ProduceForm"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_ProduceForm != null))
                {
                    this.tabletblSTORE_ProduceForm.InitVars();
                }
            }
            this.tabletblSTORE_ProduceProduct = ((tblSTORE_ProduceProductDataTable)(base.Tables["tblSTORE_ProduceProduct"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_ProduceProduct != null))
                {
                    this.tabletblSTORE_ProduceProduct.InitVars();
                }
            }
            this.tabletblSTORE_ProduceStepPerson = ((tblSTORE_ProduceStepPersonDataTable)(base.Tables["tblSTORE_ProduceStepPerson"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_ProduceStepPerson != null))
                {
                    this.tabletblSTORE_ProduceStepPerson.InitVars();
                }
            }
            this.tabletblSTORE_SellFacture = ((tblSTORE_SellFactureDataTable)(base.Tables["tblSTORE_SellFacture"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_SellFacture != null))
                {
                    this.tabletblSTORE_SellFacture.InitVars();
                }
            }
            this.tabletblSTORE_SellFacturesDetails = ((tblSTORE_SellFacturesDetailsDataTable)(base.Tables["tblSTORE_SellFacturesDetails"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_SellFacturesDetails != null))
                {
                    this.tabletblSTORE_SellFacturesDetails.InitVars();
                }
            }
            this.tabletblSTORE_StoreCounts = ((tblSTORE_StoreCountsDataTable)(base.Tables["tblSTORE_StoreCounts"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_StoreCounts != null))
                {
                    this.tabletblSTORE_StoreCounts.InitVars();
                }
            }
            this.tabletblSTORE_StoreHistory = ((tblSTORE_StoreHistoryDataTable)(base.Tables["tblSTORE_StoreHistory"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_StoreHistory != null))
                {
                    this.tabletblSTORE_StoreHistory.InitVars();
                }
            }
            this.tabletblSTORE_StoreIOFacture = ((tblSTORE_StoreIOFactureDataTable)(base.Tables["tblSTORE_StoreIOFacture"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_StoreIOFacture != null))
                {
                    this.tabletblSTORE_StoreIOFacture.InitVars();
                }
            }
            this.tabletblSTORE_StoreIOFactureDetails = ((tblSTORE_StoreIOFactureDetailsDataTable)(base.Tables["tblSTORE_StoreIOFactureDetails"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_StoreIOFactureDetails != null))
                {
                    this.tabletblSTORE_StoreIOFactureDetails.InitVars();
                }
            }
            this.tabletblSTORE_StoreSerials = ((tblSTORE_StoreSerialsDataTable)(base.Tables["tblSTORE_StoreSerials"]));
            if ((initTable == true))
            {
                if ((this.tabletblSTORE_StoreSerials != null))
                {
                    this.tabletblSTORE_StoreSerials.InitVars();
                }
            }
            this.relationFK_tblSTORE_BuyFactureDetails_tblSTORE_BuyFacture = this.Relations["FK_tblSTORE_BuyFactureDetails_tblSTORE_BuyFacture"];
            this.relationFK_tblSTORE_DynamicNameLogoDetails_tblSTORE_DynamicNameLogo = this.Relations["FK_tblSTORE_DynamicNameLogoDetails_tblSTORE_DynamicNameLogo"];
            this.relationFK_tblSTORE_DynamicShelf_tblSTORE_DynamicStores = this.Relations["FK_tblSTORE_DynamicShelf_tblSTORE_DynamicStores"];
            this.relationFK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores = this.Relations["FK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores"];
            this.relationFK_tblSTORE_PackFormDetails_tblSTORE_PackForm = this.Relations["FK_tblSTORE_PackFormDetails_tblSTORE_PackForm"];
            this.relationFK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm = this.Relations["FK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm"];
            this.relationFK_tblSTORE_ProduceProduct_tblSTORE_ProduceForm = this.Relations["FK_tblSTORE_ProduceProduct_tblSTORE_ProduceForm"];
            this.relationFK_tblSTORE_ProduceStepPerson_tblSTORE_ProduceForm = this.Relations["FK_tblSTORE_ProduceStepPerson_tblSTORE_ProduceForm"];
            this.relationFK_tblSTORE_SellFacturesDetails_tblSTORE_SellFacture = this.Relations["FK_tblSTORE_SellFacturesDetails_tblSTORE_SellFacture"];
            this.relationFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture = this.Relations["FK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture"];
        }
    }
}
