using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Calritro.View.Common;
using Calritro.View.Common.wsRepairOrderAPI;

namespace Calritro.View.Model.Repair
{
    /// <summary>
    /// Repair orders: loading, saving and checking out through the repair order service, and the
    /// customer, stock and product facts the repair screen needs, from the main service and the
    /// session's cache.
    /// </summary>
    public class RepairOrderModel : RepairServiceModel
    {
        public RepairOrder RepairOrderByID(int pRepairOrderID)
        {
            BusinessObjectOutOfRepairOrder result = Common.Common.oWsRepairOrderAPI.RepairOrderSelect(new RepairOrderSelectParam { RepairOrderID = pRepairOrderID }, Auth_wsRepairOrderAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList).FirstOrDefault();
        }

        public RepairOrder Save(RepairOrder pRepairOrder)
        {
            BusinessObjectOutOfRepairOrder result = Common.Common.oWsRepairOrderAPI.RepairOrderSave(pRepairOrder, Auth_wsRepairOrderAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList).FirstOrDefault();
        }

        /// <summary>
        /// Saves the order with the sale order of its charges and returns it with that sale.
        /// </summary>
        public RepairOrder Checkout(RepairOrder pRepairOrder)
        {
            BusinessObjectOutOfRepairOrder result = Common.Common.oWsRepairOrderAPI.RepairOrderCheckout(pRepairOrder, Auth_wsRepairOrderAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList).FirstOrDefault();
        }

        /// <summary>
        /// How often the trackable item was repaired before, and when.
        /// </summary>
        public RepairOrderSummaryInfo RepairOrderSummaryInfoSelect(int pTrackableItemID)
        {
            BusinessObjectOutOfRepairOrderSummaryInfo result = Common.Common.oWsRepairOrderAPI.RepairOrderSummaryInfoSelect(pTrackableItemID, Auth_wsRepairOrderAPI);
            return ListOf(result.IsError, result.ErrorMessage, result.BusinessObjectList).FirstOrDefault();
        }

        /// <summary>
        /// The suppliers that take items in for repair.
        /// </summary>
        public List<Common.wsStockAPI.ReferenceData> SupplierListForRepair()
        {
            Common.wsStockAPI.Authentication auth = new Common.wsStockAPI.Authentication { DealerCode = cSession.DealerCode, Password = cSession.Password, UserName = cSession.UserName };
            Common.wsStockAPI.BusinessObjectOutOfReferenceData result = Common.Common.oWsStockAPI.SupplierListForRepair(auth);
            if (!result.IsError && result.BusinessObjectList != null)
                return result.BusinessObjectList.ToList();
            throw new Exception(result.ErrorMessage);
        }

        /// <summary>
        /// The customer's row (tblCustomer), or null when there is none.
        /// </summary>
        public DataRow CustomerSelectByID(int pCustomerID)
        {
            DataSet ds = Common.Common.oWS.CustomerList(pCustomerID, cSession.DealerCode);
            DataTable dt = ds == null ? null : (ds.Tables["tblCustomer"] ?? (ds.Tables.Count > 0 ? ds.Tables[0] : null));
            return dt != null && dt.Rows.Count > 0 ? dt.Rows[0] : null;
        }

        public Common.wsCustomerAPI.CustomerSalesHistory CustomerSalesHistoryByID(int pCustomerID)
        {
            Common.wsCustomerAPI.Authentication auth = new Common.wsCustomerAPI.Authentication { DealerCode = cSession.DealerCode, Password = cSession.Password, UserName = cSession.UserName };
            Common.wsCustomerAPI.BusinessObjectOutOfCustomerSalesHistory result = Common.Common.oWsCustomerAPI.CustomerSalesHistorySelect(pCustomerID, auth);
            if (result.IsError)
                throw new Exception(result.ErrorMessage);
            return result.BusinessObjectList != null ? result.BusinessObjectList.FirstOrDefault() : null;
        }

        public DataSet TrackableItemListForID(int pTrackableItemID)
        {
            return Common.Common.oWS.TrackableItemListForID(pTrackableItemID, cSession.DealerCode);
        }

        /// <summary>
        /// Stock state of the products and trackable items at the signed-in site
        /// (tblProductAvailability1 holds the trackable items).
        /// </summary>
        public DataSet ProductAvailabilityList(int[] pProductIDs, int[] pTrackableItemIDs)
        {
            return Common.Common.oWS.ProductAvailabilityList(cSession.LogedInSiteID, pProductIDs, pTrackableItemIDs, 0, cSession.DealerCode);
        }

        public DataSet GetInvoicePrint(int pInvoiceID)
        {
            return Common.Common.oWS.InvoicePrinting(pInvoiceID, cSession.DealerCode);
        }

        public DataSet GetTokenPrint(int pRepairOrderID)
        {
            BusinessObjectOutOfDataSet result = Common.Common.oWsRepairOrderAPI.RepairOrderTokenPrint(pRepairOrderID, Auth_wsRepairOrderAPI);
            if (result.IsError)
                throw new Exception(result.ErrorMessage);
            return result.BusinessObject;
        }

        /// <summary>
        /// The containers of a location at the signed-in site.
        /// </summary>
        public List<Common.wsReference.ReferenceData> ItemLocationContainerList(int pLocationID)
        {
            List<Common.wsReference.ReferenceData> list = new List<Common.wsReference.ReferenceData>();
            DataSet ds = Common.Common.oWS.InventoryContainerList(cSession.LogedInSiteID, 0, pLocationID, 1, 0, cSession.DealerCode);
            if (ds != null && ds.Tables.Count > 0)
            {
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    int containerID = dr["ContainerID"] == DBNull.Value ? 0 : Convert.ToInt32(dr["ContainerID"]);
                    if (!list.Any(x => x.ID == containerID))
                        list.Add(new Common.wsReference.ReferenceData { ID = containerID, Name = dr["Name"].ToString() });
                }
            }
            return list;
        }

        /// <summary>
        /// The product type of a product, through its product class in the session's cache.
        /// </summary>
        public int GetProductType(int pProductID)
        {
            return Convert.ToInt32(ProductClass(pProductID)["ProductTypeID"]);
        }

        /// <summary>
        /// The business type of a product, through its product class in the session's cache.
        /// </summary>
        public int GetBusinessType(int pProductID)
        {
            return Convert.ToInt32(ProductClass(pProductID)["BusinessTypeID"]);
        }

        private DataRow ProductClass(int pProductID)
        {
            mCommon.UpdateProductCache(pProductID);
            DataRow product = cSession.dsCache.Tables["tblProduct"].Select("ProductID = " + pProductID)[0];
            return cSession.dsCache.Tables["tblProductClass"].Select("ProductClassID = " + product["ProductClassID"])[0];
        }

        /// <summary>
        /// The first component of the connection that is its tariff (product type 2 or 3)
        /// when pTariff, else its handset (product type 1); null when there is none.
        /// </summary>
        public DataRow GetTariffOrHandsetCC(int pConnectionID, bool pTariff)
        {
            DataSet ds = Common.Common.oWS.ConnectionComponentList(pConnectionID, cSession.DealerCode);
            DataTable dt = ds == null ? null : (ds.Tables["tblConnectionComponent"] ?? (ds.Tables.Count > 0 ? ds.Tables[0] : null));
            if (dt == null) return null;
            foreach (DataRow dr in dt.Rows)
            {
                if (dr["ProductID"] == DBNull.Value)
                    continue;
                int productType = GetProductType(Convert.ToInt32(dr["ProductID"]));
                if (pTariff ? (productType == 2 || productType == 3) : productType == 1)
                    return dr;
            }
            return null;
        }

        public void GetLatestInventoryAndTrackableItems()
        {
            mCommon.GetLatestInventoryAndTrackableItelList();
        }

        public bool UpdateProductCache(int[] pProductIDs)
        {
            return mCommon.UpdateProductCache(pProductIDs);
        }

        public bool UpdateProductCache(int pProductID)
        {
            return mCommon.UpdateProductCache(pProductID);
        }
    }
}
