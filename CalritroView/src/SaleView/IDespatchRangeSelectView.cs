/*
 * Contract for a despatch sub-screen that picks a start and end serial, a quantity and a trackable
 * format for a product at a site and location. It carries the opening despatch screen's working
 * DataSets and helper methods, so the range can be applied to the same tables. Most helpers take
 * DataTables by ref, which lets a call replace the caller's table as well as change its rows.
 */
using System.Data;
using System.Collections.Generic;
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.SaleView
{
    /// <summary>
    /// Selects a serial range of one product at a location for despatch on a sale order.
    /// </summary>
    public interface IDespatchRangeSelectView: IBaseView,IMessages 
	{
        List<ReferenceData> TrackableFormatLookUpList { get; set; }
        List<ReferenceData> TrackableFormatViewList { get; set; }
        int ProductClassID { get; set; }
        int ProductID { get; set; } 
        int SiteID { get; set; }
        int LocationID { get; set; }
        int SaleOrderID { get; set; }
        /// <summary>
        /// StartSerial and EndSerial are strings, so serials with letters or leading zeros keep
        /// their exact form.
        /// </summary>
        string StartSerial { get; set; }
        string EndSerial { get; set; }
        int RangeQty { get; set; }
        int TrackableFormatID { get; set; }
        /// <summary>
        /// IDs of the chosen trackable items, held in one string.
        /// </summary>
        string TrackableIDList { get; set; }
        DataTable dtTrackableItems { get; set; }
        DataSet SearchResults { get; set; }

        /// <summary>
        /// Items already despatched.
        /// </summary>
        DataSet DespatchedItems { get; set; }
    
        /// <summary>
        /// The despatch being built by the despatch screen that opened this one, with the working
        /// sets of the sale, stock and despatched items that the range selection updates.
        /// </summary>
        int DespatchID { get; set; }
        int DespatchDetailID { get; set; }
        int TempDespatchDetailID { get; set; }
        bool IsTrackable { get; set; }
        int SaleOrderTypeID { get; set; }
        decimal DespatchTotal { get; set; }
        /// <summary>
        /// This flag is held separately from the bConnectAfterDispatch argument of
        /// MergeIntangibleConnected_Despatched, which is true unless a caller passes otherwise.
        /// </summary>
        bool IsConnectAfterDispatch { get; set; }
        DataSet dsDespatch { get; set; }
        DataSet dsSale { get; set; }
        DataSet dsInventory { get; set; }
        DataSet dsTrackableItemDespatch { get; set; }
        /// <summary>
        /// dsInventory and dsInventoryNew are separate sets, searched by FindInventory and
        /// FindInventoryNew respectively.
        /// </summary>
        DataSet dsInventoryNew { get; set; }
        DataTable dtSaleOrderItemCopy { get; set; }

        /// <summary>
        /// Stock and despatch working steps of the despatch screen, applied to the selected range.
        /// </summary>
        DataRow[] FindConnectionComponent(int ConnectionID, ref DataTable dtConnectionComponent, int ProductID = -1);
        /// <summary>
        /// Each Find method returns the matching rows as an array; the optional ID arguments
        /// default to -1 or 0 when a caller leaves them out.
        /// </summary>
        DataRow[] FindProductClass(int ProductClassID, ref DataTable dtProductClass);
        bool IsProductSupplierValid(int ConnectionDefinitionID, int ProductTypeID, int SupplierID);
        bool IsConnectionFullyAllocated(int ConnectionID, ref DataTable dtConnectionComponent, ref DataTable dtProduct, ref DataTable dtProductClass);
        bool MergeIntangibleConnected_Despatched(int ConnectionID, int DespatchID, int SaleID, ref DataTable dtConnection, ref DataTable dtConnectionComponent, ref DataTable dtProduct, ref DataTable dtProductClass, ref DataTable dtDespatchDetail, ref DataTable dtSaleOrderDetail, ref DataTable dtTrackableItemDespatch, bool bConnectAfterDispatch = true, bool bAddNonDespatchedConn = false);
        DataRow[] FindInventoryNew(int ProductID, ref DataTable dtInventoryNew, int LocationID = -1);
        /// <summary>
        /// The trailing parameters get their defaults (ContainerID -99, both container tables null)
        /// through Optional and DefaultParameterValue attributes, because C# default-value syntax
        /// is not allowed on a ref parameter.
        /// </summary>
        bool UpdateInventory(int Location, int Quantity, int Product, int TrackableItemID, int StockSiteID, int SaleID, ref DataTable dtInventoryNew, ref DataTable dtInventory, ref DataTable dtInventoryAudit, ref DataTable dtInventoryAuditDetail, ref DataTable dtDespatchDetail, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(-99)] int ContainerID, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(null)] ref DataTable dtInventoryContainer, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(null)] DataTable dtInventoryContainernew);
        /// <summary>
        /// TrackableItemID defaults to 0 and ContainerID to -1 when they are omitted.
        /// </summary>
        bool InventoryAuditAdd(int ProductID, int LocationID, int LocationQty, int ObjectTypeID, int ObjectID, int OldStatusID, int NewStatusID, ref DataTable dtInventoryAudit, ref DataTable dtInventoryAuditDetail, int TrackableItemID = 0, int ContainerID = -1);
        DataRow[] FindInventory(int ProductID, ref DataTable dtInventory, int LocationID = -1);
        DataRow[] FindInventoryWithContainer(int ProductID, ref DataTable dtInventory, int LocationID = -1, int ContainerID = 0);
        /// <summary>
        /// Takes the despatch detail table and the sale detail table, both by ref, and returns a
        /// decimal total.
        /// </summary>
        decimal CalculateDespatchTotal(ref DataTable dtDD, ref DataTable dtSD);
        bool IsValidScanText(string strScanText);
        /// <summary>
        /// The grid is passed by ref together with the despatch tables; IsSelect and the optional
        /// ContainerID, which defaults to 0, are passed with the product and location.
        /// </summary>
        void GetToBeDespatchedTrackableItems(ref System.Windows.Forms.DataGridView dgv, ref DataTable dtDespatchDetail, ref DataTable dtTrackableItemDespatch, int ProductID, int Location, bool IsSelect, int ContainerID = 0);
    }
}
