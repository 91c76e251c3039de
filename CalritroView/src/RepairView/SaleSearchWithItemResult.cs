/*
 * A flat, mutable row for a sale search that includes item detail: one object carries product,
 * trackable item, sale order, invoice, pricing, supplier, customer, connection and goods-received
 * fields together. Each property is a plain get/set over a private field with no checks, so values
 * stay zero, null, false or DateTime.MinValue until set. Unlike RepairOrderSearchResult, it does
 * not derive from a service type, though it uses TrackableItemNumber from the same service
 * namespace.
 */
using System;
using System.Collections.Generic;
using Calritro.View.Common.wsRepairOrderAPI;
namespace Calritro.View.RepairView
{
    public class SaleSearchWithItemResult
    {
        /// <summary>
        /// Per-row selection flag, false until set.
        /// </summary>
        bool _IsSelected;

        public bool IsSelected
        {
            get { return _IsSelected; }
            set { _IsSelected = value; }
        }


        int _ProductID;

        public int ProductID
        {
            get { return _ProductID; }
            set { _ProductID = value; }
        }

        string _ProductCode;

        public string ProductCode
        {
            get { return _ProductCode; }
            set { _ProductCode = value; }
        }
        string _ProductName;

        public string ProductName
        {
            get { return _ProductName; }
            set { _ProductName = value; }
        }
        /// <summary>
        /// TrackableItemID, the TrackableNo string and the AddedTrackableItemNumbers list are
        /// stored independently; nothing here links them, so callers must keep them consistent.
        /// </summary>
        int _TrackableItemID;

        public int TrackableItemID
        {
            get { return _TrackableItemID; }
            set { _TrackableItemID = value; }
        }
        /// <summary>
        /// Null until assigned, so readers must check before enumerating or adding to it.
        /// </summary>
        List<TrackableItemNumber> _AddedTrackableItemNumbers;

        public List<TrackableItemNumber> AddedTrackableItemNumbers
        {
            get { return _AddedTrackableItemNumbers; }
            set { _AddedTrackableItemNumbers = value; }
        }

        string _TrackableNo;

        public string TrackableNo
        {
            get { return _TrackableNo; }
            set { _TrackableNo = value; }
        }
        /// <summary>
        /// A plain int with no bounds check, so zero or negative values are stored as given.
        /// </summary>
        int _Quantity;

        public int Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; }
        }
        /// <summary>
        /// The sale order is held both as a reference string and as an int ID, and each is set
        /// separately.
        /// </summary>
        string _SaleOrderRef;

        public string SaleOrderRef
        {
            get { return _SaleOrderRef; }
            set { _SaleOrderRef = value; }
        }
        int _SaleOrderID;

        public int SaleOrderID
        {
            get { return _SaleOrderID; }
            set { _SaleOrderID = value; }
        }
      

        /// <summary>
        /// Sits beside SaleOrderID; the class does not tie the two together.
        /// </summary>
        int _SaleOrderDetailID;

        public int SaleOrderDetailID
        {
            get { return _SaleOrderDetailID; }
            set { _SaleOrderDetailID = value; }
        }
        int _ChannelID;

        public int ChannelID
        {
            get { return _ChannelID; }
            set { _ChannelID = value; }
        }
        /// <summary>
        /// Like the sale order, the invoice is held as a reference string plus an int ID.
        /// </summary>
        string _InvoiceRef;

        public string InvoiceRef
        {
            get { return _InvoiceRef; }
            set { _InvoiceRef = value; }
        }

        int _InvoiceID;

        public int InvoiceID
        {
            get { return _InvoiceID; }
            set { _InvoiceID = value; }
        }
        /// <summary>
        /// DateTime is a value type, so an unset sale date reads as DateTime.MinValue, not null.
        /// </summary>
        DateTime _SaleDate;

        public DateTime SaleDate
        {
            get { return _SaleDate; }
            set { _SaleDate = value; }
        }

        /// <summary>
        /// Prices and the tax rate are decimals, and the class computes nothing from them; for
        /// example, no total is derived from SellingPrice and Quantity.
        /// </summary>
        decimal _CostPrice;

        public decimal CostPrice
        {
            get { return _CostPrice; }
            set { _CostPrice = value; }
        }
        decimal _SellingPrice;

        public decimal SellingPrice
        {
            get { return _SellingPrice; }
            set { _SellingPrice = value; }
        }
        /// <summary>
        /// The class does not fix the scale of this value (for example 20 versus 0.20), so
        /// producers and consumers must agree on it.
        /// </summary>
        decimal _TaxRate;

        public decimal TaxRate
        {
            get { return _TaxRate; }
            set { _TaxRate = value; }
        }

        string _ProductDescription;

        public string ProductDescription
        {
            get { return _ProductDescription; }
            set { _ProductDescription = value; }
        }
        int _SupplierID;

        public int SupplierID
        {
            get { return _SupplierID; }
            set { _SupplierID = value; }
        }
        int _SupplierName;

        public int SupplierName
        {
            get { return _SupplierName; }
            set { _SupplierName = value; }
        }

        /// <summary>
        /// Customer details are copied into flat fields instead of a customer object; CustomerID
        /// and CustomerCode are separate identifiers.
        /// </summary>
        int _CustomerID;

        public int CustomerID
        {
            get { return _CustomerID; }
            set { _CustomerID = value; }
        }

        string _CustomerName;

        public string CustomerName
        {
            get { return _CustomerName; }
            set { _CustomerName = value; }
        }
        string _CustomerAddressLine;

        public string CustomerAddressLine
        {
            get { return _CustomerAddressLine; }
            set { _CustomerAddressLine = value; }
        }
        string _CustomerTown;

        public string CustomerTown
        {
            get { return _CustomerTown; }
            set { _CustomerTown = value; }
        }
        string _CustomerPostCode;

        public string CustomerPostCode
        {
            get { return _CustomerPostCode; }
            set { _CustomerPostCode = value; }
        }
        string _CustomerEmail;

        public string CustomerEmail
        {
            get { return _CustomerEmail; }
            set { _CustomerEmail = value; }
        }
        string _CustomerPhone;

        public string CustomerPhone
        {
            get { return _CustomerPhone; }
            set { _CustomerPhone = value; }
        }
        string _CustomerCode;

        public string CustomerCode
        {
            get { return _CustomerCode; }
            set { _CustomerCode = value; }
        }
        /// <summary>
        /// Held as a string, unlike the int IDs used for customer and supplier.
        /// </summary>
        string _SalePerson;

        public string SalePerson
        {
            get { return _SalePerson; }
            set { _SalePerson = value; }
        }
        string _WarrantyNote;

        public string WarrantyNote
        {
            get { return _WarrantyNote; }
            set { _WarrantyNote = value; }
        }

        /// <summary>
        /// Connection data: IDs for the connection and its component, plus a mandatory flag.
        /// </summary>
        int _ConnectionComponentID;

        public int ConnectionComponentID
        {
            get { return _ConnectionComponentID; }
            set { _ConnectionComponentID = value; }
        }
        int _ConnectionID;

        public int ConnectionID
        {
            get { return _ConnectionID; }
            set { _ConnectionID = value; }
        }
        bool _IsMandatoryConnection;

        public bool IsMandatoryConnection
        {
            get { return _IsMandatoryConnection; }
            set { _IsMandatoryConnection = value; }
        }

        bool _IsSimCard;

        public bool IsSimCard
        {
            get { return _IsSimCard; }
            set { _IsSimCard = value; }
        }

        string _InsuredBy;

        public string InsuredBy
        {
            get { return _InsuredBy; }
            set { _InsuredBy = value; }
        }

        /// <summary>
        /// Goods-received reference and date; like SaleDate, GRNDate reads as DateTime.MinValue
        /// until set.
        /// </summary>
        string _GRNRef;

        public string GRNRef
        {
            get { return _GRNRef; }
            set { _GRNRef = value; }
        }

        DateTime _GRNDate;

        public DateTime GRNDate
        {
            get { return _GRNDate; }
            set { _GRNDate = value; }
        }
        
    }
}
