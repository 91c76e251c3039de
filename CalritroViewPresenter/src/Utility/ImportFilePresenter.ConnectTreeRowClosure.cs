/*
 * Checks one imported connection row against in-memory connection, component, sale-order and
 * invoice tables, and applies it when the checks pass. A row whose ConnectionID matches an
 * available connection is checked in turn for handset, SIM, tariff and invoicing. Its handset and
 * SIM trackables are then swapped with the components that hold them, its text fields are copied
 * onto the connection, and connect-time rules are checked when it is marked for connecting. A
 * failing row gets an Error message and goes to failedList, while a passing connection goes to
 * saveList. Tri-state flags on awh keep the user's override answers, so later rows in the same run
 * are not asked again.
 */
#region

using System;
using System.Data;
using Calritro.View.Common;
using Calritro.View.IView.Utility;
using Calritro.View.Model;
using System.Linq;

#endregion

namespace Calritro.View.Presenter.Utility
{
  public partial class ImportFilePresenter
  {
  private sealed partial class dl
  {
   /// <summary>
   /// Handles a single import row. Every exit jumps to lbl_cont, so the progress counter advances
   /// once per row whether the row fails or succeeds.
   /// </summary>
   public void awx(DataRow fe)
   {
    // Only connections still listed in availConnections can be imported. A row whose ConnectionID
    // is absent falls to the else branch and is reported as already selected or connected.
    var conDetail = awh.availConnections.ToList().Find(p2 => p2.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID"));
    if (conDetail != null)
    {
     #region ConnectionComponentReplacement
     // These hold the trackable IDs and rows found while checking. They are written back only in
     // the replacement step, after the handset, SIM, tariff and invoice checks have passed.
     int iTargetHandsetTrackableID = 0, iSourceHandsetTrackableID = 0;
     DataRow drConnectionComponent = null;
     DataRow drTargetSOItem = null;
     DataRow drSourceSOItem = null;
     string strSourceHandsetTrackable = string.Empty;

     int iConnectionDefinitionID = 0;
     int iConnectionID = 0;
     DataRow drConnectionDefinitionRw = null;
     DataRow drConnectionRw = null;
     int iTargetSimTrackableID = 0, iSourceSimTrackableID = 0;
     DataRow drSimConnectionComponent = null;
     DataRow drTargetSimSOItem = null;
     DataRow drSourceSimSOItem = null;
     string strSourceSimTrackable = string.Empty;

     // The connection's handset slot is its component with ConnectionDefinitionItemID 1. The SIM
     // slot below uses 2.
     var sourcehsCC = awh.dtConnectionComponent.AsEnumerable().ToList().Find
         (p
         => p.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID") &&
         p.Field<Int16>("ConnectionDefinitionItemID") == 1
         );


     // The Handset cell must be filled exactly when the connection has a handset slot. A slot with
     // an empty cell fails, and so does a filled cell with no slot.
     if (sourcehsCC != null && fe.Field<string>("Handset").Equals(string.Empty))
     {
      fe["Error"] = mCommon.TranslateText("Handset not mapped to the connection");
      failedList.Add(fe);
      goto lbl_cont;
     }
     else if (sourcehsCC == null && !fe.Field<string>("Handset").Equals(string.Empty))
     {
      fe["Error"] = mCommon.TranslateText("Handset not applicable to the connection");
      failedList.Add(fe);
      goto lbl_cont;
     }

     if (sourcehsCC != null)
     {

      // Finds the handset component (ProductTypeID 1) on any connection whose TrackableInfo equals
      // the imported handset, and only the first match is used. Single quotes are doubled so the
      // value stays a valid DataTable filter literal, so AB'1 becomes 'AB''1'.
      if (awh.dtConnectionComponent.Select("ProductTypeID=1 and TrackableInfo='" + fe["Handset"].ToString().Replace("'", "''") + "'").Length > 0)
      {
       drConnectionComponent = awh.dtConnectionComponent.Select("ProductTypeID=1 and TrackableInfo='" + fe["Handset"].ToString().Replace("'", "''") + "'")[0];
      }
      // The target must be a real trackable (nonzero TrackableItemID) of the same product as the
      // connection's current handset. When a row has ID 0 and also a different product, the second
      // assignment runs last, so the product message is the one kept.
      if (drConnectionComponent == null || drConnectionComponent.Field<int>("TrackableItemID") == 0 ||
        sourcehsCC.Field<int>("ProductID") != drConnectionComponent.Field<int>("ProductID"))
      {
       if (drConnectionComponent == null || drConnectionComponent.Field<int>("TrackableItemID") == 0)
        fe["Error"] = mCommon.TranslateText("Invalid handset trackable mapped");
       if (drConnectionComponent != null && sourcehsCC.Field<int>("ProductID") != drConnectionComponent.Field<int>("ProductID"))
        fe["Error"] = mCommon.TranslateText("Invalid handset product mapped");
       failedList.Add(fe);
       goto lbl_cont;
      }
      // If the imported handset is already on this connection, the target is the source row
      // itself. The two IDs are then equal, and the swap below is skipped.
      iTargetHandsetTrackableID = drConnectionComponent.Field<int>("TrackableItemID");

      iSourceHandsetTrackableID = sourcehsCC.Field<int>("TrackableItemID");
      strSourceHandsetTrackable = sourcehsCC.Field<string>("TrackableInfo");
      drSourceSOItem = awh.dtSaleOrderItem.AsEnumerable().ToList().Find
         (p
         => p.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID") &&
         p.Field<Int16>("ConnectionDefinitionItemID") == 1
        );
      // The source item is this connection's sale-order item for slot 1. The target item belongs
      // to the connection and slot that hold the imported handset. Both must exist, because the
      // swap writes to both.
      drTargetSOItem = awh.dtSaleOrderItem.AsEnumerable().ToList().Find
           (p
           => p.Field<int>("ConnectionID") == drConnectionComponent.Field<int>("ConnectionID") &&
           p.Field<Int16>("ConnectionDefinitionItemID") == drConnectionComponent.Field<Int16>("ConnectionDefinitionItemID")
           );
      if (drSourceSOItem == null || drTargetSOItem == null)
      {
       fe["Error"] = mCommon.TranslateText("Handset sale order item not found");
       failedList.Add(fe);
       goto lbl_cont;
      }
     }
     #endregion

     #region SimardReplacement
     // The SIM slot repeats the handset rules with ConnectionDefinitionItemID 2, ProductTypeID 5,
     // the SimCard column and SIM-specific messages.
     var sourcehsSimCC = awh.dtConnectionComponent.AsEnumerable().ToList().Find
         (p
         => p.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID") &&
         p.Field<Int16>("ConnectionDefinitionItemID") == 2
        );


     if (sourcehsSimCC != null && fe.Field<string>("SimCard").Equals(string.Empty))
     {
      fe["Error"] = mCommon.TranslateText("SIM not mapped to the connection");
      failedList.Add(fe);
      goto lbl_cont;
     }
     else if (sourcehsSimCC == null && !fe.Field<string>("SimCard").Equals(string.Empty))
     {
      fe["Error"] = mCommon.TranslateText("SIM not applicable to the connection");
      failedList.Add(fe);
      goto lbl_cont;
     }

     if (sourcehsSimCC != null)
     {
      if (awh.dtConnectionComponent.Select("ProductTypeID=5 and TrackableInfo='" + fe["SimCard"].ToString().Replace("'", "''") + "'").Length > 0)
      {
       drSimConnectionComponent = awh.dtConnectionComponent.Select("ProductTypeID=5 and TrackableInfo='" + fe["SimCard"].ToString().Replace("'", "''") + "'")[0];
      }
      if (drSimConnectionComponent == null || drSimConnectionComponent.Field<int>("TrackableItemID") == 0 ||
         sourcehsSimCC.Field<int>("ProductID") != drSimConnectionComponent.Field<int>("ProductID"))
      {
       if (drSimConnectionComponent == null || drSimConnectionComponent.Field<int>("TrackableItemID") == 0)
        fe["Error"] = mCommon.TranslateText("Invalid SIM trackable mapped");
       if (drSimConnectionComponent != null && sourcehsSimCC.Field<int>("ProductID") != drSimConnectionComponent.Field<int>("ProductID"))
        fe["Error"] = mCommon.TranslateText("Invalid SIM product mapped");

       failedList.Add(fe);
       goto lbl_cont;
      }
      iTargetSimTrackableID = drSimConnectionComponent.Field<int>("TrackableItemID");

      iSourceSimTrackableID = sourcehsSimCC.Field<int>("TrackableItemID");
      strSourceSimTrackable = sourcehsSimCC.Field<string>("TrackableInfo");
      drSourceSimSOItem = awh.dtSaleOrderItem.AsEnumerable().ToList().Find
         (p
         => p.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID") &&
         p.Field<Int16>("ConnectionDefinitionItemID") == 2
        );
      drTargetSimSOItem = awh.dtSaleOrderItem.AsEnumerable().ToList().Find
           (p
           => p.Field<int>("ConnectionID") == drSimConnectionComponent.Field<int>("ConnectionID") &&
           p.Field<Int16>("ConnectionDefinitionItemID") == drSimConnectionComponent.Field<Int16>("ConnectionDefinitionItemID")
           );
      if (drSourceSimSOItem == null || drTargetSimSOItem == null)
      {
       fe["Error"] = mCommon.TranslateText("SIM sale order item not found");
       failedList.Add(fe);
       goto lbl_cont;
      }
     }//end if (sourcehsSimCC != null)

     #endregion
     #region ConnectionDefinition
     // Resolves the imported tariff to an available connection by ConnectionDefinitionItemID. For
     // rows marked Yes, the Tariff text is an item ID: "12 (Building Block)" lowercases, loses its
     // suffix and is trimmed to give 12, and non-numeric text makes Convert.ToInt32 throw. For
     // other rows the ID comes from AvailableTariffs by name. When no tariff matches, ?. yields
     // null, so no row compares equal.
     var sourcehsCD = awh.availConnections.ToList().Find
                 (p
                 => p.Field<int>("ConnectionDefinitionItemID") ==
                 (fe["SelectedToConnect"].Equals("Yes") ? Convert.ToInt32(fe["Tariff"].ToString().ToLower().Replace("(building block)", "").Trim()) :
                 awh.AvailableTariffs.Find(t => t.strName == fe["Tariff"].ToString().Trim() && t.strName == fe["CName"].ToString().Trim())?.iConnctionDefinitionItemID)
                 );
     // Besides failing the row, this sets bInvalidTariffFound on awh, so the condition can still
     // be seen after the run.
     if (sourcehsCD == null)
     {
      fe["Error"] = mCommon.TranslateText("Invalid tariff found");
      awh.bInvalidTariffFound = true;
      failedList.Add(fe);
      goto lbl_cont;
     }
     #region Check InvoicedConnection
     // A tariff change is refused once any component of the connection other than
     // ConnectionComponentID 3 has been invoiced. A component counts as invoiced when its
     // DespatchDetailID is found in both the despatch and the invoice detail tables.
     if (conDetail["TariffNameWithProductCode"].ToString().Trim() != fe["Tariff"].ToString().Trim())
     {

      var _dtInvoicedComponent = awh.dtConnectionComponent.AsEnumerable().Join(awh.dtDespatchDetail.AsEnumerable(), cc => cc.Field<int?>("DespatchDetailID"), dd => dd.Field<int?>("DespatchDetailID"), (cc, dd) => new { cc, dd })
       .Join(awh.dtInvoiceDetail.AsEnumerable(), c => c.dd.Field<int?>("DespatchDetailID"), ii => ii.Field<int?>("DespatchDetailID"), (c, ii) => new { c, ii })
       .Where(s => s.c.cc.Field<int?>("ConnectionID") == fe.Field<int>("ConnectionID") && s.c.cc.Field<int?>("ConnectionComponentID") != 3)
       .Select(s => s.c.cc);

      if (_dtInvoicedComponent != null)
      {
       if (_dtInvoicedComponent.ToList().Count > 0)
       {
        // The message depends on IsEnableSingleInvoiceSetting. Either way,
        // bInvoicedConnectionFound is set.
        if (awh.IsEnableSingleInvoiceSetting)
         fe["Error"] = mCommon.TranslateText("an invoiced connection cannot be changed with a non-invoiced connection");
        else
         fe["Error"] = mCommon.TranslateText("Tariffs cannot be changed");
        failedList.Add(fe);
        awh.bInvoicedConnectionFound = true;
        goto lbl_cont;
       }
      }
     }
     #endregion


     if (conDetail["TariffNameWithProductCode"].ToString().Trim() != fe["Tariff"].ToString().Trim())
     {

      // The same invoice test runs here, but only when the connection is found in dtConnection
      // with a ConnectionStatus other than 3.
      var dtConnection = awh.dtConnection.AsEnumerable().Where(p => p.Field<int>("ConnectionID") == fe.Field<int>("ConnectionID") && p.Field<Int16>("ConnectionStatus") != 3);

      if (dtConnection != null)
      {
       if (dtConnection.ToList().Count > 0)
       {

        var _dtInvoicedComponent = awh.dtConnectionComponent.AsEnumerable().Join(awh.dtDespatchDetail.AsEnumerable(), cc => cc.Field<int?>("DespatchDetailID"), dd => dd.Field<int?>("DespatchDetailID"), (cc, dd) => new { cc, dd })
          .Join(awh.dtInvoiceDetail.AsEnumerable(), c => c.dd.Field<int?>("DespatchDetailID"), ii => ii.Field<int?>("DespatchDetailID"), (c, ii) => new { c, ii })
          .Where(s => s.c.cc.Field<int?>("ConnectionID") == fe.Field<int>("ConnectionID") && s.c.cc.Field<int?>("ConnectionComponentID") != 3)
          .Select(s => s.c.cc);

        if (_dtInvoicedComponent != null)
        {
         if (_dtInvoicedComponent.ToList().Count > 0)
         {
          if (awh.IsEnableSingleInvoiceSetting)
           fe["Error"] = mCommon.TranslateText("an invoiced connection cannot be changed with a non-invoiced connection");
          else
           fe["Error"] = mCommon.TranslateText("Tariffs cannot be changed");
          failedList.Add(fe);
          awh.bInvoicedConnectionFound = true;
          goto lbl_cont;
         }
        }
       }
      }
     }
     #endregion
     #region ConnectionComponentReplacement
     // Exchanges trackables between the two handset components and their sale-order items, so
     // neither trackable is left on two connections. Example: this connection holds X with ID 10,
     // and the import names Y with ID 20, held by another connection. Afterwards this connection
     // and its item have 20 and Y, and the other has 10 and X. The new TrackableInfo comes from
     // the import cell, and the old one from strSourceHandsetTrackable.
     if (sourcehsCC != null && iTargetHandsetTrackableID != iSourceHandsetTrackableID)
     {
      sourcehsCC["TrackableItemID"] = iTargetHandsetTrackableID;
      sourcehsCC["TrackableInfo"] = fe["Handset"];

      drConnectionComponent["TrackableItemID"] = iSourceHandsetTrackableID;
      drConnectionComponent["TrackableInfo"] = strSourceHandsetTrackable;

      drTargetSOItem["TrackableItemID"] = iTargetHandsetTrackableID;
      drTargetSOItem["TrackableInfo"] = fe["Handset"];

      drSourceSOItem["TrackableItemID"] = iSourceHandsetTrackableID;
      drSourceSOItem["TrackableInfo"] = strSourceHandsetTrackable;
     }

     // Makes the same exchange for the SIM slot, independently of whether the handset was swapped.
     if (sourcehsSimCC != null && iTargetSimTrackableID != iSourceSimTrackableID)
     {
      sourcehsSimCC["TrackableItemID"] = iTargetSimTrackableID;
      sourcehsSimCC["TrackableInfo"] = fe["SimCard"];

      drSimConnectionComponent["TrackableItemID"] = iSourceSimTrackableID;
      drSimConnectionComponent["TrackableInfo"] = strSourceSimTrackable;

      drTargetSimSOItem["TrackableItemID"] = iTargetSimTrackableID;
      drTargetSimSOItem["TrackableInfo"] = fe["SimCard"];

      drSourceSimSOItem["TrackableItemID"] = iSourceSimTrackableID;
      drSourceSimSOItem["TrackableInfo"] = strSourceSimTrackable;

     }


     // The imported text fields and the updating employee are written onto the connection row
     // before the connect-time checks below run.
     conDetail["PhoneNumber"] = fe["PhoneNumber"];
     conDetail["UserName"] = fe["User"];
     conDetail["PACNumber"] = fe["PackNo"];
     conDetail["Reference"] = fe["AgreementReference"];
     conDetail["AlternativeReference"] = fe["UpgradeReference"];
     conDetail["UpdatedEmployeeID"] = cSession.LogedInEmployeeID;

     // Connect-time checks run only for rows marked Yes. They read the stored dtConnection row for
     // this connection, not the imported cells.
     if (fe["SelectedToConnect"].Equals("Yes"))
     {
      #region CheckTariffScheme

      iConnectionID = fe.Field<int>("ConnectionID");
      drConnectionRw = awh.dtConnection.AsEnumerable().ToList().Find
                 (p
                 => p.Field<int>("ConnectionID") == iConnectionID
                  );

      iConnectionDefinitionID = drConnectionRw.Field<int>("ConnectionDefinitionID");
      drConnectionDefinitionRw = awh.dtConnectionDefinition.AsEnumerable().ToList().Find
                 (p
                 => p.Field<int>("ConnectionDefinitionItemID") == iConnectionDefinitionID
                 );

      // Mobile connections (bNonMobileConnection false) need a non-blank phone number, and a null
      // number counts as blank.
      if (drConnectionDefinitionRw != null && !Convert.ToBoolean(drConnectionDefinitionRw["bNonMobileConnection"]))
      {
       if ((drConnectionRw.Field<string>("PhoneNumber") ?? "").Trim() == "")
       {
        fe["Error"] = mCommon.TranslateText("Please enter the phone number for this connection");
        failedList.Add(fe);
        goto lbl_cont;
       }
      }

      // bCompleteWithoutRefValidated is tri-state: false fails the row without asking, null asks
      // the user, and true passes both checks. The one flag covers both agreement and upgrade
      // references, so one answer applies to every later row of either kind.
      if (drConnectionDefinitionRw != null && Convert.ToBoolean(drConnectionDefinitionRw["bConnectionRefFormatMandatory"]) && drConnectionRw.Field<string>("Reference") == "" && awh.bCompleteWithoutRefValidated == false)
      {
       fe["Error"] = mCommon.TranslateText("Agreement reference is mandatory for this connection");
       failedList.Add(fe);
       goto lbl_cont;
      }

      if (drConnectionDefinitionRw != null && Convert.ToBoolean(drConnectionDefinitionRw["bConnectionRefFormatMandatory"]) && drConnectionRw.Field<string>("Reference") == "" && awh.bCompleteWithoutRefValidated == null)
      {
       // A yes answer still requires the logged-in employee to hold write permission for
       // eOverrideReferenceScheme. Without it the flag becomes false, and later rows then fail
       // without a prompt. Example: the user agrees on the first missing reference and has the
       // right, so the flag is true and later rows pass unprompted.
       if (mCommon.MsgBoxShow("Agreement reference is mandatory for this connection.Do you wish to override?", "calritro connect", 1))
       {
        var bFound = mCommon.UserRightsValidate(
                (int)eActionID.eOverrideReferenceScheme,
                (int)ePermissionLevelID.Write,
                cSession.LogedInEmployeeID,
                true);
        if (!bFound)
        {
         fe["Error"] = mCommon.TranslateText("Agreement reference is mandatory for this connection");
         failedList.Add(fe);
         awh.bCompleteWithoutRefValidated = false;
         goto lbl_cont;
        }
        awh.bCompleteWithoutRefValidated = true;
       }
       else
       {
        fe["Error"] = mCommon.TranslateText("Agreement reference is mandatory for this connection");
        failedList.Add(fe);
        awh.bCompleteWithoutRefValidated = false;
        goto lbl_cont;
       }
      }

      // Upgrade references follow the same pattern, using bAlternateRefFormatMandatory, the
      // AlternativeReference column and the shared flag.
      if (drConnectionDefinitionRw != null && Convert.ToBoolean(drConnectionDefinitionRw["bAlternateRefFormatMandatory"]) && drConnectionRw.Field<string>("AlternativeReference") == "" && awh.bCompleteWithoutRefValidated == false)
      {
       fe["Error"] = mCommon.TranslateText("Upgrade reference is mandatory for this connection");
       failedList.Add(fe);
       goto lbl_cont;
      }


      if (drConnectionDefinitionRw != null && Convert.ToBoolean(drConnectionDefinitionRw["bAlternateRefFormatMandatory"]) && drConnectionRw.Field<string>("AlternativeReference") == "" && awh.bCompleteWithoutRefValidated == null)
      {
       if (mCommon.MsgBoxShow("Upgrade reference is mandatory for this connection.Do you wish to override?", "calritro connect", 1))
       {
        var bFound = mCommon.UserRightsValidate(
                (int)eActionID.eOverrideReferenceScheme,
                (int)ePermissionLevelID.Write,
                cSession.LogedInEmployeeID,
                true);
        if (!bFound)
        {
         fe["Error"] = mCommon.TranslateText("Upgrade reference is mandatory for this connection");
         failedList.Add(fe);
         awh.bCompleteWithoutRefValidated = false;
         goto lbl_cont;
        }
        awh.bCompleteWithoutRefValidated = true;
       }
       else
       {
        fe["Error"] = mCommon.TranslateText("Upgrade reference is mandatory for this connection");
        failedList.Add(fe);
        awh.bCompleteWithoutRefValidated = false;
        goto lbl_cont;
       }
      }



      // PAC checks apply only when ExistingPhoneNumberForPort is set.
      // bPacNumberNotAvailableButConnect follows the same false, null and true pattern as the
      // reference flag.
      if (drConnectionDefinitionRw != null && drConnectionRw["ExistingPhoneNumberForPort"] != System.DBNull.Value)
      {
       if (drConnectionRw.Field<string>("PACNumber") == "" && awh.bPacNumberNotAvailableButConnect == false)
       {
        fe["Error"] = mCommon.TranslateText("PAC number is not available");
        failedList.Add(fe);
        goto lbl_cont;
       }
       if (drConnectionRw.Field<string>("PACNumber") == "" && awh.bPacNumberNotAvailableButConnect == null)
       {
        if (!mCommon.MsgBoxYesNo("PAC number is not available.", true, 1, "Do you want to import?","calritro connect"))
        {
         fe["Error"] = mCommon.TranslateText("PAC number is not available");
         failedList.Add(fe);
         awh.bPacNumberNotAvailableButConnect = false;
         goto lbl_cont;
        }
        awh.bPacNumberNotAvailableButConnect = true;
       }
       else
       {
        // Runs when a PAC number is present, or when it is empty and the flag is already true. A
        // row that has just answered the prompt skips the expiry test. A PAC counts as expired
        // only when its date is before today, so a date equal to today passes.
        if (drConnectionDefinitionRw != null && drConnectionRw["PACExpiryDate"] != System.DBNull.Value && Convert.ToDateTime(drConnectionRw["PACExpiryDate"]) < DateTime.Now.Date && awh.bPacNumberExpairedButConnect == false)
        {
         fe["Error"] = mCommon.TranslateText("PAC number is expired");
         failedList.Add(fe);
         goto lbl_cont;
        }
        if (drConnectionDefinitionRw != null && drConnectionRw["PACExpiryDate"] != System.DBNull.Value && Convert.ToDateTime(drConnectionRw["PACExpiryDate"]) < DateTime.Now.Date && awh.bPacNumberExpairedButConnect == null)
        {
         if (!mCommon.MsgBoxYesNo("PAC number is expired.", true, 1, "Do you want to connect?","calritro connect"))
         {
          fe["Error"] = mCommon.TranslateText("PAC number is expired");
          failedList.Add(fe);
          awh.bPacNumberExpairedButConnect = false;
          goto lbl_cont;
         }
         awh.bPacNumberExpairedButConnect = true;
        }
       }
      }

      // Reached only when every connect-time check passed or was overridden.
      conDetail["ConnectionStatus"] = "Selectedtoconnect";
     }

     conDetail["IsSucceed"] = true;

     // saveList receives the availConnections row, not the import row. The swapped component and
     // sale-order rows were changed in place in their own tables.
     saveList.Add(conDetail);
     #endregion
     #endregion
    }
    else
    {
     // Rows with no available connection get this message and still advance the progress counter.
     fe["Error"] = mCommon.TranslateText("Connection has already been selected to connect/connected");
     failedList.Add(fe);
     goto lbl_cont;
    }//end if (conDetail != null)
   lbl_cont:
    iConnectionsImported++;
    // Gives a truncated integer percentage of the rows handled so far: 3 of 8 gives 300 / 8 = 37.
    awi.SetProgress(iConnectionsImported * 100 / iNumberOfConnections);
   }
  }
  }
}
