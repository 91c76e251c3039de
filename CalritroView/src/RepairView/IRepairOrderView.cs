/*
 * Declares a repair order view. It holds the current order and a before-modify copy, customer and
 * user details, and the scanned items. Each stage of a repair gets its own group of flags,
 * location and container IDs, notes and amounts: receipt, return, loan phone issue and return,
 * replacement, refund or credit, in-house repair, external repair, and supplier replacement or
 * credit. Payments, print options and two parameterless methods finish the contract.
 */
using System;
using System.Data;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsRepairOrderAPI;
using Calritro.View.Common.wsStockAPI;
using Calritro.View.Common.wsNoteTypeAPI;
using Calritro.View.Common.wsBase;
using ReferenceData = Calritro.View.Common.wsStockAPI.ReferenceData;


namespace Calritro.View.RepairView
{
    public interface IRepairOrderView : IBaseView, IMessages 
	{
       
        RepairOrder RepairOrder { get; set; }
        /// <summary>
        /// A second RepairOrder beside RepairOrder. The contract does not copy one into the other,
        /// so whether they are distinct objects depends on the code that sets them.
        /// </summary>
        RepairOrder RepairOrderBeforeModify { get; set; }
        System.Int32 RepairOrderID { get; set; }
        System.Int32 SelectedRepairOrderItemID { get; set; }
        System.Int32 CurrentItemNo { get; set; }
        System.String RepairOrderRef { get; set; }
        Boolean IsExcludeVAT { get; set; }
        System.DateTime RepairOrderDate { get; set; }
        System.Int32 CustomerID { get; set; }
        System.String CustomerName { get; set; }
        /// <summary>
        /// An untyped DataRow, so its columns are read by name and a wrong column name only shows
        /// up at run time.
        /// </summary>
        DataRow SaleCustomer { get; set; }
        System.String CustomerLastSaleOrderDate { get; set; }
        System.Int32 CustomerNoOfPreviousSales { get; set; }
        System.Int32 UserID { get; set; }
        System.String UserName { get; set; }

        System.String ScanItemText { get; set; }
        /// <summary>
        /// Named with a lower-case first letter as declared; callers must use this exact spelling.
        /// </summary>
        DataRow currentItemSaleOderDetail { get; set; }


        /// <summary>
        /// The same element type as AddedTrackableItem and as ISaleSearchWithItemView's results, so
        /// items found by that search can be added here without conversion.
        /// </summary>
        System.Collections.Generic.List<SaleSearchWithItemResult> ROItems { get; set; }
        Int32 SupplierID { get; set; }
        Int32 NoOfRepairsDone { get; set; }
        System.String DefectNotes { get; set; }
        System.String OtherNotes { get; set; }
        Boolean IsItemNotExpectedFromCustomer { get; set; }
        System.String ItemNotExpectedFromCustomerNotes { get; set; }

        Boolean IsItemReceivedFromCustomer { get; set; }
        Int32 CustomerItemReceivedLocationID { get; set; }
        Int32 CustomerItemReceivedContainerID { get; set; }
        Boolean IsCustomerItemAllBoxItemReceived { get; set; }

        /// <summary>
        /// A separate pair from IsItemReturnToCustomer and ItemReturnToCustomerDate further down;
        /// nothing declared links the two pairs, so code must pick the one it means.
        /// </summary>
        Boolean IsItemReturedToCustomer { get; set; }
        DateTime ItemReturedDateToCustomer { get; set; }

        /// <summary>
        /// Identifies the loan phone by product, trackable item and location IDs, with display text
        /// and an optional deposit.
        /// </summary>
        Boolean IsLoanPhoneIssued { get; set; }
        Int32 LoanPhoneProductID { get; set; }
        Int32 LoanPhoneTrackableItemID { get; set; }
        Int32 LoanPhoneLocationID { get; set; }
        System.String LoanPhoneDescription { get; set; }
        /// <summary>
        /// The price is carried as a string, so any arithmetic must parse it first, and parsing
        /// depends on the culture's decimal separator.
        /// </summary>
        System.String LoanPhoneSellingPriceText { get; set; }
        System.String LoanPhoneScanText { get; set; }
        Boolean IsDepositPaid { get; set; }
        Decimal LoanPhoneDeposit { get; set; }

        /// <summary>
        /// Where the returned loan phone is put, and any deposit paid back, are held apart from the
        /// issue values above.
        /// </summary>
        Boolean IsLoanPhoneReturned { get; set; }
        Int32 LoanPhoneReceiveLocationID { get; set; }
        Int32 LoanPhoneReceiveContainerID { get; set; }
        Boolean IsDepositReturnPaid { get; set; }
        Decimal LoanPhoneReturnDeposit { get; set; }
        Boolean IsLoanPhoneNotExpected { get; set; }

        Boolean IsCustomerItemReplaced { get; set; }
        Int32 CustomerItemReplacedProductID { get; set; }
        Int32 CustomerItemReplacedTrackableItemID { get; set; }
        Int32 CustomerItemReplacedLocationID { get; set; }
        System.String CustomerItemReplacedDescription { get; set; }
        System.String CustomerItemReplacedSellingPriceText { get; set; }
        System.String CustomerItemReplacedScanText { get; set; }

        /// <summary>
        /// Refund and credit use independent flags, so the contract lets both be true at once.
        /// </summary>
        Boolean IsCustomerRefunded { get; set; }
        Boolean IsCustomerRefundIssued { get; set; }
        Decimal CustomerRefundedAmount { get; set; }

        Boolean IsCustomerCreditIssued { get; set; }
        Decimal CustomerCreditedAmount { get; set; }


        /// <summary>
        /// The repaired and not-repaired outcomes below each have their own location, container and
        /// note, and their two flags are not exclusive by type.
        /// </summary>
        Boolean IsRepairInHouse { get; set; }
        Int32 RepairInHouseLocationID { get; set; }
        Int32 RepairInHouseContainerID { get; set; }
        Decimal RepairInHouseCost { get; set; }

        Boolean IsRepairInHouseItemRepaired { get; set; }
        Int32 RepairInHouseItemRepairedMovedLocationID { get; set; }
        Int32 RepairInHouseItemRepairedMovedContainerID { get; set; }
        System.String RepairInHouseItemRepairedNote { get; set; }

        Boolean IsRepairInHouseItemNotRepaired { get; set; }
        Int32 RepairInHouseItemNotRepairedMovedLocationID { get; set; }
        Int32 RepairInHouseItemNotRepairedMovedContainerID { get; set; }
        System.String RepairInHouseItemNotRepairedNote { get; set; }


        /// <summary>
        /// External repairs mirror the in-house group, adding a supplier ID chosen from
        /// ExternalRepairSupplierList.
        /// </summary>
        Boolean IsExternalRepair { get; set; }
        Int32 ExternalRepairSupplierID { get; set; }
        List<ReferenceData> ExternalRepairSupplierList { get; set; }
        Decimal ExternalRepairCost { get; set; }

        Boolean IsExternalRepairItemRepaired { get; set; }
        Int32 ExternalRepairItemRepairedMovedLocationID { get; set; }
        Int32 ExternalRepairItemRepairedMovedContainerID { get; set; }
        System.String ExternalRepairItemRepairedNote { get; set; }

        Boolean IsExternalRepairItemNotRepaired { get; set; }
        Int32 ExternalRepairItemNotRepairedMovedLocationID { get; set; }
        Int32 ExternalRepairItemNotRepairedMovedContainerID { get; set; }
        System.String ExternalRepairItemNotRepairedNote { get; set; }

        Boolean IsSupplierItemReplaced { get; set; }
        Int32 SupplierItemReplacedProductID { get; set; }
        Int32 SupplierItemReplacedTrackableItemID { get; set; }
        Int32 SupplierItemReplacedLocationID { get; set; }
        Decimal SupplierItemReplacedProductPrice { get; set; }
        /// <summary>
        /// An array that may be null or empty; callers should check before indexing.
        /// </summary>
        TrackableItemNumber[] SupplierItemReplacedAddedTrackableNumbers { get; set; }
        System.String SupplierItemReplacedDescription { get; set; }
        System.String SupplierItemReplacedSellingPriceText { get; set; }
        System.String SupplierItemReplacedScanText { get; set; }
        Int32 SupplierItemReplacedMovedLocationID { get; set; }
        Int32 SupplierItemReplacedContainerID { get; set; }

        Boolean IsSupplierCredited { get; set; }
        Int32 SupplierCreditNoteID { get; set; }
        System.String SupplierCreditNoteReference { get; set; }
        System.String SupplierReturnDespatchRef { get; set; }
        System.String SupplierReturnReference { get; set; }
        Decimal SupplierCreditedAmount { get; set; }

        Boolean IsItemReturnToCustomer { get; set; }
        DateTime ItemReturnToCustomerDate { get; set; }
        /// <summary>
        /// Totals are stored, not computed from LoanPhoneDeposit and LoanPhoneReturnDeposit, so
        /// whoever sets them must keep them consistent.
        /// </summary>
        Decimal TotalDepositAmount { get; set; }
        Decimal TotalReturnDepositAmount { get; set; }

        /// <summary>
        /// Three Payment objects, for the order, the deposit and the deposit return, with the
        /// spelling as declared.
        /// </summary>
        Payment OrderPayment{get;set;}
        Payment DipositPayment { get; set; }
        Payment ReturnDipositPayment { get; set; }

        /// <summary>
        /// Four independent print flags, so any mix of token and invoice prints can be requested.
        /// </summary>
        Boolean IsNeededToPrintToken { get; set; }
        Boolean IsNeededToPrintInvoice { get; set; }
        Boolean IsNeededToPrintInvoiceWithoutCustomizable { get; set; }
        Boolean IsNeededToPrintTokenWithoutCustomizable { get; set; }

        Boolean IsAllowToIssueNewLoanItem { get; set; }

        /// <summary>
        /// Separate from SupplierID and ExternalRepairSupplierID; nothing declared copies one into
        /// another.
        /// </summary>
        Int32 DefaultSupplierID { get; set; }
    
        /// <summary>
        /// Items and charges picked on the screen, the repair order to open, and the payments
        /// taken at checkout.
        /// </summary>
        System.Int32 SelectedRepairOrderIDToLoad { get; set; }
        System.String CustomerCode { get; set; }
        SaleSearchWithItemResult AddedTrackableItem { get; set; }
        Int32 SelectedNewTrackableItemID { get; set; }
        Int32 SelectedNewProductID { get; set; }
        /// <summary>
        /// An array of untyped DataRows, read by column name as with SaleCustomer.
        /// </summary>
        DataRow[] AddedCharges { get; set; }
        /// <summary>
        /// Payment details sit in three DataTables, for payments, cards and vouchers, beside the
        /// typed Payment objects above.
        /// </summary>
        DataTable Payment { get; set; }
        DataTable PaymentCard { get; set; }
        DataTable PaymentVoucher { get; set; }
        Boolean IsSaleOrderActionComplete { get; set; }
        /// <summary>
        /// Both methods take no arguments, so any input they use must come from state the
        /// implementation already holds.
        /// </summary>
        void SetCustomer();
        void SetSaleOrderDetails();
    }
}
