/*
 * Fills an IItemLocationView with the locations of the logged-in site and, once one is picked,
 * with that location's containers from RepairOrderModel. OnLoad sets IsBinBulkVisible from system
 * setting 44 and then binds the locations. OnLocationSelect belongs after a selection, since
 * BindLocationContainer reads SelectedItemLocationID. Both lists begin with an ID 0 "<<Not Set>>"
 * entry of DataType 9.
 */
using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using Calritro.View.Common.wsRepairAPI;
using Calritro.View.Common.wsUtilityAPI;
using Calritro.View.Common.wsBaseAPI;
using Calritro.View.Common.wsProductAPI;
using Calritro.View.Common.wsReference;
using Calritro.View.Common;
using Calritro.View.RepairView;
using Calritro.View.Model.Repair;
namespace Calritro.View.Presenter.Repair
{
    public class ItemLocationPresenter   
    {
        /// <summary>
        /// Reads the cached cSession.LocationList rather than calling the model, keeping only
        /// tblLocation rows whose SiteID equals cSession.LogedInSiteID. The filter expression is
        /// built by joining the text and the site ID. With no DataSet or no tables, the view
        /// receives only the placeholder entry.
        /// </summary>
        private void BindLocation()
        {
            try
            {
                List<Calritro.View.Common.wsReference.ReferenceData> refList = new List<Calritro.View.Common.wsReference.ReferenceData>();
                DataSet locationDS = cSession.LocationList;
                if (locationDS != null && locationDS.Tables.Count > 0)
                {


                    DataRow[] locDrCol = locationDS.Tables["tblLocation"].Select("SiteID =" + cSession.LogedInSiteID);
                    if (locDrCol != null)
                    {
                        foreach (DataRow dr in locDrCol)
                        {
                            refList.Add(new Calritro.View.Common.wsReference.ReferenceData { ID = int.Parse(dr["LocationID"].ToString()), Name = dr["Name"].ToString() });
                        }
                    }
                }

                // The placeholder is added only when no row already has ID 0, so the list never
                // holds two ID 0 entries. Inserting at index 0 puts it first in the view.
                if (!refList.Any(x => x.ID == 0))
                {
                    refList.Insert(0, new Calritro.View.Common.wsReference.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>",""), DataType = 9 });
                }
                itemLocationView.ItemLocationList = refList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The containers depend on the location currently selected in the view, and the same ID 0
        /// placeholder rule as BindLocation applies.
        /// </summary>
        private void BindLocationContainer()
        {
            try
            {
                List<Calritro.View.Common.wsReference.ReferenceData> conRefList = repairOrderModel.ItemLocationContainerList(itemLocationView.SelectedItemLocationID);

                if (!conRefList.Any(x => x.ID == 0))
                {
                    conRefList.Insert(0, new Calritro.View.Common.wsReference.ReferenceData { ID = 0, Name = mCommon.TranslateText("<<Not Set>>",""), DataType = 9 });
                }

                itemLocationView.ItemContainerList = conRefList;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private IItemLocationView itemLocationView = null;
        private RepairOrderModel repairOrderModel = null;
       
        
        
        public ItemLocationPresenter(IItemLocationView pItemLocationView)
        {
            repairOrderModel = new Calritro.View.Model.Repair.RepairOrderModel();
            itemLocationView = pItemLocationView;
        }

        public void OnLoad()
        {
            try
            {
                 
                // A missing setting row and a DBNull value both leave IsBinBulkVisible false.
                // Otherwise the Value of the first matching row goes through Convert.ToBoolean.
                if (cSession.SystemSettings.Tables["tblSystemSetting"] != null && cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=44").Length > 0)
                {
                    itemLocationView.IsBinBulkVisible = Convert.ToBoolean(cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=44")[0]["Value"] == DBNull.Value ? false : cSession.SystemSettings.Tables["tblSystemSetting"].Select("SystemSettingID=44")[0]["Value"]);

                }
                else
                {
                    itemLocationView.IsBinBulkVisible = false;
                }

                BindLocation();
               
            }
            catch (Exception ex)
            {
                
                throw ex;
            }
        }



        public void OnLocationSelect()
        {
            try
            {
                BindLocationContainer();
               
                
            
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

   
    }
}
