' Builds the inventory, container and audit rows for a dealer return in the form's in-memory
' DataTables, and handles the form's Close and Print buttons. InventoryAdd adds one inventory row.
' It puts the quantity in the return pool or in stock, depending on whether the location appears
' in the web service's location list for the site. It returns the matching status through
' iNewStatusID. When bShowBinBulk is set, it also adds a container row through
' InventoryContainerAdd. InventoryAuditAdd merges quantities into one audit row per key, so
' callers can pass in the status from InventoryAdd.
Imports Salestar.SwipMagCard
Imports Calritro.View.UserControls.ucSerialNumber
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports Salestar.PrintReports
Imports CrystalDecisions.CrystalReports.Engine
Imports Salestar.Reports.DealerReturnReceive
Imports CrystalDecisions.Shared
Partial Public Class frmDealerReturnReceive
    Inherits frmBase

#Region "Private Function"
    
    'create the new inventory item
    Private Sub InventoryAdd(ByVal iProductID As Int32, ByVal iQty As Int32, ByVal iLocationID As Int32, ByRef iNewStatusID As Int32, Optional ByVal iContainerID As Int32 = 0)
        Dim drInventory As DataRow = dtInventory.NewRow
        drInventory("SiteID") = cSession.LogedInSiteID
        drInventory("LocationID") = iLocationID
        drInventory("ProductID") = iProductID

        ' The location list is fetched from oWS on every call and is filtered locally by the given
        ' LocationID.
        Dim dsLocations As DataSet = oWS.SiteLocationList(cSession.LogedInSiteID, False, False, True, False, cSession.DealerCode)
        Dim rowLocations() As DataRow = dsLocations.Tables(0).Select("LocationID = " & iLocationID)

        ' A location found in the list gives QtyReturnPool with status 6; any other location gives
        ' QtyInStock with status 1. InventoryContainerAdd checks for these same two status values.
        If rowLocations.Length > 0 Then
            drInventory("QtyReturnPool") = iQty
            iNewStatusID = 6
        Else
            drInventory("QtyInStock") = iQty
            iNewStatusID = 1
        End If
        drInventory("UpdatedEmployeeID") = cSession.LogedInEmployeeID
        drInventory("CreatedEmployeeID") = cSession.LogedInEmployeeID
        dtInventory.Rows.Add(drInventory)
        If bShowBinBulk Then
            ' InventoryID is read after the row is added; if it is still DBNull, 0 is passed, and
            ' InventoryContainerAdd turns 0 back into DBNull.
            InventoryContainerAdd(iProductID, cSession.LogedInSiteID, iLocationID, iNewStatusID, iQty, IIf(IsDBNull(drInventory("InventoryID")), 0, drInventory("InventoryID")), dtInventoryContainer, IIf(iContainerID = 0, 0, iContainerID))
        End If
    End Sub

    'create inventory audit
    Private Function InventoryAuditAdd(ByVal iProductID As Int32, ByVal iLocationID As Int32, ByVal iLocationQty As Int32, ByVal iObjectTypeID As Int32, ByVal iObjectID As Int32, ByVal iOldStatusID As Int32, ByVal iNewStatusID As Int32, Optional ByVal iTrackableItemID As Int32 = 0, Optional ByVal iContainerID As Int32 = 0) As Boolean
        Dim drInventoryAudit As DataRow
        Dim drNewInventoryAudit As DataRow
        Dim drTrackableAudit As DataRow
        Dim drQueryRowInventoryAudit() As DataRow
        If bShowBinBulk Then
            ' The isnull(...,0) terms make rows stored with DBNull match an input of 0. For
            ' example, iLocationID 0 is saved as a null OriginalLocationID, and that row matches
            ' again on the next call. A container ID of zero or less is looked up as 0.
            drQueryRowInventoryAudit = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(iLocationID = 0, 0, iLocationID) & " and ProductID = " & iProductID & " and ObjectTypeID = " & iObjectTypeID & " and ObjectID = " & iObjectID & " and isnull(OldStatusID,0) = " & IIf(iOldStatusID = 0, 0, iOldStatusID) & " and isnull(DestinationContainerID,0) = " & IIf(iContainerID <= 0, 0, iContainerID) & " and NewStatusID = " & iNewStatusID)
        Else
            drQueryRowInventoryAudit = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(iLocationID = 0, 0, iLocationID) & " and ProductID = " & iProductID & " and ObjectTypeID = " & iObjectTypeID & " and ObjectID = " & iObjectID & " and isnull(OldStatusID,0) = " & IIf(iOldStatusID = 0, 0, iOldStatusID) & " and NewStatusID = " & iNewStatusID)
        End If
        ' Reusing the first matching row keeps a single audit row per key instead of one row per
        ' call.
        If Not drQueryRowInventoryAudit Is Nothing AndAlso drQueryRowInventoryAudit.Length > 0 Then
            drNewInventoryAudit = drQueryRowInventoryAudit(0)
        Else
            drNewInventoryAudit = dtInventoryAudit.NewRow
        End If
        drNewInventoryAudit("OriginalSiteID") = cSession.LogedInSiteID
        drNewInventoryAudit("OriginalLocationID") = IIf(iLocationID = 0, DBNull.Value, iLocationID)
        drNewInventoryAudit("ProductID") = iProductID
        drNewInventoryAudit("ObjectTypeID") = iObjectTypeID
        drNewInventoryAudit("ObjectID") = iObjectID
        drNewInventoryAudit("OldStatusID") = IIf(iOldStatusID = 0, DBNull.Value, iOldStatusID)
        drNewInventoryAudit("NewStatusID") = iNewStatusID
        drNewInventoryAudit("EventDate") = Date.Now
        drNewInventoryAudit("EmployeeID") = cSession.LogedInEmployeeID
        drNewInventoryAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID
        ' DestinationContainerID is written only in bin/bulk mode, which is the only mode whose
        ' lookup filters on it.
        If bShowBinBulk Then
            drNewInventoryAudit("DestinationContainerID") = iContainerID
        End If
        If Not drQueryRowInventoryAudit Is Nothing AndAlso drQueryRowInventoryAudit.Length > 0 Then
            ' Quantities accumulate on a reused row. For example, calls with 3 and then 2 for the
            ' same key leave one row with Quantity 5.
            drNewInventoryAudit("Quantity") += iLocationQty
        Else
            drNewInventoryAudit("Quantity") = iLocationQty
        End If
        ' Only a row that was newly created is added; a reused row is already in dtInventoryAudit.
        If drQueryRowInventoryAudit Is Nothing OrElse drQueryRowInventoryAudit.Length <= 0 Then dtInventoryAudit.Rows.Add(drNewInventoryAudit)

        If Not iTrackableItemID = 0 Then
            drTrackableAudit = dtInventoryAuditDetail.NewRow
            ' Each call with a trackable item adds its own detail row linked to the audit row's
            ' InventoryAuditID, even when the audit row itself was reused.
            drTrackableAudit("InventoryAuditID") = drNewInventoryAudit("InventoryAuditID")
            drTrackableAudit("TrackableItemID") = iTrackableItemID
            dtInventoryAuditDetail.Rows.Add(drTrackableAudit)

        End If
    End Function

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    'creates a new row for a product inventory container
    Private Function InventoryContainerAdd(ByVal ProductID As Int32, ByVal SiteID As Int32, ByVal LocationID As Int32, ByVal iItemStatusID As Int32, ByVal Qty As Int32, ByVal InventoryID As Int32, ByRef dtInventoryContainer As DataTable, ByRef iSelectedContainerID As Int32) As Boolean
        Try
            Dim drInventoryContainer As DataRow = dtInventoryContainer.NewRow
            ' An InventoryID of 0 is stored as DBNull, so the container row has no inventory link
            ' until one is assigned.
            drInventoryContainer("InventoryID") = IIf(InventoryID = 0, DBNull.Value, InventoryID)
            drInventoryContainer("ContainerID") = iSelectedContainerID
            ' Only statuses 1 and 6 fill a quantity column; any other status leaves both
            ' QtyInStock and QtyReturnPool unset.
            If iItemStatusID = 1 Then
                drInventoryContainer("QtyInStock") = Qty
            End If
            If iItemStatusID = 6 Then
                drInventoryContainer("QtyReturnPool") = Qty
            End If

            drInventoryContainer("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drInventoryContainer("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drInventoryContainer("SiteID") = SiteID
            drInventoryContainer("ProductID") = ProductID
            drInventoryContainer("LocationID") = IIf(LocationID = 0, DBNull.Value, LocationID)
            dtInventoryContainer.Rows.Add(drInventoryContainer)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
   
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        Try
            ' The report loads only when DealerReturnReciveRef is positive; otherwise the click
            ' does nothing.
            If DealerReturnReciveRef > 0 Then LoadReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region


    
End Class
