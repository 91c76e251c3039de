' Records the stock effects of despatching one product, working only on in-memory DataTables
' passed in by the caller. UpdateInventory takes a signed quantity and looks up the product's
' despatch detail row. For tangible products it adds the quantity to a reserved-quantity change
' row, then spreads it over the product's inventory rows at the location, and optionally over
' container rows. Each move is recorded as a pending change row and as an audit entry through
' InventoryAuditAdd, which merges entries with identical keys so that repeated calls add up their
' quantities. Exceptions in either function are shown in a message box rather than passed to the
' caller.
Option Compare Text

Imports System.Data.SqlClient
Imports calritro.entity
Imports calritro.cardtransaction
Imports calritro.rules
Imports calritro.dataaccess
Imports calritro.enums
Imports Calritro.View.Enums
Imports Calritro.View.Common

Imports Calritro.View.Presenter.Selector.Search
Imports Calritro.View.Presenter

Imports System.IO.Ports


Partial Public Class frmDespatchNSimple
    Inherits callarel.frmBase

    ''' <summary>
    ''' A negative Quantity takes stock out and a positive one puts it back. The default ContainerID
    ''' of -99 skips container handling, because that block only runs for -1 or above. The function
    ''' returns False for a zero quantity, when no despatch detail is found, or after a caught
    ''' exception, since the result is only set to True at the end.
    ''' </summary>
    Public Shared Function UpdateInventory(ByVal Location As Integer, ByVal Quantity As Integer, ByVal Product As Integer, ByVal TrackableItemID As Integer, ByVal StockSiteID As Integer, ByVal SaleID As Integer, ByRef dtInventoryNew As DataTable, ByRef dtInventory As DataTable, ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable, ByRef dtDespatchDetail As DataTable, Optional ByVal ContainerID As Integer = -99, Optional ByRef dtInventoryContainer As DataTable = Nothing, Optional ByVal dtInventoryContainernew As DataTable = Nothing) As Boolean

        Try

            ' FullFill and ContainerFullFill are set in every loop branch that goes on to use
            ' them, so their values never carry over from an earlier row.
            Dim FullFill As Boolean
            Dim ContainerFullFill As Boolean
            Dim ContainerQty As Integer

            'don't process anything if the quantity is 0 plus this will throw and error further down as it is being appended to the balance
            If Quantity = 0 Then
                UpdateInventory = False
                Exit Function
            End If

            ' Only the first matching despatch detail row is used, for its intangible and
            ' connectable flags.
            Dim drDespatchDetail() As DataRow = FindDespatchDetail(Product, 0, dtDespatchDetail, 0)
            If drDespatchDetail.Length = 0 Then
                UpdateInventory = False
                Exit Function
            End If

            ' Both intangible branches are empty, so intangible products skip all inventory and
            ' audit work and still return True; only tangible products reach the Else.
            If CBool(drDespatchDetail(0)("bIntangible")) AndAlso Not CBool(drDespatchDetail(0)("bIsConnectable")) Then
            ElseIf CBool(drDespatchDetail(0)("bIntangible")) AndAlso CBool(drDespatchDetail(0)("bIsConnectable")) Then
            Else
                ' This lookup passes -1 as the location, unlike the per-location lookup below. Its
                ' row carries the reserved quantity, and its LocationID is left unset when a new
                ' row is created.
                Dim drInvNewDetail() As DataRow = FindInventoryNew(Product, dtInventoryNew, -1)

                If drInvNewDetail.Length = 0 Then
                    'Not present so create a new row
                    Dim drNew As DataRow
                    drNew = dtInventoryNew.NewRow
                    drNew("SiteID") = StockSiteID
                    drNew("ProductID") = Product
                    drNew("QtyReserved") = Quantity
                    drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                    dtInventoryNew.Rows.Add(drNew)
                Else
                    ' Repeated calls for the same product add up on one reserved row instead of
                    ' creating more rows.
                    drInvNewDetail(0)("QtyReserved") += Quantity
                    drInvNewDetail(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                End If

                ' A location of 0 is stored as a null OriginalLocationID, and old and new status
                ' are both 2. The sale is recorded as object type 6.
                InventoryAuditAdd(Product, 0, Quantity, 6, SaleID, 2, 2, dtInventoryAudit, dtInventoryAuditDetail, 0, -1)

                Dim drInventoryDetail() As DataRow = FindInventory(Product, dtInventory, Location)
                ' WorkingQuantity holds what is still left to apply. It moves toward zero as each
                ' inventory row absorbs part of it.
                Dim WorkingQuantity As Integer = Quantity
                Dim LocationQty As Integer = 0
                For Each drInventory As DataRow In drInventoryDetail
                    ' For removals, rows with no positive stock are skipped, and each row gives up
                    ' at most what it holds. Example: Quantity -5 over rows holding 3 and 4 gives
                    ' -3 from the first row, leaving -2, then -2 from the second. Anything still
                    ' left after the last row is not applied anywhere.
                    If WorkingQuantity < 0 Then
                        If drInventory("QtyInStock") <= 0 Then
                            FullFill = False
                        Else
                            FullFill = True
                            If drInventory("QtyInStock") >= Math.Abs(WorkingQuantity) Then
                                LocationQty = WorkingQuantity
                                WorkingQuantity = 0
                            Else
                                LocationQty = drInventory("QtyInStock") * -1
                                WorkingQuantity += drInventory("QtyInStock")
                            End If
                        End If
                    ElseIf WorkingQuantity > 0 Then
                        ' An addition is placed whole on the first inventory row found, with
                        ' nothing spread to later rows.
                        FullFill = True
                        LocationQty = WorkingQuantity
                        WorkingQuantity = 0
                    Else
                        ' Once the quantity is used up, the loop stops and later rows are left
                        ' untouched.
                        Exit For
                    End If


                    If FullFill Then
                        ' The loaded inventory row is changed in place, so later finds in the same
                        ' tables see the reduced stock.
                        drInventory("QtyInStock") += LocationQty

                        ' A per-location change row is kept next to the loaded row, so the tables
                        ' hold both the new totals and the net change for each location.
                        Dim drInvNewDetail2() As DataRow = FindInventoryNew(Product, dtInventoryNew, drInventory("LocationID"))

                        If drInvNewDetail2.Length = 0 Then
                            'Not present so create a new row
                            Dim drNew As DataRow
                            drNew = dtInventoryNew.NewRow
                            drNew("SiteID") = StockSiteID
                            drNew("ProductID") = Product
                            drNew("LocationID") = drInventory("LocationID")
                            drNew("QtyInStock") = LocationQty
                            drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                            dtInventoryNew.Rows.Add(drNew)
                        Else
                            drInvNewDetail2(0)("QtyInStock") += LocationQty
                            drInvNewDetail2(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                        End If
                        ' Each location move is audited with the status going from 1 to 3 for
                        ' removals, or from 3 to 1 for additions. TrackableItemID and ContainerID
                        ' are passed through for the detail and container columns.
                        InventoryAuditAdd(Product, drInventory("LocationID"), LocationQty, 6, SaleID, IIf(LocationQty < 0, 1, 3), IIf(LocationQty < 0, 3, 1), dtInventoryAudit, dtInventoryAuditDetail, TrackableItemID, ContainerID)

                        ' LocationContQty reruns the same split as above on this location's
                        ' container rows, using only the amount just applied to the location.
                        If ContainerID >= -1 Then
                            Dim LocationContQty As Integer
                            LocationContQty = LocationQty
                            Dim drInventoryContainerDetail() As DataRow = FindInventoryWithContainer(Product, dtInventoryContainer, drInventory("LocationID"), ContainerID)
                            If drInventoryContainerDetail.Length > 0 Then
                                For Each drInventoryContainer2 As DataRow In drInventoryContainerDetail
                                    If LocationContQty < 0 Then
                                        If drInventoryContainer2("QtyInStock") <= 0 Then
                                            ContainerFullFill = False
                                        Else
                                            ContainerFullFill = True
                                            If drInventoryContainer2("QtyInStock") >= Math.Abs(LocationContQty) Then
                                                ContainerQty = LocationContQty
                                                LocationContQty = 0
                                            Else
                                                ContainerQty = drInventoryContainer2("QtyInStock") * -1
                                                LocationContQty += drInventoryContainer2("QtyInStock")
                                            End If
                                        End If
                                    ElseIf LocationContQty > 0 Then
                                        ContainerFullFill = True
                                        ContainerQty = LocationContQty
                                        LocationContQty = 0
                                    Else
                                        Exit For
                                    End If


                                    If ContainerFullFill Then
                                        drInventoryContainer2("QtyInStock") += ContainerQty

                                        ' A null ContainerID on the source row is looked up as 0
                                        ' in the container change table.
                                        Dim drInventoryContainerNewDetail() As DataRow = FindInventoryWithContainer(Product, dtInventoryContainernew, drInventory("LocationID"), IIf(drInventoryContainer2("ContainerID") Is DBNull.Value, 0, drInventoryContainer2("ContainerID")))
                                        If drInventoryContainerNewDetail.Length = 0 Then
                                            'Not present so create a new row
                                            Dim drNew As DataRow
                                            drNew = dtInventoryContainernew.NewRow
                                            drNew("SiteID") = StockSiteID
                                            drNew("ProductID") = Product
                                            drNew("LocationID") = drInventory("LocationID")
                                            drNew("QtyInStock") = ContainerQty
                                            ' The ContainerID is copied as it stands, so a null
                                            ' source value stays null on the new change row.
                                            drNew("ContainerID") = drInventoryContainer2("ContainerID")
                                            drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                            drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                                            dtInventoryContainernew.Rows.Add(drNew)
                                        Else
                                            drInventoryContainerNewDetail(0)("QtyInStock") += ContainerQty
                                            ' On an existing change row, CreatedEmployeeID is
                                            ' overwritten along with UpdatedEmployeeID.
                                            drInventoryContainerNewDetail(0)("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                            drInventoryContainerNewDetail(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                                        End If
                                    End If
                                Next

                            End If

                        End If

                    End If
                Next
            End If

            UpdateInventory = True

        Catch ex As Exception
            ' The error is only displayed, and the tables may already be partly updated when it
            ' happens.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Finds an existing audit row with the same site, location, product, object, statuses and
    ''' container, or starts a new one, and adds LocationQty to its Quantity.
    ''' </summary>
    Public Shared Function InventoryAuditAdd(ByVal ProductID As Integer, ByVal LocationID As Integer, ByVal LocationQty As Integer, ByVal ObjectTypeID As Integer, ByVal ObjectID As Integer, ByVal OldStatusID As Integer, ByVal NewStatusID As Integer, ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ContainerID As Integer = -1) As Boolean

        Try


            Dim drInventoryAudit As DataRow
            Dim drInventoryAuditDetail As DataRow
            Dim drInventoryAuditNew() As DataRow

            ' The isnull terms let null columns match as 0, which fits how LocationID 0 and a
            ' ContainerID of 0 or below are stored as null further down. Example: LocationID 0
            ' with ContainerID -1 filters on isnull(OriginalLocationID,0) = 0 and
            ' isnull(OriginalContainerID,0) = 0.
            drInventoryAuditNew = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(LocationID = 0, 0, LocationID) & " and ProductID = " & ProductID & " and ObjectTypeID = " & ObjectTypeID & " and ObjectID = " & ObjectID & " and isnull(OldStatusID,0) = " & IIf(OldStatusID = 0, 0, OldStatusID) & " and isnull(OriginalContainerID,0) = " & IIf(ContainerID <= 0, 0, ContainerID) & " and NewStatusID = " & NewStatusID)

            If Not drInventoryAuditNew Is Nothing AndAlso drInventoryAuditNew.Length > 0 Then
                drInventoryAudit = drInventoryAuditNew(0)
            Else
                drInventoryAudit = dtInventoryAudit.NewRow
            End If

            ' All key fields are rewritten even on a matched row. Their values equal the filter
            ' values, while EventDate and EmployeeID are refreshed to the latest call.
            drInventoryAudit("OriginalSiteID") = cSession.LogedInSiteID
            drInventoryAudit("OriginalLocationID") = IIf(LocationID = 0, DBNull.Value, LocationID)
            drInventoryAudit("ProductID") = ProductID
            drInventoryAudit("ObjectTypeID") = ObjectTypeID
            drInventoryAudit("ObjectID") = ObjectID
            drInventoryAudit("OldStatusID") = IIf(OldStatusID = 0, DBNull.Value, OldStatusID)
            drInventoryAudit("NewStatusID") = NewStatusID
            drInventoryAudit("EventDate") = Date.Now
            drInventoryAudit("EmployeeID") = cSession.LogedInEmployeeID
            ' The container is stored only when positive, which keeps it consistent with the
            ' filter's mapping of 0 or below to null.
            drInventoryAudit("OriginalContainerID") = IIf(ContainerID > 0, ContainerID, DBNull.Value)
            drInventoryAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID

            If Not drInventoryAuditNew Is Nothing AndAlso drInventoryAuditNew.Length > 0 Then
                ' Matched rows accumulate. Example: calls with -3 and then -2 under the same keys
                ' leave one row with Quantity -5.
                drInventoryAudit("Quantity") += LocationQty
            Else
                drInventoryAudit("Quantity") = LocationQty
            End If

            ' A new row is added only when nothing matched, so a reused row is never added to the
            ' table a second time.
            If drInventoryAuditNew Is Nothing OrElse drInventoryAuditNew.Length <= 0 Then
                dtInventoryAudit.Rows.Add(drInventoryAudit)
            End If

            ' A detail row is written on every call with a trackable item, even when the audit row
            ' was reused. It takes InventoryAuditID from the audit row after that row is already
            ' in the table.
            If Not TrackableItemID = 0 Then
                drInventoryAuditDetail = dtInventoryAuditDetail.NewRow
                drInventoryAuditDetail("InventoryAuditID") = drInventoryAudit("InventoryAuditID")
                drInventoryAuditDetail("TrackableItemID") = TrackableItemID
                dtInventoryAuditDetail.Rows.Add(drInventoryAuditDetail)
            End If

        Catch ex As Exception
            ' Errors are shown and not rethrown, so the caller carries on whether or not the audit
            ' row was written.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function


End Class
