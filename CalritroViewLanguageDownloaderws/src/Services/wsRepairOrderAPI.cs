// Client proxy of the wsRepairOrderAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsRepairOrderAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="RepairOrderServiceSoap", Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public RepairOrderService() {
            this.Url = "http://localhost/calritroservices/wsRepairOrderAPI.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderSearch", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfRepairOrder RepairOrderSearch(RepairOrderSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderSearch", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfRepairOrder)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/SaleSearchWithItem", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfSaleOrder SaleSearchWithItem(SaleSearchParam pSearchParam, Authentication pAuthentication) {
            object[] results = this.Invoke("SaleSearchWithItem", new object[] {
                        pSearchParam,
                        pAuthentication});
            return ((BusinessObjectOutOfSaleOrder)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderSelect", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfRepairOrder RepairOrderSelect(RepairOrderSelectParam pSelectParam, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderSelect", new object[] {
                        pSelectParam,
                        pAuthentication});
            return ((BusinessObjectOutOfRepairOrder)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderSave", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfRepairOrder RepairOrderSave(RepairOrder pRepairOrder, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderSave", new object[] {
                        pRepairOrder,
                        pAuthentication});
            return ((BusinessObjectOutOfRepairOrder)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderCheckout", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfRepairOrder RepairOrderCheckout(RepairOrder pRepairOrder, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderCheckout", new object[] {
                        pRepairOrder,
                        pAuthentication});
            return ((BusinessObjectOutOfRepairOrder)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderSummaryInfoSelect", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfRepairOrderSummaryInfo RepairOrderSummaryInfoSelect(int pTrackableItemID, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderSummaryInfoSelect", new object[] {
                        pTrackableItemID,
                        pAuthentication});
            return ((BusinessObjectOutOfRepairOrderSummaryInfo)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderTokenPrint", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfDataSet RepairOrderTokenPrint(int pRepairOrderID, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderTokenPrint", new object[] {
                        pRepairOrderID,
                        pAuthentication});
            return ((BusinessObjectOutOfDataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsRepairOrderAPI/RepairOrderStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsRepairOrderAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfBoolean RepairOrderStatusUpdate(RepairOrderStatusChange pRepairOrderStatusChange, Authentication pAuthentication) {
            object[] results = this.Invoke("RepairOrderStatusUpdate", new object[] {
                        pRepairOrderStatusChange,
                        pAuthentication});
            return ((BusinessObjectOutOfBoolean)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Authentication {
        
        private string userNameField;
        
        private string passwordField;
        
        private string dealerCodeField;
        
        /// <remarks/>
        public string UserName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
            }
        }
        
        /// <remarks/>
        public string Password {
            get {
                return this.passwordField;
            }
            set {
                this.passwordField = value;
            }
        }
        
        /// <remarks/>
        public string DealerCode {
            get {
                return this.dealerCodeField;
            }
            set {
                this.dealerCodeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public enum ObjectState {
        
        /// <remarks/>
        None,
        
        /// <remarks/>
        New,
        
        /// <remarks/>
        Add,
        
        /// <remarks/>
        Added,
        
        /// <remarks/>
        Insert,
        
        /// <remarks/>
        Update,
        
        /// <remarks/>
        Modified,
        
        /// <remarks/>
        Delete,
        
        /// <remarks/>
        Deleted,
        
        /// <remarks/>
        Saved,
        
        /// <remarks/>
        Clean,
        
        /// <remarks/>
        NoAction,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrder {
        
        private Customer customerField;
        
        private string employeeNameField;
        
        private bool isCheckedOutOnceField;
        
        private int noOFItemsField;
        
        private int objectIDField;
        
        private System.DateTime orderDateField;
        
        private string orderReferenceField;
        
        private RepairOrderCharge[] repairOrderChargesField;
        
        private RepairOrderItem[] repairOrderItemsField;
        
        private int createdUserIDField;
        
        private int employeeIDField;
        
        private bool isExcludeVATField;
        
        private int lastUpdatedUserIDField;
        
        private ObjectState objectStateField;
        
        private SaleOrder saleOrderField;
        
        private Payment dipositPaymentField;
        
        private Payment returnDipositPaymentField;
        
        private ReferenceData currencyField;
        
        private ReferenceData siteField;
        
        /// <remarks/>
        public Customer Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        /// <remarks/>
        public string EmployeeName {
            get {
                return this.employeeNameField;
            }
            set {
                this.employeeNameField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCheckedOutOnce {
            get {
                return this.isCheckedOutOnceField;
            }
            set {
                this.isCheckedOutOnceField = value;
            }
        }
        
        /// <remarks/>
        public int NoOFItems {
            get {
                return this.noOFItemsField;
            }
            set {
                this.noOFItemsField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime OrderDate {
            get {
                return this.orderDateField;
            }
            set {
                this.orderDateField = value;
            }
        }
        
        /// <remarks/>
        public string OrderReference {
            get {
                return this.orderReferenceField;
            }
            set {
                this.orderReferenceField = value;
            }
        }
        
        /// <remarks/>
        public RepairOrderCharge[] RepairOrderCharges {
            get {
                return this.repairOrderChargesField;
            }
            set {
                this.repairOrderChargesField = value;
            }
        }
        
        /// <remarks/>
        public RepairOrderItem[] RepairOrderItems {
            get {
                return this.repairOrderItemsField;
            }
            set {
                this.repairOrderItemsField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public int EmployeeID {
            get {
                return this.employeeIDField;
            }
            set {
                this.employeeIDField = value;
            }
        }
        
        /// <remarks/>
        public bool IsExcludeVAT {
            get {
                return this.isExcludeVATField;
            }
            set {
                this.isExcludeVATField = value;
            }
        }
        
        /// <remarks/>
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public SaleOrder SaleOrder {
            get {
                return this.saleOrderField;
            }
            set {
                this.saleOrderField = value;
            }
        }
        
        /// <remarks/>
        public Payment DipositPayment {
            get {
                return this.dipositPaymentField;
            }
            set {
                this.dipositPaymentField = value;
            }
        }
        
        /// <remarks/>
        public Payment ReturnDipositPayment {
            get {
                return this.returnDipositPaymentField;
            }
            set {
                this.returnDipositPaymentField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Site {
            get {
                return this.siteField;
            }
            set {
                this.siteField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderItem {
        
        private bool isCheckOutAfterCustomerActionTakenField;
        
        private bool isCustomerItemReplacedField;
        
        private bool isCustomerRefundedField;
        
        private bool isDepositPaidField;
        
        private bool isDepositReturnPaidField;
        
        private bool isExternalRepairField;
        
        private bool isInvoicedForCustomerItemReplacedField;
        
        private bool isItemNotExpectedFromCustomerField;
        
        private bool isItemReceivedFromCustomerField;
        
        private bool isItemReturedToCustomerField;
        
        private bool isLoanPhoneIssuedField;
        
        private bool isRepairInHouseField;
        
        private int objectIDField;
        
        private int ownerIDField;
        
        private Product productField;
        
        private SaleOrder saleOrderField;
        
        private Supplier supplierField;
        
        private TrackableItem trackableItemField;
        
        private bool isLoanPhoneNotExpectedField;
        
        private bool isLoanPhoneReturnedField;
        
        private bool isSupplierCreditedField;
        
        private bool isSupplierItemReplacedField;
        
        private decimal supplierCreditedAmountField;
        
        private int createdUserIDField;
        
        private decimal customerCreditedAmountField;
        
        private decimal customerRefundedAmountField;
        
        private string defectDescriptionField;
        
        private bool isAllowToIssueNewLoanItemField;
        
        private bool isCustomerCreditIssuedField;
        
        private bool isCustomerItemAllBoxItemReceivedField;
        
        private bool isCustomerRefundIssuedField;
        
        private bool isItemNotRepairedField;
        
        private bool isItemRepairedField;
        
        private string itemNotExpectedFromCustomerNotesField;
        
        private System.DateTime itemReturedDateToCustomerField;
        
        private int lastUpdatedUserIDField;
        
        private string notesField;
        
        private ObjectState objectStateField;
        
        private decimal repairCostField;
        
        private string repairNotesField;
        
        private string supplierReturnCreditNoteRefField;
        
        private string supplierReturnDespatchRefField;
        
        private ReferenceData customerItemReceivedContainerField;
        
        private ReferenceData customerItemReceivedLocationField;
        
        private ReferenceData itemMovedContainerField;
        
        private ReferenceData itemMovedLocationField;
        
        private ReferenceData loanPhoneReceiveContainerField;
        
        private ReferenceData loanPhoneReceiveLocationField;
        
        private ReferenceData repairInHouseContainerField;
        
        private ReferenceData repairInHouseLocationField;
        
        private ReferenceData supplierItemReplacedMovedContainerField;
        
        private ReferenceData supplierItemReplacedMovedLocationField;
        
        private Product customerItemReplacedProductField;
        
        private Product loanPhoneProductField;
        
        private Product supplierItemReplacedProductField;
        
        private TrackableItem customerItemReplacedTrackableItemField;
        
        private TrackableItem loanPhoneTrackableItemField;
        
        private TrackableItem supplierItemReplacedTrackableItemField;
        
        private Supplier externalRepairSupplierField;
        
        private Invoice supplierCreditNoteField;
        
        private decimal loanPhoneDepositField;
        
        private decimal loanPhoneReturnDepositField;
        
        /// <remarks/>
        public bool IsCheckOutAfterCustomerActionTaken {
            get {
                return this.isCheckOutAfterCustomerActionTakenField;
            }
            set {
                this.isCheckOutAfterCustomerActionTakenField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCustomerItemReplaced {
            get {
                return this.isCustomerItemReplacedField;
            }
            set {
                this.isCustomerItemReplacedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCustomerRefunded {
            get {
                return this.isCustomerRefundedField;
            }
            set {
                this.isCustomerRefundedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsDepositPaid {
            get {
                return this.isDepositPaidField;
            }
            set {
                this.isDepositPaidField = value;
            }
        }
        
        /// <remarks/>
        public bool IsDepositReturnPaid {
            get {
                return this.isDepositReturnPaidField;
            }
            set {
                this.isDepositReturnPaidField = value;
            }
        }
        
        /// <remarks/>
        public bool IsExternalRepair {
            get {
                return this.isExternalRepairField;
            }
            set {
                this.isExternalRepairField = value;
            }
        }
        
        /// <remarks/>
        public bool IsInvoicedForCustomerItemReplaced {
            get {
                return this.isInvoicedForCustomerItemReplacedField;
            }
            set {
                this.isInvoicedForCustomerItemReplacedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsItemNotExpectedFromCustomer {
            get {
                return this.isItemNotExpectedFromCustomerField;
            }
            set {
                this.isItemNotExpectedFromCustomerField = value;
            }
        }
        
        /// <remarks/>
        public bool IsItemReceivedFromCustomer {
            get {
                return this.isItemReceivedFromCustomerField;
            }
            set {
                this.isItemReceivedFromCustomerField = value;
            }
        }
        
        /// <remarks/>
        public bool IsItemReturedToCustomer {
            get {
                return this.isItemReturedToCustomerField;
            }
            set {
                this.isItemReturedToCustomerField = value;
            }
        }
        
        /// <remarks/>
        public bool IsLoanPhoneIssued {
            get {
                return this.isLoanPhoneIssuedField;
            }
            set {
                this.isLoanPhoneIssuedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsRepairInHouse {
            get {
                return this.isRepairInHouseField;
            }
            set {
                this.isRepairInHouseField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
        
        /// <remarks/>
        public Product Product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
        
        /// <remarks/>
        public SaleOrder SaleOrder {
            get {
                return this.saleOrderField;
            }
            set {
                this.saleOrderField = value;
            }
        }
        
        /// <remarks/>
        public Supplier Supplier {
            get {
                return this.supplierField;
            }
            set {
                this.supplierField = value;
            }
        }
        
        /// <remarks/>
        public TrackableItem TrackableItem {
            get {
                return this.trackableItemField;
            }
            set {
                this.trackableItemField = value;
            }
        }
        
        /// <remarks/>
        public bool IsLoanPhoneNotExpected {
            get {
                return this.isLoanPhoneNotExpectedField;
            }
            set {
                this.isLoanPhoneNotExpectedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsLoanPhoneReturned {
            get {
                return this.isLoanPhoneReturnedField;
            }
            set {
                this.isLoanPhoneReturnedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsSupplierCredited {
            get {
                return this.isSupplierCreditedField;
            }
            set {
                this.isSupplierCreditedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsSupplierItemReplaced {
            get {
                return this.isSupplierItemReplacedField;
            }
            set {
                this.isSupplierItemReplacedField = value;
            }
        }
        
        /// <remarks/>
        public decimal SupplierCreditedAmount {
            get {
                return this.supplierCreditedAmountField;
            }
            set {
                this.supplierCreditedAmountField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal CustomerCreditedAmount {
            get {
                return this.customerCreditedAmountField;
            }
            set {
                this.customerCreditedAmountField = value;
            }
        }
        
        /// <remarks/>
        public decimal CustomerRefundedAmount {
            get {
                return this.customerRefundedAmountField;
            }
            set {
                this.customerRefundedAmountField = value;
            }
        }
        
        /// <remarks/>
        public string DefectDescription {
            get {
                return this.defectDescriptionField;
            }
            set {
                this.defectDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public bool IsAllowToIssueNewLoanItem {
            get {
                return this.isAllowToIssueNewLoanItemField;
            }
            set {
                this.isAllowToIssueNewLoanItemField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCustomerCreditIssued {
            get {
                return this.isCustomerCreditIssuedField;
            }
            set {
                this.isCustomerCreditIssuedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCustomerItemAllBoxItemReceived {
            get {
                return this.isCustomerItemAllBoxItemReceivedField;
            }
            set {
                this.isCustomerItemAllBoxItemReceivedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCustomerRefundIssued {
            get {
                return this.isCustomerRefundIssuedField;
            }
            set {
                this.isCustomerRefundIssuedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsItemNotRepaired {
            get {
                return this.isItemNotRepairedField;
            }
            set {
                this.isItemNotRepairedField = value;
            }
        }
        
        /// <remarks/>
        public bool IsItemRepaired {
            get {
                return this.isItemRepairedField;
            }
            set {
                this.isItemRepairedField = value;
            }
        }
        
        /// <remarks/>
        public string ItemNotExpectedFromCustomerNotes {
            get {
                return this.itemNotExpectedFromCustomerNotesField;
            }
            set {
                this.itemNotExpectedFromCustomerNotesField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ItemReturedDateToCustomer {
            get {
                return this.itemReturedDateToCustomerField;
            }
            set {
                this.itemReturedDateToCustomerField = value;
            }
        }
        
        /// <remarks/>
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
            }
        }
        
        /// <remarks/>
        public string Notes {
            get {
                return this.notesField;
            }
            set {
                this.notesField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public decimal RepairCost {
            get {
                return this.repairCostField;
            }
            set {
                this.repairCostField = value;
            }
        }
        
        /// <remarks/>
        public string RepairNotes {
            get {
                return this.repairNotesField;
            }
            set {
                this.repairNotesField = value;
            }
        }
        
        /// <remarks/>
        public string SupplierReturnCreditNoteRef {
            get {
                return this.supplierReturnCreditNoteRefField;
            }
            set {
                this.supplierReturnCreditNoteRefField = value;
            }
        }
        
        /// <remarks/>
        public string SupplierReturnDespatchRef {
            get {
                return this.supplierReturnDespatchRefField;
            }
            set {
                this.supplierReturnDespatchRefField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData CustomerItemReceivedContainer {
            get {
                return this.customerItemReceivedContainerField;
            }
            set {
                this.customerItemReceivedContainerField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData CustomerItemReceivedLocation {
            get {
                return this.customerItemReceivedLocationField;
            }
            set {
                this.customerItemReceivedLocationField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ItemMovedContainer {
            get {
                return this.itemMovedContainerField;
            }
            set {
                this.itemMovedContainerField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ItemMovedLocation {
            get {
                return this.itemMovedLocationField;
            }
            set {
                this.itemMovedLocationField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData LoanPhoneReceiveContainer {
            get {
                return this.loanPhoneReceiveContainerField;
            }
            set {
                this.loanPhoneReceiveContainerField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData LoanPhoneReceiveLocation {
            get {
                return this.loanPhoneReceiveLocationField;
            }
            set {
                this.loanPhoneReceiveLocationField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData RepairInHouseContainer {
            get {
                return this.repairInHouseContainerField;
            }
            set {
                this.repairInHouseContainerField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData RepairInHouseLocation {
            get {
                return this.repairInHouseLocationField;
            }
            set {
                this.repairInHouseLocationField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData SupplierItemReplacedMovedContainer {
            get {
                return this.supplierItemReplacedMovedContainerField;
            }
            set {
                this.supplierItemReplacedMovedContainerField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData SupplierItemReplacedMovedLocation {
            get {
                return this.supplierItemReplacedMovedLocationField;
            }
            set {
                this.supplierItemReplacedMovedLocationField = value;
            }
        }
        
        /// <remarks/>
        public Product CustomerItemReplacedProduct {
            get {
                return this.customerItemReplacedProductField;
            }
            set {
                this.customerItemReplacedProductField = value;
            }
        }
        
        /// <remarks/>
        public Product LoanPhoneProduct {
            get {
                return this.loanPhoneProductField;
            }
            set {
                this.loanPhoneProductField = value;
            }
        }
        
        /// <remarks/>
        public Product SupplierItemReplacedProduct {
            get {
                return this.supplierItemReplacedProductField;
            }
            set {
                this.supplierItemReplacedProductField = value;
            }
        }
        
        /// <remarks/>
        public TrackableItem CustomerItemReplacedTrackableItem {
            get {
                return this.customerItemReplacedTrackableItemField;
            }
            set {
                this.customerItemReplacedTrackableItemField = value;
            }
        }
        
        /// <remarks/>
        public TrackableItem LoanPhoneTrackableItem {
            get {
                return this.loanPhoneTrackableItemField;
            }
            set {
                this.loanPhoneTrackableItemField = value;
            }
        }
        
        /// <remarks/>
        public TrackableItem SupplierItemReplacedTrackableItem {
            get {
                return this.supplierItemReplacedTrackableItemField;
            }
            set {
                this.supplierItemReplacedTrackableItemField = value;
            }
        }
        
        /// <remarks/>
        public Supplier ExternalRepairSupplier {
            get {
                return this.externalRepairSupplierField;
            }
            set {
                this.externalRepairSupplierField = value;
            }
        }
        
        /// <remarks/>
        public Invoice SupplierCreditNote {
            get {
                return this.supplierCreditNoteField;
            }
            set {
                this.supplierCreditNoteField = value;
            }
        }
        
        /// <remarks/>
        public decimal LoanPhoneDeposit {
            get {
                return this.loanPhoneDepositField;
            }
            set {
                this.loanPhoneDepositField = value;
            }
        }
        
        /// <remarks/>
        public decimal LoanPhoneReturnDeposit {
            get {
                return this.loanPhoneReturnDepositField;
            }
            set {
                this.loanPhoneReturnDepositField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderCharge {
        
        private decimal costField;
        
        private int objectIDField;
        
        private decimal priceField;
        
        private Product productField;
        
        private int repairOrderIDField;
        
        private int repairOrderItemIDField;
        
        private int saleOrderDetailIDField;
        
        private decimal taxRateField;
        
        private int typeIDField;
        
        private int createdUserIDField;
        
        private int lastUpdatedUserIDField;
        
        private ObjectState objectStateField;
        
        /// <remarks/>
        public decimal Cost {
            get {
                return this.costField;
            }
            set {
                this.costField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal Price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        /// <remarks/>
        public Product Product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
        
        /// <remarks/>
        public int RepairOrderID {
            get {
                return this.repairOrderIDField;
            }
            set {
                this.repairOrderIDField = value;
            }
        }
        
        /// <remarks/>
        public int RepairOrderItemID {
            get {
                return this.repairOrderItemIDField;
            }
            set {
                this.repairOrderItemIDField = value;
            }
        }
        
        /// <remarks/>
        public int SaleOrderDetailID {
            get {
                return this.saleOrderDetailIDField;
            }
            set {
                this.saleOrderDetailIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal TaxRate {
            get {
                return this.taxRateField;
            }
            set {
                this.taxRateField = value;
            }
        }
        
        /// <remarks/>
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderSearchParam {
        
        private string customerNameField;
        
        private string defectNoteField;
        
        private System.DateTime endDateField;
        
        private bool isEmployeeNameStartWithField;
        
        private bool isShowAllField;
        
        private string mobileNoField;
        
        private string orderReferenceField;
        
        private string productCodeField;
        
        private int salePersonIDField;
        
        private System.DateTime startDateField;
        
        private string trackableNoField;
        
        /// <remarks/>
        public string CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        /// <remarks/>
        public string DefectNote {
            get {
                return this.defectNoteField;
            }
            set {
                this.defectNoteField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EndDate {
            get {
                return this.endDateField;
            }
            set {
                this.endDateField = value;
            }
        }
        
        /// <remarks/>
        public bool IsEmployeeNameStartWith {
            get {
                return this.isEmployeeNameStartWithField;
            }
            set {
                this.isEmployeeNameStartWithField = value;
            }
        }
        
        /// <remarks/>
        public bool IsShowAll {
            get {
                return this.isShowAllField;
            }
            set {
                this.isShowAllField = value;
            }
        }
        
        /// <remarks/>
        public string MobileNo {
            get {
                return this.mobileNoField;
            }
            set {
                this.mobileNoField = value;
            }
        }
        
        /// <remarks/>
        public string OrderReference {
            get {
                return this.orderReferenceField;
            }
            set {
                this.orderReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public int SalePersonID {
            get {
                return this.salePersonIDField;
            }
            set {
                this.salePersonIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime StartDate {
            get {
                return this.startDateField;
            }
            set {
                this.startDateField = value;
            }
        }
        
        /// <remarks/>
        public string TrackableNo {
            get {
                return this.trackableNoField;
            }
            set {
                this.trackableNoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderSelectParam {
        
        private int repairOrderIDField;
        
        /// <remarks/>
        public int RepairOrderID {
            get {
                return this.repairOrderIDField;
            }
            set {
                this.repairOrderIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderSummaryInfo {
        
        private int noofTimesRepairedField;
        
        /// <remarks/>
        public int NoofTimesRepaired {
            get {
                return this.noofTimesRepairedField;
            }
            set {
                this.noofTimesRepairedField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class RepairOrderStatusChange {
        
        private int itemIDField;
        
        private int lastUpdatedUserIDField;
        
        private int objectIDField;
        
        private int repairOrderStatusField;
        
        private int ownerIDField;
        
        /// <remarks/>
        public int ItemID {
            get {
                return this.itemIDField;
            }
            set {
                this.itemIDField = value;
            }
        }
        
        /// <remarks/>
        public int LastUpdatedUserID {
            get {
                return this.lastUpdatedUserIDField;
            }
            set {
                this.lastUpdatedUserIDField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public int RepairOrderStatus {
            get {
                return this.repairOrderStatusField;
            }
            set {
                this.repairOrderStatusField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class SaleSearchParam {
        
        private int customerIDField;
        
        private string customerNameField;
        
        private System.DateTime endDateField;
        
        private string invoiceNoField;
        
        private bool isEmployeeNameStartWithField;
        
        private bool isShowAllField;
        
        private string mobileNoField;
        
        private string orderReferenceField;
        
        private string productCodeField;
        
        private int salePersonIDField;
        
        private string scanTextField;
        
        private System.DateTime startDateField;
        
        private string trackableNoField;
        
        /// <remarks/>
        public int CustomerID {
            get {
                return this.customerIDField;
            }
            set {
                this.customerIDField = value;
            }
        }
        
        /// <remarks/>
        public string CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EndDate {
            get {
                return this.endDateField;
            }
            set {
                this.endDateField = value;
            }
        }
        
        /// <remarks/>
        public string InvoiceNo {
            get {
                return this.invoiceNoField;
            }
            set {
                this.invoiceNoField = value;
            }
        }
        
        /// <remarks/>
        public bool IsEmployeeNameStartWith {
            get {
                return this.isEmployeeNameStartWithField;
            }
            set {
                this.isEmployeeNameStartWithField = value;
            }
        }
        
        /// <remarks/>
        public bool IsShowAll {
            get {
                return this.isShowAllField;
            }
            set {
                this.isShowAllField = value;
            }
        }
        
        /// <remarks/>
        public string MobileNo {
            get {
                return this.mobileNoField;
            }
            set {
                this.mobileNoField = value;
            }
        }
        
        /// <remarks/>
        public string OrderReference {
            get {
                return this.orderReferenceField;
            }
            set {
                this.orderReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public int SalePersonID {
            get {
                return this.salePersonIDField;
            }
            set {
                this.salePersonIDField = value;
            }
        }
        
        /// <remarks/>
        public string ScanText {
            get {
                return this.scanTextField;
            }
            set {
                this.scanTextField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime StartDate {
            get {
                return this.startDateField;
            }
            set {
                this.startDateField = value;
            }
        }
        
        /// <remarks/>
        public string TrackableNo {
            get {
                return this.trackableNoField;
            }
            set {
                this.trackableNoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class SaleOrder {
        
        private int objectIDField;
        
        private SaleOrderDetail[] saleOrderDetailsField;
        
        private int channelIDField;
        
        private string contactPersonField;
        
        private int createdUserIDField;
        
        private Customer customerField;
        
        private int employeeIDField;
        
        private int invoiceIDField;
        
        private string invoiceReferenceField;
        
        private ObjectState objectStateField;
        
        private string orderReferenceField;
        
        private Payment[] paymentsField;
        
        private System.DateTime saleDateField;
        
        private Supplier supplierField;
        
        private decimal totalAmountField;
        
        private decimal totalTaxField;
        
        private int trackableItemIDField;
        
        private string trackableNoField;
        
        private int typeIDField;
        
        private string warrantyNoteField;
        
        private int saleInvoiceIDField;
        
        private ReferenceData statusField;
        
        private ReferenceData channelField;
        
        private ReferenceData siteField;
        
        private ReferenceData currencyField;
        
        private Connection[] connectionsField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public SaleOrderDetail[] SaleOrderDetails {
            get {
                return this.saleOrderDetailsField;
            }
            set {
                this.saleOrderDetailsField = value;
            }
        }
        
        /// <remarks/>
        public int ChannelID {
            get {
                return this.channelIDField;
            }
            set {
                this.channelIDField = value;
            }
        }
        
        /// <remarks/>
        public string ContactPerson {
            get {
                return this.contactPersonField;
            }
            set {
                this.contactPersonField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public Customer Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        /// <remarks/>
        public int EmployeeID {
            get {
                return this.employeeIDField;
            }
            set {
                this.employeeIDField = value;
            }
        }
        
        /// <remarks/>
        public int InvoiceID {
            get {
                return this.invoiceIDField;
            }
            set {
                this.invoiceIDField = value;
            }
        }
        
        /// <remarks/>
        public string InvoiceReference {
            get {
                return this.invoiceReferenceField;
            }
            set {
                this.invoiceReferenceField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public string OrderReference {
            get {
                return this.orderReferenceField;
            }
            set {
                this.orderReferenceField = value;
            }
        }
        
        /// <remarks/>
        public Payment[] Payments {
            get {
                return this.paymentsField;
            }
            set {
                this.paymentsField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime SaleDate {
            get {
                return this.saleDateField;
            }
            set {
                this.saleDateField = value;
            }
        }
        
        /// <remarks/>
        public Supplier Supplier {
            get {
                return this.supplierField;
            }
            set {
                this.supplierField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalAmount {
            get {
                return this.totalAmountField;
            }
            set {
                this.totalAmountField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalTax {
            get {
                return this.totalTaxField;
            }
            set {
                this.totalTaxField = value;
            }
        }
        
        /// <remarks/>
        public int TrackableItemID {
            get {
                return this.trackableItemIDField;
            }
            set {
                this.trackableItemIDField = value;
            }
        }
        
        /// <remarks/>
        public string TrackableNo {
            get {
                return this.trackableNoField;
            }
            set {
                this.trackableNoField = value;
            }
        }
        
        /// <remarks/>
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public string WarrantyNote {
            get {
                return this.warrantyNoteField;
            }
            set {
                this.warrantyNoteField = value;
            }
        }
        
        /// <remarks/>
        public int SaleInvoiceID {
            get {
                return this.saleInvoiceIDField;
            }
            set {
                this.saleInvoiceIDField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Channel {
            get {
                return this.channelField;
            }
            set {
                this.channelField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Site {
            get {
                return this.siteField;
            }
            set {
                this.siteField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }
        
        /// <remarks/>
        public Connection[] Connections {
            get {
                return this.connectionsField;
            }
            set {
                this.connectionsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class SaleOrderDetail {
        
        private int connectionComponentIDField;
        
        private int connectionIDField;
        
        private bool isMandatoryConnectionField;
        
        private bool isSimCardField;
        
        private int objectIDField;
        
        private int createdUserIDField;
        
        private int existingSaleOrderDetailIDField;
        
        private string noteField;
        
        private ObjectState objectStateField;
        
        private int ownerTypeIDField;
        
        private Product productField;
        
        private decimal productCostField;
        
        private int quantityField;
        
        private int repairOrderChargeIDField;
        
        private decimal sellingPriceField;
        
        private decimal taxAmountField;
        
        private decimal taxRateField;
        
        private TrackableItem[] trackableItemsField;
        
        private GRN gRNField;
        
        /// <remarks/>
        public int ConnectionComponentID {
            get {
                return this.connectionComponentIDField;
            }
            set {
                this.connectionComponentIDField = value;
            }
        }
        
        /// <remarks/>
        public int ConnectionID {
            get {
                return this.connectionIDField;
            }
            set {
                this.connectionIDField = value;
            }
        }
        
        /// <remarks/>
        public bool IsMandatoryConnection {
            get {
                return this.isMandatoryConnectionField;
            }
            set {
                this.isMandatoryConnectionField = value;
            }
        }
        
        /// <remarks/>
        public bool IsSimCard {
            get {
                return this.isSimCardField;
            }
            set {
                this.isSimCardField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public int ExistingSaleOrderDetailID {
            get {
                return this.existingSaleOrderDetailIDField;
            }
            set {
                this.existingSaleOrderDetailIDField = value;
            }
        }
        
        /// <remarks/>
        public string Note {
            get {
                return this.noteField;
            }
            set {
                this.noteField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerTypeID {
            get {
                return this.ownerTypeIDField;
            }
            set {
                this.ownerTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public Product Product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
        
        /// <remarks/>
        public decimal ProductCost {
            get {
                return this.productCostField;
            }
            set {
                this.productCostField = value;
            }
        }
        
        /// <remarks/>
        public int Quantity {
            get {
                return this.quantityField;
            }
            set {
                this.quantityField = value;
            }
        }
        
        /// <remarks/>
        public int RepairOrderChargeID {
            get {
                return this.repairOrderChargeIDField;
            }
            set {
                this.repairOrderChargeIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal SellingPrice {
            get {
                return this.sellingPriceField;
            }
            set {
                this.sellingPriceField = value;
            }
        }
        
        /// <remarks/>
        public decimal TaxAmount {
            get {
                return this.taxAmountField;
            }
            set {
                this.taxAmountField = value;
            }
        }
        
        /// <remarks/>
        public decimal TaxRate {
            get {
                return this.taxRateField;
            }
            set {
                this.taxRateField = value;
            }
        }
        
        /// <remarks/>
        public TrackableItem[] TrackableItems {
            get {
                return this.trackableItemsField;
            }
            set {
                this.trackableItemsField = value;
            }
        }
        
        /// <remarks/>
        public GRN GRN {
            get {
                return this.gRNField;
            }
            set {
                this.gRNField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Customer {
        
        private int objectIDField;
        
        private string referenceField;
        
        private string companyNameField;
        
        private int typeIDField;
        
        private Contact[] contactsField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public string Reference {
            get {
                return this.referenceField;
            }
            set {
                this.referenceField = value;
            }
        }
        
        /// <remarks/>
        public string CompanyName {
            get {
                return this.companyNameField;
            }
            set {
                this.companyNameField = value;
            }
        }
        
        /// <remarks/>
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public Contact[] Contacts {
            get {
                return this.contactsField;
            }
            set {
                this.contactsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Payment {
        
        private decimal amountField;
        
        private string commentField;
        
        private int createdUserIDField;
        
        private bool isRefundField;
        
        private int objectIDField;
        
        private ObjectState objectStateField;
        
        private int ownerIDField;
        
        private System.DateTime paymentDateField;
        
        private string paymentReferenceField;
        
        private int shiftIDField;
        
        private int workstationIDField;
        
        private PaymentCard paymentCardInfoField;
        
        private PaymentVoucher paymentVoucherInfoField;
        
        private ReferenceData siteField;
        
        private ReferenceData currencyField;
        
        private ReferenceData paymentMethodField;
        
        private ReferenceData paymentLedgerTypeField;
        
        /// <remarks/>
        public decimal Amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        /// <remarks/>
        public string Comment {
            get {
                return this.commentField;
            }
            set {
                this.commentField = value;
            }
        }
        
        /// <remarks/>
        public int CreatedUserID {
            get {
                return this.createdUserIDField;
            }
            set {
                this.createdUserIDField = value;
            }
        }
        
        /// <remarks/>
        public bool IsRefund {
            get {
                return this.isRefundField;
            }
            set {
                this.isRefundField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public ObjectState ObjectState {
            get {
                return this.objectStateField;
            }
            set {
                this.objectStateField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime PaymentDate {
            get {
                return this.paymentDateField;
            }
            set {
                this.paymentDateField = value;
            }
        }
        
        /// <remarks/>
        public string PaymentReference {
            get {
                return this.paymentReferenceField;
            }
            set {
                this.paymentReferenceField = value;
            }
        }
        
        /// <remarks/>
        public int ShiftID {
            get {
                return this.shiftIDField;
            }
            set {
                this.shiftIDField = value;
            }
        }
        
        /// <remarks/>
        public int WorkstationID {
            get {
                return this.workstationIDField;
            }
            set {
                this.workstationIDField = value;
            }
        }
        
        /// <remarks/>
        public PaymentCard PaymentCardInfo {
            get {
                return this.paymentCardInfoField;
            }
            set {
                this.paymentCardInfoField = value;
            }
        }
        
        /// <remarks/>
        public PaymentVoucher PaymentVoucherInfo {
            get {
                return this.paymentVoucherInfoField;
            }
            set {
                this.paymentVoucherInfoField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Site {
            get {
                return this.siteField;
            }
            set {
                this.siteField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData PaymentMethod {
            get {
                return this.paymentMethodField;
            }
            set {
                this.paymentMethodField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData PaymentLedgerType {
            get {
                return this.paymentLedgerTypeField;
            }
            set {
                this.paymentLedgerTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class PaymentCard {
        
        private string authCodeField;
        
        private string cardNumberField;
        
        private int cardTypeIDField;
        
        private System.DateTime expiryDateField;
        
        private string holdersNameField;
        
        private int ownerIDField;
        
        private string securityCodeField;
        
        private System.DateTime startDateField;
        
        private string issueNumberField;
        
        /// <remarks/>
        public string AuthCode {
            get {
                return this.authCodeField;
            }
            set {
                this.authCodeField = value;
            }
        }
        
        /// <remarks/>
        public string CardNumber {
            get {
                return this.cardNumberField;
            }
            set {
                this.cardNumberField = value;
            }
        }
        
        /// <remarks/>
        public int CardTypeID {
            get {
                return this.cardTypeIDField;
            }
            set {
                this.cardTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ExpiryDate {
            get {
                return this.expiryDateField;
            }
            set {
                this.expiryDateField = value;
            }
        }
        
        /// <remarks/>
        public string HoldersName {
            get {
                return this.holdersNameField;
            }
            set {
                this.holdersNameField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
        
        /// <remarks/>
        public string SecurityCode {
            get {
                return this.securityCodeField;
            }
            set {
                this.securityCodeField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime StartDate {
            get {
                return this.startDateField;
            }
            set {
                this.startDateField = value;
            }
        }
        
        /// <remarks/>
        public string IssueNumber {
            get {
                return this.issueNumberField;
            }
            set {
                this.issueNumberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class PaymentVoucher {
        
        private System.DateTime expiryDateField;
        
        private int ownerIDField;
        
        private decimal paidAmountField;
        
        private int trackableItemIDField;
        
        private decimal voucherAmountField;
        
        /// <remarks/>
        public System.DateTime ExpiryDate {
            get {
                return this.expiryDateField;
            }
            set {
                this.expiryDateField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal PaidAmount {
            get {
                return this.paidAmountField;
            }
            set {
                this.paidAmountField = value;
            }
        }
        
        /// <remarks/>
        public int TrackableItemID {
            get {
                return this.trackableItemIDField;
            }
            set {
                this.trackableItemIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal VoucherAmount {
            get {
                return this.voucherAmountField;
            }
            set {
                this.voucherAmountField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Product {
        
        private int objectIDField;
        
        private string productCodeField;
        
        private string productDescriptionField;
        
        private string productNameField;
        
        private decimal costPriceField;
        
        private string makeField;
        
        private decimal sellingPriceField;
        
        private decimal taxRateField;
        
        private string modelField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ProductDescription {
            get {
                return this.productDescriptionField;
            }
            set {
                this.productDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public string ProductName {
            get {
                return this.productNameField;
            }
            set {
                this.productNameField = value;
            }
        }
        
        /// <remarks/>
        public decimal CostPrice {
            get {
                return this.costPriceField;
            }
            set {
                this.costPriceField = value;
            }
        }
        
        /// <remarks/>
        public string Make {
            get {
                return this.makeField;
            }
            set {
                this.makeField = value;
            }
        }
        
        /// <remarks/>
        public decimal SellingPrice {
            get {
                return this.sellingPriceField;
            }
            set {
                this.sellingPriceField = value;
            }
        }
        
        /// <remarks/>
        public decimal TaxRate {
            get {
                return this.taxRateField;
            }
            set {
                this.taxRateField = value;
            }
        }
        
        /// <remarks/>
        public string Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Supplier {
        
        private int objectIDField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class TrackableItem {
        
        private int objectIDField;
        
        private TrackableItemNumber[] trackableItemNumbersField;
        
        private ReferenceData locationField;
        
        private ReferenceData itemStatusField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public TrackableItemNumber[] TrackableItemNumbers {
            get {
                return this.trackableItemNumbersField;
            }
            set {
                this.trackableItemNumbersField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Location {
            get {
                return this.locationField;
            }
            set {
                this.locationField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ItemStatus {
            get {
                return this.itemStatusField;
            }
            set {
                this.itemStatusField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class TrackableItemNumber {
        
        private string trackableNumberField;
        
        /// <remarks/>
        public string TrackableNumber {
            get {
                return this.trackableNumberField;
            }
            set {
                this.trackableNumberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class BusinessObjectOutOfRepairOrder {
        
        private RepairOrder[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private int actualRecordsCountField;
        
        /// <remarks/>
        public RepairOrder[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
        
        /// <remarks/>
        public int ActualRecordsCount {
            get {
                return this.actualRecordsCountField;
            }
            set {
                this.actualRecordsCountField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class BusinessObjectOutOfSaleOrder {
        
        private SaleOrder[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private int actualRecordsCountField;
        
        /// <remarks/>
        public SaleOrder[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
        
        /// <remarks/>
        public int ActualRecordsCount {
            get {
                return this.actualRecordsCountField;
            }
            set {
                this.actualRecordsCountField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class BusinessObjectOutOfRepairOrderSummaryInfo {
        
        private RepairOrderSummaryInfo[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public RepairOrderSummaryInfo[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class BusinessObjectOutOfBoolean {
        
        private bool[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public bool[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class BusinessObjectOutOfDataSet {
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private System.Data.DataSet businessObjectField;
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
        
        /// <remarks/>
        public System.Data.DataSet BusinessObject {
            get {
                return this.businessObjectField;
            }
            set {
                this.businessObjectField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Invoice {
        
        private string invoiceReferenceField;
        
        private int objectIDField;
        
        /// <remarks/>
        public string InvoiceReference {
            get {
                return this.invoiceReferenceField;
            }
            set {
                this.invoiceReferenceField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class GRN {
        
        private System.DateTime createdDateField;
        
        private string gRNReferenceField;
        
        /// <remarks/>
        public System.DateTime CreatedDate {
            get {
                return this.createdDateField;
            }
            set {
                this.createdDateField = value;
            }
        }
        
        /// <remarks/>
        public string GRNReference {
            get {
                return this.gRNReferenceField;
            }
            set {
                this.gRNReferenceField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public enum TypeType {
        
        /// <remarks/>
        Sale,
        
        /// <remarks/>
        Credit,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public enum iCharge {
        
        /// <remarks/>
        Model = 3,
        
        /// <remarks/>
        ReplacedItem = 2,
        
        /// <remarks/>
        RefundItem = 5,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class ReferenceData {
        
        private int iDField;
        
        private string nameField;
        
        private int dataTypeField;
        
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
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public int DataType {
            get {
                return this.dataTypeField;
            }
            set {
                this.dataTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Contact {
        
        private bool isPrimaryContactField;
        
        private ReferenceData titleField;
        
        private string firstNameField;
        
        private string lastNameField;
        
        /// <remarks/>
        public bool IsPrimaryContact {
            get {
                return this.isPrimaryContactField;
            }
            set {
                this.isPrimaryContactField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Title {
            get {
                return this.titleField;
            }
            set {
                this.titleField = value;
            }
        }
        
        /// <remarks/>
        public string FirstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string LastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class Connection {
        
        private int objectIDField;
        
        private ConnectionComponent tarrifField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public ConnectionComponent Tarrif {
            get {
                return this.tarrifField;
            }
            set {
                this.tarrifField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public partial class ConnectionComponent {
        
        private int objectIDField;
        
        private Product productField;
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public Product Product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsRepairOrderAPI")]
    public enum RepairOrderStatusValues {
        
        /// <remarks/>
        Received=1,
    }
}
