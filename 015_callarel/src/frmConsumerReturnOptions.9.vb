' Three helpers on the consumer-return form. Two shared methods stage inventory audit and
' container rows in DataTables that the caller supplies: each looks for an existing row with the
' same key values and adds the new quantities to it, and creates a row only when none matches. The
' third method works out a restocking fee from an invoice item row. Each method catches its own
' exceptions and shows them in a message box instead of passing them to the caller.
Option Compare Text
Imports salestar.Utility
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
Imports Salestar.Reports
Imports calritro.cardtransaction

Partial Public Class frmConsumerReturnOptions : Inherits frmBase

    ''' <summary>
    ''' The match key is the logged-in site, location, product, object type and ID, old status and
    ''' new status. Zero location or old status is stored as DBNull and matched through
    ''' isnull(...,0). Example: two calls with the same keys and quantities 2 and 3 leave one row
    ''' with Quantity 5.
    ''' </summary>
    Public Shared Function InventoryAuditAdd(ByVal ProductID As Integer, ByVal LocationID As Integer, ByVal LocationQty As Integer, _
                                             ByVal ObjectTypeID As Integer, ByVal ObjectID As Integer, ByVal OldStatusID As Integer, _
                                             ByVal NewStatusID As Integer, ByRef dtInventoryAudit As DataTable, _
                                             ByRef dtInventoryAuditDetail As DataTable, Optional ByVal TrackableItemID As Integer = 0, _
                                             Optional ByVal iSelectedContainerID As Integer = 0, Optional ByVal bBinBulkShown As Boolean = False) As Boolean
        Try
            Dim drlist() As DataRow
            Dim drInventoryAudit As DataRow
            Dim drInventoryAuditDetail As DataRow
            ' With bBinBulkShown the destination container joins the key, so one product sent to
            ' two containers yields two rows. A container ID of zero or less matches a null or
            ' zero container.
            If bBinBulkShown Then
                drlist = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(LocationID = 0, 0, LocationID) & " and ProductID = " & ProductID & " and ObjectTypeID = " & ObjectTypeID & " and ObjectID = " & ObjectID & " and isnull(OldStatusID,0) = " & IIf(OldStatusID = 0, 0, OldStatusID) & " and isnull(DestinationContainerID,0) = " & IIf(iSelectedContainerID <= 0, 0, iSelectedContainerID) & " and NewStatusID = " & NewStatusID)
            Else
                drlist = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(LocationID = 0, 0, LocationID) & " and ProductID = " & ProductID & " and ObjectTypeID = " & ObjectTypeID & " and ObjectID = " & ObjectID & " and isnull(OldStatusID,0) = " & IIf(OldStatusID = 0, 0, OldStatusID) & " and NewStatusID = " & NewStatusID)
            End If
            If (Not drlist Is Nothing AndAlso drlist.Length > 0) Then
                drInventoryAudit = drlist(0)
            Else
                drInventoryAudit = dtInventoryAudit.NewRow()
            End If

            ' On a matched row the key columns are rewritten with the same values, while EventDate
            ' and both employee columns are refreshed on every call.
            drInventoryAudit("OriginalSiteID") = cSession.LogedInSiteID
            drInventoryAudit("OriginalLocationID") = IIf(LocationID = 0, DBNull.Value, LocationID)
            drInventoryAudit("ProductID") = ProductID
            drInventoryAudit("ObjectTypeID") = ObjectTypeID
            drInventoryAudit("ObjectID") = ObjectID
            drInventoryAudit("OldStatusID") = IIf(OldStatusID = 0, DBNull.Value, OldStatusID)
            drInventoryAudit("NewStatusID") = NewStatusID
            drInventoryAudit("EventDate") = DateTime.Now
            drInventoryAudit("EmployeeID") = cSession.LogedInEmployeeID
            drInventoryAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID
            If bBinBulkShown Then
                drInventoryAudit("DestinationContainerID") = iSelectedContainerID
            End If
            If (Not drlist Is Nothing AndAlso drlist.Length > 0) Then
                drInventoryAudit("Quantity") += LocationQty
            Else
                drInventoryAudit("Quantity") = LocationQty
            End If
            If (drlist Is Nothing OrElse drlist.Length <= 0) Then
                dtInventoryAudit.Rows.Add(drInventoryAudit)
            End If
            ' A detail row is added on every call that passes a non-zero TrackableItemID, even
            ' when the audit row was merged. It copies the InventoryAuditID that the audit row
            ' holds after being added to the table.
            If Not TrackableItemID = 0 Then
                drInventoryAuditDetail = dtInventoryAuditDetail.NewRow()
                drInventoryAuditDetail("InventoryAuditID") = drInventoryAudit("InventoryAuditID")
                drInventoryAuditDetail("TrackableItemID") = TrackableItemID
                dtInventoryAuditDetail.Rows.Add(drInventoryAuditDetail)
            End If

        Catch ex As Exception
            ' The error is only displayed, so rows already added or changed in the caller's tables
            ' before the failure stay in place.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Merging only happens for a non-zero InventoryID. New inventory (ID 0) always gets a fresh
    ''' row with a null InventoryID, so repeated calls for it are never combined.
    ''' iSelectedContainerID is only read here.
    ''' </summary>
    Public Shared Function InventoryContainerAdd(ByVal ProductID As Integer, ByVal SiteID As Integer, ByVal LocationID As Integer, ByVal QtyInStock As Integer, _
                                                   ByVal QtyReturnPool As Integer, ByVal InventoryID As Integer, ByRef dtInventoryContainer As DataTable, ByRef iSelectedContainerID As Integer) As Boolean
        Try
            Dim drlist() As DataRow
            Dim drInventoryContainer As DataRow
            If Not InventoryID = 0 Then
                drlist = dtInventoryContainer.Select("InventoryID=" & InventoryID & " and ContainerID=" & iSelectedContainerID)
                ' For a match, both quantities are added to the first matching row and no new row
                ' is created.
                If drlist.Length > 0 Then
                    drlist(0)("QtyInStock") += QtyInStock
                    drlist(0)("QtyReturnPool") += QtyReturnPool
                    Exit Function
                End If
            End If

            ' A new row records the logged-in employee as both creator and updater. A LocationID
            ' of zero is stored as DBNull.
            drInventoryContainer = dtInventoryContainer.NewRow()
            drInventoryContainer("InventoryID") = IIf(InventoryID = 0, DBNull.Value, InventoryID)
            drInventoryContainer("ContainerID") = iSelectedContainerID
            drInventoryContainer("QtyInStock") = QtyInStock
            drInventoryContainer("QtyReturnPool") = QtyReturnPool
            drInventoryContainer("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drInventoryContainer("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drInventoryContainer("SiteID") = SiteID
            drInventoryContainer("ProductID") = ProductID
            drInventoryContainer("LocationID") = IIf(LocationID = 0, DBNull.Value, LocationID)

            dtInventoryContainer.Rows.Add(drInventoryContainer)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' The fee is a percentage of the price including tax: (SellingPrice + TotalTax) ×
    ''' RestockingFeeRate / 100. Any non-numeric or null field counts as 0. Example: price 100, tax
    ''' 8 and rate 15 give 108 × 15 / 100 = 16.2.
    ''' </summary>
    Private Function CalculateRestockingFee(ByVal drInvoiceItem As DataRow) As Decimal
        Try
            Dim success As Decimal = 0
            Dim sellingprice As Decimal = 0
            Dim restokingfee As Decimal = 0
            Dim Salestax As Decimal = 0

            If IsNumeric(drInvoiceItem("SellingPrice")) Then
                sellingprice = drInvoiceItem("SellingPrice")
            End If

            If IsNumeric(drInvoiceItem("TotalTax")) Then
                Salestax = drInvoiceItem("TotalTax")
            End If

            If IsNumeric(drInvoiceItem("RestockingFeeRate")) Then
                restokingfee = drInvoiceItem("RestockingFeeRate")
            End If

            sellingprice = sellingprice + Salestax
            success = (sellingprice * restokingfee) / 100
            Return success

        Catch ex As Exception
            ' After the message the function ends without a Return, so the caller receives the
            ' Decimal default of 0.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
