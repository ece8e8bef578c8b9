namespace NordaVex {
    using System;
    
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    public partial class Norvivex_StoreDataSet : global::System.Data.DataSet {
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        public partial class tblSTORE_StoreIOFactureDetailsRow : global::System.Data.DataRow {

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal tblSTORE_StoreIOFactureDetailsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tabletblSTORE_StoreIOFactureDetails = ((tblSTORE_StoreIOFactureDetailsDataTable)(this.Table));
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal ID {
                get {
                    return ((decimal)(this[this.tabletblSTORE_StoreIOFactureDetails.IDColumn]));
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.IDColumn] = value;
                }
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal ParentFormID {
                get {
                    return ((decimal)(this[this.tabletblSTORE_StoreIOFactureDetails.ParentFormIDColumn]));
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.ParentFormIDColumn] = value;
                }
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool HasSerial {
                get {
                    try {
                        return ((bool)(this[this.tabletblSTORE_StoreIOFactureDetails.HasSerialColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'HasSerial\' in table \'tblSTORE_StoreIOFactureDetails\' is DBNull" +
                                ".", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.HasSerialColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int StuffID {
                get {
                    try {
                        return ((int)(this[this.tabletblSTORE_StoreIOFactureDetails.StuffIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StuffID\' in table \'tblSTORE_StoreIOFactureDetails\' is DBNull" +
                                ".", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StuffIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string StuffSerialNO {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_StoreIOFactureDetails.StuffSerialNOColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StuffSerialNO\' in table \'tblSTORE_StoreIOFactureDetails\' " +
                                "is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StuffSerialNOColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string StuffName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_StoreIOFactureDetails.StuffNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StuffName\' in table \'tblSTORE_StoreIOFactureDetails\' is DBN" +
                                "ull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StuffNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int StuffCount {
                get {
                    try {
                        return ((int)(this[this.tabletblSTORE_StoreIOFactureDetails.StuffCountColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StuffCount\' in table \'tblSTORE_StoreIOFactureDetails\' is" +
                                " DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StuffCountColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string StuffComments {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_StoreIOFactureDetails.StuffCommentsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StuffComments\' in table \'tblSTORE_StoreIOFactureDetails\' " +
                                "is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StuffCommentsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool StuffDamaged {
                get {
                    try {
                        return ((bool)(this[this.tabletblSTORE_StoreIOFactureDetails.StuffDamagedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StuffDamaged\' in table \'tblSTORE_StoreIOFactureDetails\' " +
                                "is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StuffDamagedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int StoreID {
                get {
                    try {
                        return ((int)(this[this.tabletblSTORE_StoreIOFactureDetails.StoreIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StoreID\' in table \'tblSTORE_StoreIOFactureDetails\' is " +
                                "DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StoreIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string StoreName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_StoreIOFactureDetails.StoreNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StoreName\' in table \'tblSTORE_StoreIOFactureDetails\' is" +
                                " DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.StoreNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ShelfID {
                get {
                    try {
                        return ((int)(this[this.tabletblSTORE_StoreIOFactureDetails.ShelfIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'ShelfID\' in table \'tblSTORE_StoreIOFactureDetails\' is " +
                                "DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.ShelfIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string ShelfName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_StoreIOFactureDetails.ShelfNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'ShelfName\' in table \'tblSTORE_StoreIOFactureDetails\' is" +
                                " DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.ShelfNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal RelatedManualFacture {
                get {
                    try {
                        return ((decimal)(this[this.tabletblSTORE_StoreIOFactureDetails.RelatedManualFactureColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'RelatedManualFacture\' in table \'tblSTORE_StoreIOFactureDe" +
                                "tails\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_StoreIOFactureDetails.RelatedManualFactureColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_StoreIOFactureRow tblSTORE_StoreIOFactureRow {
                get {
                    return ((tblSTORE_StoreIOFactureRow)(this.GetParentRow(this.Table.ParentRelations["FK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture"])));
                }
                set {
                    this.SetParentRow(value, this.Table.ParentRelations["FK_tblSTORE_StoreIOFactureDetails_tblSTORE_StoreIOFacture"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsHasSerialNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.HasSerialColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetHasSerialNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.HasSerialColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStuffIDNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StuffIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStuffIDNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StuffIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStuffSerialNONull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StuffSerialNOColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStuffSerialNONull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StuffSerialNOColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStuffNameNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StuffNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStuffNameNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StuffNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStuffCountNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StuffCountColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStuffCountNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StuffCountColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStuffCommentsNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StuffCommentsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStuffCommentsNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StuffCommentsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStuffDamagedNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StuffDamagedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStuffDamagedNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StuffDamagedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStoreIDNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StoreIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStoreIDNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StoreIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStoreNameNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.StoreNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStoreNameNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.StoreNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsShelfIDNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.ShelfIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetShelfIDNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.ShelfIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsShelfNameNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.ShelfNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetShelfNameNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.ShelfNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsRelatedManualFactureNull() {
                return this.IsNull(this.tabletblSTORE_StoreIOFactureDetails.RelatedManualFactureColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetRelatedManualFactureNull() {
                this[this.tabletblSTORE_StoreIOFactureDetails.RelatedManualFactureColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class tblSTORE_DynamicStoreIORow : global::System.Data.DataRow {
            
            private tblSTORE_DynamicStoreIODataTable tabletblSTORE_DynamicStoreIO;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal tblSTORE_DynamicStoreIORow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tabletblSTORE_DynamicStoreIO = ((tblSTORE_DynamicStoreIODataTable)(this.Table));
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal ID {
                get {
                    return ((decimal)(this[this.tabletblSTORE_DynamicStoreIO.IDColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreIO.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IO {
                get {
                    try {
                        return ((bool)(this[this.tabletblSTORE_DynamicStoreIO.IOColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'IO\' in table \'tblSTORE_DynamicStoreIO\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreIO.IOColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsRelated {
                get {
                    return ((bool)(this[this.tabletblSTORE_DynamicStoreIO.IsRelatedColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreIO.IsRelatedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string FType {
                get {
                    return ((string)(this[this.tabletblSTORE_DynamicStoreIO.FTypeColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreIO.FTypeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Comments {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_DynamicStoreIO.CommentsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Comments\' in table \'tblSTORE_DynamicStoreIO\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreIO.CommentsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsIONull() {
                return this.IsNull(this.tabletblSTORE_DynamicStoreIO.IOColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetIONull() {
                this[this.tabletblSTORE_DynamicStoreIO.IOColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsNull() {
                return this.IsNull(this.tabletblSTORE_DynamicStoreIO.CommentsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsNull() {
                this[this.tabletblSTORE_DynamicStoreIO.CommentsColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class tblSTORE_DynamicStoreOperatorRow : global::System.Data.DataRow {
            
            private tblSTORE_DynamicStoreOperatorDataTable tabletblSTORE_DynamicStoreOperator;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal tblSTORE_DynamicStoreOperatorRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tabletblSTORE_DynamicStoreOperator = ((tblSTORE_DynamicStoreOperatorDataTable)(this.Table));
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int OpID {
                get {
                    return ((int)(this[this.tabletblSTORE_DynamicStoreOperator.OpIDColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreOperator.OpIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int StoreID {
                get {
                    return ((int)(this[this.tabletblSTORE_DynamicStoreOperator.StoreIDColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreOperator.StoreIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string OpFName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_DynamicStoreOperator.OpFNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'OpFName\' in table \'tblSTORE_DynamicStoreOperator\' is DBNu" +
                                "ll.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreOperator.OpFNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string OpLName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_DynamicStoreOperator.OpLNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'OpLName\' in table \'tblSTORE_DynamicStoreOperator\' is DBNu" +
                                "ll.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreOperator.OpLNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Comments {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_DynamicStoreOperator.CommentsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Comments\' in table \'tblSTORE_DynamicStoreOperator\' is" +
                                " DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStoreOperator.CommentsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_DynamicStoresRow tblSTORE_DynamicStoresRow {
                get {
                    return ((tblSTORE_DynamicStoresRow)(this.GetParentRow(this.Table.ParentRelations["FK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores"])));
                }
                set {
                    this.SetParentRow(value, this.Table.ParentRelations["FK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsOpFNameNull() {
                return this.IsNull(this.tabletblSTORE_DynamicStoreOperator.OpFNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetOpFNameNull() {
                this[this.tabletblSTORE_DynamicStoreOperator.OpFNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsOpLNameNull() {
                return this.IsNull(this.tabletblSTORE_DynamicStoreOperator.OpLNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetOpLNameNull() {
                this[this.tabletblSTORE_DynamicStoreOperator.OpLNameColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsNull() {
                return this.IsNull(this.tabletblSTORE_DynamicStoreOperator.CommentsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsNull() {
                this[this.tabletblSTORE_DynamicStoreOperator.CommentsColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class tblSTORE_DynamicStoresRow : global::System.Data.DataRow {
            
            private tblSTORE_DynamicStoresDataTable tabletblSTORE_DynamicStores;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal tblSTORE_DynamicStoresRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tabletblSTORE_DynamicStores = ((tblSTORE_DynamicStoresDataTable)(this.Table));
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int StoreID {
                get {
                    return ((int)(this[this.tabletblSTORE_DynamicStores.StoreIDColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStores.StoreIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string StoreName {
                get {
                    return ((string)(this[this.tabletblSTORE_DynamicStores.StoreNameColumn]));
                }
                set {
                    this[this.tabletblSTORE_DynamicStores.StoreNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Comments {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_DynamicStores.CommentsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Comments\' in table \'tblSTORE_DynamicStores\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStores.CommentsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Comments2 {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_DynamicStores.Comments2Column]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Comments2\' in table \'tblSTORE_DynamicStores\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_DynamicStores.Comments2Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommentsNull() {
                return this.IsNull(this.tabletblSTORE_DynamicStores.CommentsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommentsNull() {
                this[this.tabletblSTORE_DynamicStores.CommentsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsComments2Null() {
                return this.IsNull(this.tabletblSTORE_DynamicStores.Comments2Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetComments2Null() {
                this[this.tabletblSTORE_DynamicStores.Comments2Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public tblSTORE_DynamicStoreOperatorRow[] GettblSTORE_DynamicStoreOperatorRows() {
                if ((this.Table.ChildRelations["FK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores"] == null)) {
                    return new tblSTORE_DynamicStoreOperatorRow[0];
                }
                else {
                    return ((tblSTORE_DynamicStoreOperatorRow[])(base.GetChildRows(this.Table.ChildRelations["FK_tblSTORE_DynamicStoreOperator_tblSTORE_DynamicStores"])));
                }
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public partial class tblSTORE_FinanceFormRow : global::System.Data.DataRow {
            
            private tblSTORE_FinanceFormDataTable tabletblSTORE_FinanceForm;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal tblSTORE_FinanceFormRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tabletblSTORE_FinanceForm = ((tblSTORE_FinanceFormDataTable)(this.Table));
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal FormID {
                get {
                    return ((decimal)(this[this.tabletblSTORE_FinanceForm.FormIDColumn]));
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.FormIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDone {
                get {
                    return ((bool)(this[this.tabletblSTORE_FinanceForm.IsDoneColumn]));
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.IsDoneColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDeleted {
                get {
                    try {
                        return ((bool)(this[this.tabletblSTORE_FinanceForm.IsDeletedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'IsDeleted\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.IsDeletedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string CallType {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_FinanceForm.CallTypeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CallType\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.CallTypeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public decimal FactureNO {
                get {
                    try {
                        return ((decimal)(this[this.tabletblSTORE_FinanceForm.FactureNOColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FactureNO\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.FactureNOColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime FormDate {
                get {
                    try {
                        return ((global::System.DateTime)(this[this.tabletblSTORE_FinanceForm.FormDateColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FormDate\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.FormDateColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string CreatorName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_FinanceForm.CreatorNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CreatorName\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.CreatorNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime CreationDate {
                get {
                    try {
                        return ((global::System.DateTime)(this[this.tabletblSTORE_FinanceForm.CreationDateColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CreationDate\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.CreationDateColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string LastEditorName {
                get {
                    try {
                        return ((string)(this[this.tabletblSTORE_FinanceForm.LastEditorNameColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'LastEditorName\' in table \'tblSTORE_FinanceForm\' is DBNull" +
                                ".", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.LastEditorNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime LastEditDate {
                get {
                    try {
                        return ((global::System.DateTime)(this[this.tabletblSTORE_FinanceForm.LastEditDateColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'LastEditDate\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.LastEditDateColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int CPID {
                get {
                    try {
                        return ((int)(this[this.tabletblSTORE_FinanceForm.CPIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CPID\' in table \'tblSTORE_FinanceForm\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblSTORE_FinanceForm.CPIDColumn] = value;
                }
            }
        }
    }
}
