namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event TrackableItemListForPOReservedSaleOrdersCompletedEventHandler TrackableItemListForPOReservedSaleOrdersCompleted;
        
        /// <remarks/>
        public event TrackableItemListForPOReservedSaleOrders1CompletedEventHandler TrackableItemListForPOReservedSaleOrders1Completed;
        
        #if false // repeated: built from wsMain.InventoryAndStockStatus.cs
        /// <remarks/>
        public event TrackableItemListForRejectReturnCompletedEventHandler TrackableItemListForRejectReturnCompleted;
        
        /// <remarks/>
        public event InventoryListCompletedEventHandler InventoryListCompleted;
        
        /// <remarks/>
        public event InventoryListBySaleOrderIDCompletedEventHandler InventoryListBySaleOrderIDCompleted;
        
        /// <remarks/>
        public event InventoryListWithAuditCompletedEventHandler InventoryListWithAuditCompleted;
        
        /// <remarks/>
        public event InventoryListByteCompletedEventHandler InventoryListByteCompleted;
        
        /// <remarks/>
        public event InventoryListforSiteDispatchCompletedEventHandler InventoryListforSiteDispatchCompleted;
        
        /// <remarks/>
        public event InventoryByteListCompletedEventHandler InventoryByteListCompleted;
        
        /// <remarks/>
        public event InventoryListBySiteCompletedEventHandler InventoryListBySiteCompleted;
        
        /// <remarks/>
        public event InventoryListByLocationCompletedEventHandler InventoryListByLocationCompleted;
        
        /// <remarks/>
        public event InventoryUpdateCompletedEventHandler InventoryUpdateCompleted;
        
        /// <remarks/>
        public event InventoryUpdate1CompletedEventHandler InventoryUpdate1Completed;
        
        /// <remarks/>
        public event StockStatusDetails_ReorderingCompletedEventHandler StockStatusDetails_ReorderingCompleted;
        
        /// <remarks/>
        public event StockStatusDetails_ValuationCompletedEventHandler StockStatusDetails_ValuationCompleted;
        #endif
        
        /// <remarks/>
        public event StockStatusDetails_ValuationForOldDaysCompletedEventHandler StockStatusDetails_ValuationForOldDaysCompleted;
        
        /// <remarks/>
        public event StockStatusDetails_AgeCompletedEventHandler StockStatusDetails_AgeCompleted;
        
        /// <remarks/>
        public event MobilePhoneCountLevelListCompletedEventHandler MobilePhoneCountLevelListCompleted;
        
        /// <remarks/>
        public event ServiceLevelListCompletedEventHandler ServiceLevelListCompleted;
        
        /// <remarks/>
        public event TariffProfitabilityListCompletedEventHandler TariffProfitabilityListCompleted;
        
        /// <remarks/>
        public event BonusBandListCompletedEventHandler BonusBandListCompleted;
        
        /// <remarks/>
        public event BonusBandListNewCompletedEventHandler BonusBandListNewCompleted;
        
        /// <remarks/>
        public event ListCustomerSharedAccountManagerCompletedEventHandler ListCustomerSharedAccountManagerCompleted;
        
        /// <remarks/>
        public event ListPremisesTypeCompletedEventHandler ListPremisesTypeCompleted;
        
        /// <remarks/>
        public event CustomerHistoryListCompletedEventHandler CustomerHistoryListCompleted;
        
        /// <remarks/>
        public event CustomerHistorySaveCompletedEventHandler CustomerHistorySaveCompleted;
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class inventory {
        
        private inventoryList[] listField;
        
        private inventoryRow rowField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("item", IsNullable=false)]
        public inventoryList[] list {
            get {
                return this.listField;
            }
            set {
                this.listField = value;
            }
        }
        
        /// <remarks/>
        public inventoryRow row {
            get {
                return this.rowField;
            }
            set {
                this.rowField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class inventoryList {
        
        private int saleOrderIDField;
        
        private int warehouseIDField;
        
        private string iMEIField;
        
        private int techIDField;
        
        private bool dispatchedField;
        
        private string fileIDField;
        
        private string iMEITWOField;
        
        private bool isResponsibleForDebtField;
        

        private bool isSiteCollectionField;
        private int productIDNew1 = 0;


        /// <remarks/>
        public int SaleOrderID {
            get {
                return this.saleOrderIDField;
            }
            set {
                this.saleOrderIDField = value;
            }
        }

        /// <remarks/>
        public int ProductIDNew1
        {
            get
            {
                return this.productIDNew1;
            }
            set
            {
                this.productIDNew1 = value;
            }
        }

        /// <remarks/>
        public int WarehouseID {
            get {
                return this.warehouseIDField;
            }
            set {
                this.warehouseIDField = value;
            }
        }
        
        /// <remarks/>
        public string IMEI {
            get {
                return this.iMEIField;
            }
            set {
                this.iMEIField = value;
            }
        }
        
        /// <remarks/>
        public int TechID {
            get {
                return this.techIDField;
            }
            set {
                this.techIDField = value;
            }
        }

        /// <remarks/>
        public bool Dispatched {
            get {
                return this.dispatchedField;
            }
            set {
                this.dispatchedField = value;
            }
        }

        /// <remarks/>
        public string FileID {
            get {
                return this.fileIDField;
            }
            set {
                this.fileIDField = value;
            }
        }
        
        /// <remarks/>
        public string IMEITWO {
            get {
                return this.iMEITWOField;
            }
            set {
                this.iMEITWOField = value;
            }
        }
        
        /// <remarks/>
        public bool IsResponsibleForDebt {
            get {
                return this.isResponsibleForDebtField;
            }
            set {
                this.isResponsibleForDebtField = value;
            }
        }
                                                             
        /// <remarks/>
        public bool IsSitecollection
        {
            get
            {
                return this.isSiteCollectionField;
            }
            set
            {
                this.isSiteCollectionField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class inventoryRow {
        
        private int iDField;
        
        private string desciptionField;
        
        private int warehouseIDField;
        
        private string nameField;
        
        private decimal valueField;
        
        private string iMEIField;
        
        private System.Nullable<int> parentInventoryIDField;
        
        private string userIDField;
        
        private System.DateTime dateModifiedField;
        
        private int statusField;
        
        private int techIDField;
        
        private int saleOrderIDField;
        
        private bool returnToSupplierField;
        
        private bool returnToDepotField;
        
        private bool dispatchedField;
        
        private string fileIDField;
        
        private string iMEITWOField;

        /// <remarks/>
        public int ID {
            get {
                return this.iDField;
            }
            set {
                this.iDField = value;
            }
        }
        
        /// <remarks/>
        public string Desciption {
            get {
                return this.desciptionField;
            }
            set {
                this.desciptionField = value;
            }
        }
        
        /// <remarks/>
        public int WarehouseID {
            get {
                return this.warehouseIDField;
            }
            set {
                this.warehouseIDField = value;
            }
        }
        
        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public decimal Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
        
        /// <remarks/>
        public string IMEI {
            get {
                return this.iMEIField;
            }
            set {
                this.iMEIField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<int> ParentInventoryID {
            get {
                return this.parentInventoryIDField;
            }
            set {
                this.parentInventoryIDField = value;
            }
        }
        
        /// <remarks/>
        public string UserID {
            get {
                return this.userIDField;
            }
            set {
                this.userIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime DateModified {
            get {
                return this.dateModifiedField;
            }
            set {
                this.dateModifiedField = value;
            }
        }
        
        /// <remarks/>
        public int Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int TechID {
            get {
                return this.techIDField;
            }
            set {
                this.techIDField = value;
            }
        }
        
        /// <remarks/>
        public int SaleOrderID {
            get {
                return this.saleOrderIDField;
            }
            set {
                this.saleOrderIDField = value;
            }
        }
        
        /// <remarks/>
        public bool ReturnToSupplier {
            get {
                return this.returnToSupplierField;
            }
            set {
                this.returnToSupplierField = value;
            }
        }
        
        /// <remarks/>
        public bool ReturnToDepot {
            get {
                return this.returnToDepotField;
            }
            set {
                this.returnToDepotField = value;
            }
        }
        
        /// <remarks/>
        public bool Dispatched {
            get {
                return this.dispatchedField;
            }
            set {
                this.dispatchedField = value;
            }
        }
        
        /// <remarks/>
        public string FileID {
            get {
                return this.fileIDField;
            }
            set {
                this.fileIDField = value;
            }
        }
        
        /// <remarks/>
        public string IMEITWO {
            get {
                return this.iMEITWOField;
            }
            set {
                this.iMEITWOField = value;
            }
        }
    }

    #region Inventory

    /// <remarks/>
    public delegate void TrackableItemListForPOReservedSaleOrdersCompletedEventHandler(object sender, TrackableItemListForPOReservedSaleOrdersCompletedEventArgs e);

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class TrackableItemListForPOReservedSaleOrdersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {

        private object[] results;

        internal TrackableItemListForPOReservedSaleOrdersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState)
        {
            this.results = results;
        }

        /// <remarks/>
        public inventory Result
        {
            get
            {
                this.RaiseExceptionIfNecessary();
                return ((inventory)(this.results[0]));
            }
        }
    }
    #endregion
}
