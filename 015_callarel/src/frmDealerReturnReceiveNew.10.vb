' Builds the pending in-memory rows that record dealer-returned stock being received, and supports
' the receive form's container combos, printer check, data loading and quantity checks.
' SetInventoryData adds a tblInventory row and reports back through its ByRef argument whether the
' stock went to the return pool (status 6) or into stock (status 1). When bShowBinBulk is set, it
' also adds a container row through SetInventoryContainerData. SetInventoryAuditData then merges
' movements into tblInventoryAudit by matching key. All of these share the form-level datasets
' dsInventory, dsLocation and dtInventoryContainer, and take site and employee IDs from cSession.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

#Region "Declarations"


    ''' <summary>
    ''' Appends one row to the container table passed in. A zero InventoryID or LocationID is stored
    ''' as DBNull. The quantity lands in QtyInStock for status 1 and in QtyReturnPool for status 6;
    ''' for any other status neither column is set. Errors are shown in a message box and not
    ''' rethrown.
    ''' </summary>
    Private Function SetInventoryContainerData(ByVal ProductID As Integer, ByVal SiteID As Integer, ByVal LocationID As Integer, ByVal iItemStatusID As Integer, ByVal Qty As Integer, ByVal InventoryID As Integer, _
                                                ByRef dtInventoryContainer As DataTable, ByRef iSelectedContainerID As Integer) As Boolean

        Try
            Dim drInventory As DataRow
            drInventory = dtInventoryContainer.NewRow()
            drInventory("InventoryID") = IIf(InventoryID = 0, System.DBNull.Value, InventoryID)
            drInventory("ContainerID") = iSelectedContainerID

            ' Statuses 1 and 6 are the two values SetInventoryData hands back, so these two
            ' branches cover what that caller passes.
            If iItemStatusID = 1 Then
                drInventory("QtyInStock") = Qty
            End If
            If iItemStatusID = 6 Then
                drInventory("QtyReturnPool") = Qty
            End If
            drInventory("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drInventory("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drInventory("SiteID") = SiteID
            drInventory("ProductID") = ProductID
            drInventory("LocationID") = IIf(LocationID = 0, System.DBNull.Value, LocationID)
            dtInventoryContainer.Rows.Add(drInventory)

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Sets the stock movement for adding stock to the database
    ''' </summary>
    ''' <param name="iProductID"></param>
    ''' <param name="iLocationID"></param>
    ''' <param name="iLocationQty"></param>
    ''' <param name="iObjectTypeID"></param>
    ''' <param name="iObjectID"></param>
    ''' <param name="iOldStatusID"></param>
    ''' <param name="iNewStatusID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetInventoryAuditData(ByVal iProductID As Integer, _
                                            ByVal iLocationID As Integer, _
                                            ByVal iLocationQty As Integer, _
                                            ByVal iObjectTypeID As Integer, _
                                            ByVal iObjectID As Integer, _
                                            ByVal iOldStatusID As Integer, _
                                            ByVal iNewStatusID As Integer, _
                                            Optional ByVal iTrackableItemID As Integer = 0, Optional ByVal iContainerID As Integer = 0) As Boolean
        ' Keeps one audit row per movement key, so repeated calls add up instead of duplicating.
        ' For example, two calls for product 5 at location 3 with quantities 2 and 4 and the same
        ' object and statuses leave one row with Quantity 6. Errors go to a message box.
        Try
            Dim drAudit As DataRow, drAuditDetail As DataRow
            Dim drsFound() As DataRow

            ' The destination container is part of the match key only in bin/bulk mode.
            ' isnull(...,0) lets a stored DBNull match a zero argument, and a zero or negative
            ' container ID is matched as 0.
            If bShowBinBulk Then
                drsFound = dsInventory.Tables("tblInventoryAudit").Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(iLocationID = 0, 0, iLocationID) & " and ProductID = " & iProductID & " and ObjectTypeID = " & iObjectTypeID & " and ObjectID = " & iObjectID & " and isnull(OldStatusID,0) = " & IIf(iOldStatusID = 0, 0, iOldStatusID) & " and isnull(DestinationContainerID,0) = " & IIf(iContainerID <= 0, 0, iContainerID) & " and NewStatusID = " & iNewStatusID)
            Else
                drsFound = dsInventory.Tables("tblInventoryAudit").Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(iLocationID = 0, 0, iLocationID) & " and ProductID = " & iProductID & " and ObjectTypeID = " & iObjectTypeID & " and ObjectID = " & iObjectID & " and isnull(OldStatusID,0) = " & IIf(iOldStatusID = 0, 0, iOldStatusID) & " and NewStatusID = " & iNewStatusID)
            End If

            If Not drsFound Is Nothing AndAlso drsFound.Length > 0 Then
                drAudit = drsFound(0)
            Else
                ' The new row is not attached to the table here; it is added further down, only
                ' when no match was found.
                drAudit = dsInventory.Tables("tblInventoryAudit").NewRow()
            End If

            drAudit("OriginalSiteID") = cSession.LogedInSiteID
            drAudit("OriginalLocationID") = IIf(iLocationID = 0, System.DBNull.Value, iLocationID)
            drAudit("ProductID") = iProductID
            drAudit("ObjectTypeID") = iObjectTypeID
            drAudit("ObjectID") = iObjectID
            drAudit("OldStatusID") = IIf(iOldStatusID = 0, System.DBNull.Value, iOldStatusID)
            drAudit("NewStatusID") = iNewStatusID
            ' On a merged row, the event date and employee IDs are overwritten with those of the
            ' latest call.
            drAudit("EventDate") = Date.Now
            drAudit("EmployeeID") = cSession.LogedInEmployeeID
            drAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID

            If bShowBinBulk Then
                ' The container ID is stored as given, while the match filter above treats
                ' negative values as 0.
                drAudit("DestinationContainerID") = iContainerID
            End If

            ' A found row accumulates the quantity; a new row starts with it.
            If Not drsFound Is Nothing AndAlso drsFound.Length > 0 Then
                drAudit("Quantity") += iLocationQty
            Else
                drAudit("Quantity") = iLocationQty
            End If

            If drsFound Is Nothing OrElse drsFound.Length <= 0 Then
                dsInventory.Tables("tblInventoryAudit").Rows.Add(drAudit)
            End If

            ' A detail row is added for each trackable item passed. It copies whatever
            ' InventoryAuditID the audit row holds at this point, so on a merge it links to the
            ' existing row.
            If iTrackableItemID <> 0 Then
                drAuditDetail = dsInventory.Tables("tblInventoryAuditDetail").NewRow()
                drAuditDetail("InventoryAuditID") = drAudit("InventoryAuditID")
                drAuditDetail("TrackableItemID") = iTrackableItemID
                dsInventory.Tables("tblInventoryAuditDetail").Rows.Add(drAuditDetail)
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Always adds a new tblInventory row for the logged-in site, without merging with existing
    ''' rows. The status chosen here is returned through iNewStatusID so the caller can pass it on
    ''' to the audit step.
    ''' </summary>
    Private Sub SetInventoryData(ByVal iProductID As Integer, _
                                ByVal iQty As Integer, _
                                ByVal iLocationID As Integer, _
                                ByRef iNewStatusID As Integer, Optional ByVal iContainerID As Integer = 0)
        Try
            Dim drInventory As DataRow, drsFound() As DataRow

            drInventory = dsInventory.Tables("tblInventory").NewRow()
            drInventory("SiteID") = cSession.LogedInSiteID
            drInventory("LocationID") = iLocationID
            drInventory("ProductID") = iProductID

            ' The location counts as the default return location only when dsLocation has it
            ' flagged IsDefaultReturn = 1. If it is not flagged, the stock goes in as normal stock
            ' with status 1.
            drsFound = dsLocation.Tables("tblLocation").Select(" isnull(IsDefaultReturn,0) = 1 and LocationID = " & iLocationID)

            If drsFound.Length > 0 Then
                drInventory("QtyReturnPool") = iQty
                iNewStatusID = 6
            Else
                drInventory("QtyInStock") = iQty
                iNewStatusID = 1
            End If
            drInventory("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drInventory("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dsInventory.Tables("tblInventory").Rows.Add(drInventory)
            If bShowBinBulk Then
                ' Passes the InventoryID that the new row holds after being added, or 0 when it is
                ' DBNull, which the container row then stores as DBNull.
                SetInventoryContainerData(iProductID, cSession.LogedInSiteID, iLocationID, iNewStatusID, iQty, IIf(IsDBNull(drInventory("InventoryID")), 0, drInventory("InventoryID")), dtInventoryContainer, IIf(iContainerID = 0, 0, iContainerID))
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns a view of the first table's rows for the given location together with the rows whose
    ''' LocationID is 0. Returns Nothing when no data is loaded or when any exception occurs,
    ''' without showing a message.
    ''' </summary>
    Private Function LoadBinBulkLocations(ByVal LocationID As Integer) As System.Data.DataView
        Try
            If Not dsBinBulkLocations Is Nothing AndAlso dsBinBulkLocations.Tables.Count > 0 Then
                Dim ds As New DataSet
                ' Merging the selected rows into a new DataSet gives the view its own copy, so
                ' filtering does not touch dsBinBulkLocations.
                ds.Merge(dsBinBulkLocations.Tables(0).Select("LocationID=" & LocationID & " or LocationID=0"))
                Return ds.Tables(0).DefaultView
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Replaces dsPickListData with a fresh copy of the web service result, but only for a saved
    ''' return (DealerReturnID &gt; 0). Otherwise the existing dataset is left untouched.
    ''' </summary>
    Private Sub LoadDealerReturnedTrackables()
        Try
            If DealerReturnID > 0 Then
                dsPickListData = New DataSet
                dsPickListData.Merge(Common.oWS.DealerReturnReceivedItemList(cSession.DealerCode, DealerReturnID))
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the bin and bulk combos to the rows for the given location, plus the rows with
    ''' ContainerID 0. Nothing changes unless the location combo is already bound and both dtBin and
    ''' dtBulk have rows.
    ''' </summary>
    Private Sub BindBinBulkLocations(ByVal LocationID As Integer)

        Try
            If Not IsNothing(cmbLocation.DataSource) Then
                Dim dsBin As New DataSet, dsBulk As New DataSet

                If dtBin IsNot Nothing AndAlso dtBin.Rows.Count > 0 And dtBulk IsNot Nothing AndAlso dtBulk.Rows.Count > 0 Then

                    dsBin.Merge(dtBin.Select("LocationID=" & LocationID & " or ContainerID=0"))
                    dsBulk.Merge(dtBulk.Select("LocationID=" & LocationID & " or ContainerID=0"))

                    'bind bin
                    If Not dsBin Is Nothing AndAlso dsBin.Tables.Count > 0 Then
                        With cmbBinLocation
                            .DisplayMember = "Name"
                            .ValueMember = "ContainerID"
                            .DataSource = dsBin.Tables(0)
                            ' Selecting value 0 picks the ContainerID 0 row, which the filter
                            ' above keeps for every location.
                            .SelectedValue = 0
                        End With
                    End If

                    'bind bulk
                    If Not dsBulk Is Nothing AndAlso dsBulk.Tables.Count > 0 Then
                        With cmbBulkArea
                            .DisplayMember = "Name"
                            .ValueMember = "ContainerID"
                            .DataSource = dsBulk.Tables(0)
                            .SelectedValue = 0
                        End With
                    End If
                End If
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the printing target the session needs is configured: a report printer when
    ''' bIsDirectPrinting is off, a COM port when it is on. If the setting is missing, the user may
    ''' open the system settings dialog, and the value is checked again after it closes. Declining
    ''' the offer or any exception returns False.
    ''' </summary>
    Private Function CheckPrinter() As Boolean
        Try
            CheckPrinter = False
            If cSession.bIsDirectPrinting = False Then
                If (cSession.ReportPrinter Is Nothing) OrElse (cSession.ReportPrinter.Trim = "") Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = MsgBoxResult.Yes Then
                        Dim oSys As New frmSystem
                        oSys.CalritroOwner = Me
                        oSys.StartPosition = FormStartPosition.CenterParent
                        oSys.ShowDialog()
                        oSys.Dispose()
                        ' If ReportPrinter is still Nothing after the dialog, Trim throws and the
                        ' Catch returns False.
                        If cSession.ReportPrinter.Trim = "" Then
                            Exit Function
                        Else
                            CheckPrinter = True
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                End If
            Else
                If (cSession.ComPort Is Nothing) OrElse (cSession.ComPort.Trim = "") Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = MsgBoxResult.Yes Then
                        Dim oSys As New frmSystem
                        oSys.CalritroOwner = Me
                        oSys.StartPosition = FormStartPosition.CenterParent
                        oSys.ShowDialog()
                        oSys.Dispose()
                        ' The settings dialog may have switched direct printing off, so a report
                        ' printer is then required instead of the port.
                        If cSession.bIsDirectPrinting = False AndAlso cSession.ReportPrinter.Trim = "" Then
                            Exit Function
                        End If
                        ' The dialog may have left direct printing on, in which case the COM port
                        ' must now be set. If it was turned off and a report printer exists, the
                        ' check passes.
                        If cSession.bIsDirectPrinting AndAlso cSession.ComPort.Trim = "" Then
                            Exit Function
                        Else
                            CheckPrinter = True
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                End If
            End If
            ' Reached only when the required setting was already present, so no dialog was shown.
            CheckPrinter = True
        Catch ex As Exception
            CheckPrinter = False
        End Try
    End Function

    ''' <summary>
    ''' Lets through digits, backspace (character code 8) and the decimal point, and suppresses any
    ''' other typed key.
    ''' </summary>
    Private Sub textBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or e.KeyChar = ".")
    End Sub

    ''' <summary>
    ''' Fills the form from a loaded dealer return; only ViewEditRecord does any work. A non-blank
    ''' CourierName shows the free-text courier box; otherwise the courier combo is shown and set
    ''' from CourierID, with 0 for DBNull. After binding the detail grid, received quantities and
    ''' grid styling are applied, and the customer currency is preselected when the currency group
    ''' is visible.
    ''' </summary>
    Private Sub AssignDealerReturnData(ByVal DealerReturn As System.Data.DataSet, ByVal State As FormStatus)
        Try
            Select Case State
                Case FormStatus.ViewEditRecord
                    If DealerReturn.Tables("tblDealerReturn") IsNot Nothing AndAlso DealerReturn.Tables("tblDealerReturn").Rows.Count > 0 Then
                        lblGRAnumber.Text = DealerReturn.Tables("tblDealerReturn").Rows(0).Item("Reference").ToString
                        ' The date string is converted implicitly to the picker's DateTime. A
                        ' DBNull date gives an empty string, which fails conversion and ends up in
                        ' the message box.
                        dtpAuthorizationIssued.Value = DealerReturn.Tables("tblDealerReturn").Rows(0).Item("AuthorizationIssuedDate").ToString
                        If DealerReturn.Tables("tblDealerReturn").Rows(0).Item("CourierName").ToString.Trim <> "" Then
                            Me.txtCourier.Text = DealerReturn.Tables(0).Rows(0).Item("CourierName").ToString()
                            txtCourier.Visible = True
                            cmbCourier.Visible = False
                        Else
                            txtCourier.Visible = False
                            cmbCourier.Visible = True
                            cmbCourier.SelectedValue = IIf(IsDBNull(DealerReturn.Tables("tblDealerReturn").Rows(0).Item("CourierID")), 0, DealerReturn.Tables("tblDealerReturn").Rows(0).Item("CourierID").ToString())
                        End If
                        cmbDespatchMethod.SelectedValue = DealerReturn.Tables("tblDealerReturn").Rows(0).Item("DispatchMethodID").ToString
                        Me.dgvDealerReturnReceive.DataSource = DealerReturn.Tables("tblDealerReturnDetail").DefaultView

                    Else

                    End If

                    If DealerReturn.Tables("tblCustomer") IsNot Nothing AndAlso DealerReturn.Tables("tblCustomer").Rows.Count > 0 Then
                        lblDealer.Text = DealerReturn.Tables("tblCustomer").Rows(0).Item("OrganisationName").ToString
                    End If

                    Call SetReceivedProductQty()
                    mCommon.GridStylingSetEditableColorDealerReturn(dgvDealerReturnReceive)

                    If grCurrency.Visible = True Then
                        rdoCurrecyBase.Checked = False
                        rdoCurrecyCustomer.Checked = True
                    End If
                ' A new record needs no loading, so this case does nothing.
                Case FormStatus.AddNewRecord
            End Select
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Classifies a line by comparing magnitudes, so sign is ignored. The results are 0 for nothing
    ''' received, 1 for partial, 2 for complete and -1 for over-received. For example, expected -5
    ''' and received 3 gives 1, and expected 4 and received 6 gives -1. When the expected quantity
    ''' is 0, no branch returns and the Integer default 0 comes back.
    ''' </summary>
    Private Function SetReceiveState(ByVal QtyExpected As Integer, ByVal QtyReceived As Integer) As Integer
        Try
            QtyExpected = Math.Abs(QtyExpected)
            QtyReceived = Math.Abs(QtyReceived)

            If QtyExpected <> 0 Then
                If QtyReceived = 0 Then
                    Return 0
                ElseIf QtyReceived < QtyExpected Then
                    Return 1
                ElseIf QtyReceived = QtyExpected Then
                    Return 2
                Else
                    Return -1
                End If
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

End Class
