namespace NordaVex {
    
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    public partial class Norvivex_StoreDataSet : global::System.Data.DataSet {
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void InitClass() {
            this.DataSetName = "Norvivex_StoreDataSet";
            this.Prefix = "";
            this.Namespace = "http://tempuri.org/Norvivex_StoreDataSet.xsd";
            this.EnforceConstraints = true;
            this.SchemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
            this.tabletblSTORE_StoreIOFactureDetails = new tblSTORE_StoreIOFactureDetailsDataTable();
            base.Tables.Add(this.tabletblSTORE_StoreIOFactureDetails);
            this.tabletblSTORE_DynamicStoreIO = new tblSTORE_DynamicStoreIODataTable();
            base.Tables.Add(this.tabletblSTORE_DynamicStoreIO);
            this.tabletblSTORE_DynamicStoreOperator = new tblSTORE_DynamicStoreOperatorDataTable();
            base.Tables.Add(this.tabletblSTORE_DynamicStoreOperator);
            this.tabletblSTORE_DynamicStores = new tblSTORE_DynamicStoresDataTable();
            base.Tables.Add(this.tabletblSTORE_DynamicStores);
            this.tabletblSTORE_FinanceForm = new tblSTORE_FinanceFormDataTable();
            base.Tables.Add(this.tabletblSTORE_FinanceForm);
            this.tabletblSTORE_FinancialCP = new tblSTORE_FinancialCPDataTable();
            base.Tables.Add(this.tabletblSTORE_FinancialCP);
            this.tabletblSTORE_FinancialTransacts = new tblSTORE_FinancialTransactsDataTable();
            base.Tables.Add(this.tabletblSTORE_FinancialTransacts);
            this.tabletblSTORE_iniFactures = new tblSTORE_iniFacturesDataTable();
            base.Tables.Add(this.tabletblSTORE_iniFactures);
            this.tabletblSTORE_MontageSteps = new tblSTORE_MontageStepsDataTable();
            base.Tables.Add(this.tabletblSTORE_MontageSteps);
            this.tabletblSTORE_PackForm = new tblSTORE_PackFormDataTable();
            base.Tables.Add(this.tabletblSTORE_PackForm);
            this.tabletblSTORE_PackFormDetails = new tblSTORE_PackFormDetailsDataTable();
            base.Tables.Add(this.tabletblSTORE_PackFormDetails);
            this.tabletblSTORE_ProduceComponents = new tblSTORE_ProduceComponentsDataTable();
            base.Tables.Add(this.tabletblSTORE_ProduceComponents);
            this.tabletblSTORE_ProduceForm = new tblSTORE_ProduceFormDataTable();
            base.Tables.Add(this.tabletblSTORE_ProduceForm);
            this.tabletblSTORE_StoreSerials = new tblSTORE_StoreSerialsDataTable();
            base.Tables.Add(this.tabletblSTORE_StoreSerials);
            this.tabletblSTORE_StoreIOFacture = new tblSTORE_StoreIOFactureDataTable();
            base.Tables.Add(this.tabletblSTORE_StoreIOFacture);
            this.relationFK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores = new global::System.Data.DataRelation("FK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores", new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_DynamicStores.StoreIDColumn}, new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_DynamicStoreOperator.StoreIDColumn}, false);
            this.Relations.Add(this.relationFK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores);
            this.relationFK_tblSTORE_PackFormDetails_tblSTORE_PackForm = new global::System.Data.DataRelation("FK_tblSTORE_PackFormDetails_tblSTORE_PackForm", new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_PackForm.FormIDColumn}, new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_PackFormDetails.ParentFormIDColumn}, false);
            this.Relations.Add(this.relationFK_tblSTORE_PackFormDetails_tblSTORE_PackForm);
            this.relationFK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm = new global::System.Data.DataRelation("FK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm", new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_ProduceForm.FormIDColumn}, new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_ProduceComponents.ParentFormIDColumn}, false);
            this.Relations.Add(this.relationFK_tblSTORE_ProduceComponents_tblSTORE_ProduceForm);
            this.relationFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture = new global::System.Data.DataRelation("FK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture", new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_StoreIOFacture.FormIDColumn}, new global::System.Data.DataColumn[] {
                        this.tabletblSTORE_StoreIOFactureDetails.ParentFormIDColumn}, false);
            this.Relations.Add(this.relationFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_StoreIOFactureDetails() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_DynamicStoreIO() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_DynamicStoreOperator() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_DynamicStores() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_FinanceForm() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_FinancialCP() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_FinancialTransacts() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_iniFactures() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_MontageSteps() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_PackForm() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_PackFormDetails() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_ProduceComponents() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_ProduceForm() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_StoreSerials() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializetblSTORE_StoreIOFacture() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void SchemaChanged(object sender, global::System.ComponentModel.CollectionChangeEventArgs e) {
            if ((e.Action == global::System.ComponentModel.CollectionChangeAction.Remove)) {
                this.InitVars();
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedDataSetSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
            Norvivex_StoreDataSet dataSet = new Norvivex_StoreDataSet();
            global::System.Xml.Schema.XmlSchemaComplexType complexType = new global::System.Xml.Schema.XmlSchemaComplexType();
            global::System.Xml.Schema.XmlSchemaSequence particles = new global::System.Xml.Schema.XmlSchemaSequence();
            global::System.Xml.Schema.XmlSchemaAny anyElement = new global::System.Xml.Schema.XmlSchemaAny();
            anyElement.Namespace = dataSet.Namespace;
            particles.Items.Add(anyElement);
            complexType.Particle = particles;
            global::System.Xml.Schema.XmlSchema dataSetSchema = dataSet.GetSchemaSerializable();
            if (xs.Contains(dataSetSchema.TargetNamespace)) {
                global::System.IO.MemoryStream ownStream = new global::System.IO.MemoryStream();
                global::System.IO.MemoryStream otherStream = new global::System.IO.MemoryStream();
                try {
                    global::System.Xml.Schema.XmlSchema existingSchema = null;
                    dataSetSchema.Write(ownStream);
                    global::System.Collections.IEnumerator schemas = xs.Schemas(dataSetSchema.TargetNamespace).GetEnumerator();
                    while (schemas.MoveNext()) {
                        existingSchema = ((global::System.Xml.Schema.XmlSchema)(schemas.Current));
                        otherStream.SetLength(0);
                        existingSchema.Write(otherStream);
                        if ((ownStream.Length == otherStream.Length)) {
                            ownStream.Position = 0;
                            otherStream.Position = 0;
                            while (((ownStream.Position != ownStream.Length) 
                                        && (ownStream.ReadByte() == otherStream.ReadByte()))) {
                            }
                            if ((ownStream.Position == ownStream.Length)) {
                                return complexType;
                            }
                        }
                    }
                }
                finally {
                    if ((ownStream != null)) {
                        ownStream.Close();
                    }
                    if ((otherStream != null)) {
                        otherStream.Close();
                    }
                }
            }
            xs.Add(dataSetSchema);
            return complexType;
        }
        
        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        [global::System.Serializable()]
        [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")]
        public partial class tblSTORE_StoreIOFactureDetailsDataTable : global::System.Data.DataTable, global::System.Collections.IEnumerable {
            
            private global::System.Data.DataColumn columnID;
            
            private global::System.Data.DataColumn columnParentFormID;
            
            private global::System.Data.DataColumn columnHasSerial;
            
            private global::System.Data.DataColumn columnStuffID;
            
            private global::System.Data.DataColumn columnStuffSerialNO;
            
            private global::System.Data.DataColumn columnStuffName;
            
            private global::System.Data.DataColumn columnStuffCount;
            
            private global::System.Data.DataColumn columnStuffComments;
            
            private global::System.Data.DataColumn columnStuffDamaged;
            
            private global::System.Data.DataColumn columnStoreID;
            
            private global::System.Data.DataColumn columnStoreName;
            
            private global::System.Data.DataColumn columnShelfID;
            
            private global::System.Data.DataColumn columnShelfName;
            
            private global::System.Data.DataColumn columnRelatedManualFacture;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_StoreIOFactureDetailsDataTable() {
                this.TableName = "tblSTORE_StoreIOFactureDetails";
                this.BeginInit();
                this.InitClass();
                this.EndInit();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal tblSTORE_StoreIOFactureDetailsDataTable(global::System.Data.DataTable table) {
                this.TableName = table.TableName;
                if ((table.CaseSensitive != table.DataSet.CaseSensitive)) {
                    this.CaseSensitive = table.CaseSensitive;
                }
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString())) {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace)) {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected tblSTORE_StoreIOFactureDetailsDataTable(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                    base(info, context) {
                this.InitVars();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn IDColumn {
                get {
                    return this.columnID;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn ParentFormIDColumn {
                get {
                    return this.columnParentFormID;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn HasSerialColumn {
                get {
                    return this.columnHasSerial;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StuffIDColumn {
                get {
                    return this.columnStuffID;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StuffSerialNOColumn {
                get {
                    return this.columnStuffSerialNO;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StuffNameColumn {
                get {
                    return this.columnStuffName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StuffCountColumn {
                get {
                    return this.columnStuffCount;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StuffCommentsColumn {
                get {
                    return this.columnStuffComments;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StuffDamagedColumn {
                get {
                    return this.columnStuffDamaged;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StoreIDColumn {
                get {
                    return this.columnStoreID;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn StoreNameColumn {
                get {
                    return this.columnStoreName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn ShelfIDColumn {
                get {
                    return this.columnShelfID;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn ShelfNameColumn {
                get {
                    return this.columnShelfName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn RelatedManualFactureColumn {
                get {
                    return this.columnRelatedManualFacture;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.Browsable(false)]
            public int Count {
                get {
                    return this.Rows.Count;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_StoreIOFactureDetailsRow this[int index] {
                get {
                    return ((tblSTORE_StoreIOFactureDetailsRow)(this.Rows[index]));
                }
            }
            
            public event tblSTORE_StoreIOFactureDetailsRowChangeEventHandler tblSTORE_StoreIOFactureDetailsRowChanging;
            
            public event tblSTORE_StoreIOFactureDetailsRowChangeEventHandler tblSTORE_StoreIOFactureDetailsRowChanged;
            
            public event tblSTORE_StoreIOFactureDetailsRowChangeEventHandler tblSTORE_StoreIOFactureDetailsRowDeleting;
            
            public event tblSTORE_StoreIOFactureDetailsRowChangeEventHandler tblSTORE_StoreIOFactureDetailsRowDeleted;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void AddtblSTORE_StoreIOFactureDetailsRow(tblSTORE_StoreIOFactureDetailsRow row) {
                this.Rows.Add(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_StoreIOFactureDetailsRow AddtblSTORE_StoreIOFactureDetailsRow(tblSTORE_StoreIOFactureRow parenttblSTORE_StoreIOFactureRowByFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture, bool HasSerial, int StuffID, string StuffSerialNO, string StuffName, int StuffCount, string StuffComments, bool StuffDamaged, int StoreID, string StoreName, int ShelfID, string ShelfName, decimal RelatedManualFacture) {
                tblSTORE_StoreIOFactureDetailsRow rowtblSTORE_StoreIOFactureDetailsRow = ((tblSTORE_StoreIOFactureDetailsRow)(this.NewRow()));
                object[] columnValuesArray = new object[] {
                        null,
                        null,
                        HasSerial,
                        StuffID,
                        StuffSerialNO,
                        StuffName,
                        StuffCount,
                        StuffComments,
                        StuffDamaged,
                        StoreID,
                        StoreName,
                        ShelfID,
                        ShelfName,
                        RelatedManualFacture};
                if ((parenttblSTORE_StoreIOFactureRowByFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture != null)) {
                    columnValuesArray[1] = parenttblSTORE_StoreIOFactureRowByFK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture[0];
                }
                rowtblSTORE_StoreIOFactureDetailsRow.ItemArray = columnValuesArray;
                this.Rows.Add(rowtblSTORE_StoreIOFactureDetailsRow);
                return rowtblSTORE_StoreIOFactureDetailsRow;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_StoreIOFactureDetailsRow FindByID(decimal ID) {
                return ((tblSTORE_StoreIOFactureDetailsRow)(this.Rows.Find(new object[] {
                            ID})));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public virtual global::System.Collections.IEnumerator GetEnumerator() {
                return this.Rows.GetEnumerator();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public override global::System.Data.DataTable Clone() {
                tblSTORE_StoreIOFactureDetailsDataTable cln = ((tblSTORE_StoreIOFactureDetailsDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataTable CreateInstance() {
                return new tblSTORE_StoreIOFactureDetailsDataTable();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal void InitVars() {
                this.columnID = base.Columns["ID"];
                this.columnParentFormID = base.Columns["ParentFormID"];
                this.columnHasSerial = base.Columns["HasSerial"];
                this.columnStuffID = base.Columns["StuffID"];
                this.columnStuffSerialNO = base.Columns["StuffSerialNO"];
                this.columnStuffName = base.Columns["StuffName"];
                this.columnStuffCount = base.Columns["StuffCount"];
                this.columnStuffComments = base.Columns["StuffComments"];
                this.columnStuffDamaged = base.Columns["StuffDamaged"];
                this.columnStoreID = base.Columns["StoreID"];
                this.columnStoreName = base.Columns["StoreName"];
                this.columnShelfID = base.Columns["ShelfID"];
                this.columnShelfName = base.Columns["ShelfName"];
                this.columnRelatedManualFacture = base.Columns["RelatedManualFacture"];
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            private void InitClass() {
                this.columnID = new global::System.Data.DataColumn("ID", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnID);
                this.columnParentFormID = new global::System.Data.DataColumn("ParentFormID", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnParentFormID);
                this.columnHasSerial = new global::System.Data.DataColumn("HasSerial", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnHasSerial);
                this.columnStuffID = new global::System.Data.DataColumn("StuffID", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStuffID);
                this.columnStuffSerialNO = new global::System.Data.DataColumn("StuffSerialNO", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStuffSerialNO);
                this.columnStuffName = new global::System.Data.DataColumn("StuffName", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStuffName);
                this.columnStuffCount = new global::System.Data.DataColumn("StuffCount", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStuffCount);
                this.columnStuffComments = new global::System.Data.DataColumn("StuffComments", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStuffComments);
                this.columnStuffDamaged = new global::System.Data.DataColumn("StuffDamaged", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStuffDamaged);
                this.columnStoreID = new global::System.Data.DataColumn("StoreID", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStoreID);
                this.columnStoreName = new global::System.Data.DataColumn("StoreName", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnStoreName);
                this.columnShelfID = new global::System.Data.DataColumn("ShelfID", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnShelfID);
                this.columnShelfName = new global::System.Data.DataColumn("ShelfName", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnShelfName);
                this.columnRelatedManualFacture = new global::System.Data.DataColumn("RelatedManualFacture", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnRelatedManualFacture);
                this.Constraints.Add(new global::System.Data.UniqueConstraint("Constraint1", new global::System.Data.DataColumn[] {
                                this.columnID}, true));
                this.columnID.AutoIncrement = true;
                this.columnID.AutoIncrementSeed = -1;
                this.columnID.AutoIncrementStep = -1;
                this.columnID.AllowDBNull = false;
                this.columnID.ReadOnly = true;
                this.columnID.Unique = true;
                this.columnParentFormID.AllowDBNull = false;
                this.columnStuffSerialNO.MaxLength = 15;
                this.columnStuffName.MaxLength = 100;
                this.columnStuffComments.MaxLength = 1073741823;
                this.columnStoreName.MaxLength = 50;
                this.columnShelfName.MaxLength = 50;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_StoreIOFactureDetailsRow NewtblSTORE_StoreIOFactureDetailsRow() {
                return ((tblSTORE_StoreIOFactureDetailsRow)(this.NewRow()));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataRow NewRowFromBuilder(global::System.Data.DataRowBuilder builder) {
                return new tblSTORE_StoreIOFactureDetailsRow(builder);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Type GetRowType() {
                return typeof(tblSTORE_StoreIOFactureDetailsRow);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanged(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                if ((this.tblSTORE_StoreIOFactureDetailsRowChanged != null)) {
                    this.tblSTORE_StoreIOFactureDetailsRowChanged(this, new tblSTORE_StoreIOFactureDetailsRowChangeEvent(((tblSTORE_StoreIOFactureDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanging(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.tblSTORE_StoreIOFactureDetailsRowChanging != null)) {
                    this.tblSTORE_StoreIOFactureDetailsRowChanging(this, new tblSTORE_StoreIOFactureDetailsRowChangeEvent(((tblSTORE_StoreIOFactureDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleted(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.tblSTORE_StoreIOFactureDetailsRowDeleted != null)) {
                    this.tblSTORE_StoreIOFactureDetailsRowDeleted(this, new tblSTORE_StoreIOFactureDetailsRowChangeEvent(((tblSTORE_StoreIOFactureDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleting(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.tblSTORE_StoreIOFactureDetailsRowDeleting != null)) {
                    this.tblSTORE_StoreIOFactureDetailsRowDeleting(this, new tblSTORE_StoreIOFactureDetailsRowChangeEvent(((tblSTORE_StoreIOFactureDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void RemovetblSTORE_StoreIOFactureDetailsRow(tblSTORE_StoreIOFactureDetailsRow row) {
                this.Rows.Remove(row);
            }
        }
    }
}
