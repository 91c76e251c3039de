' Saves a goods-received record from this form, either against a purchase order or as an internal
' transfer receipt, and looks up the logged-in site's default and default-return locations.
' SaveChanges runs IsValidate and then calls SaveInternalGRN or SaveExternalGRN according to
' bIsInternalReceive. Both save paths call SetValues to copy the form's controls into the first
' tblGRN row of mdsGRN and take the changed product rows from mdsReceivableProduct. They send
' these to oWS, replace mdsGRN with the returned dataset, switch to edit mode and redisplay. Every
' method catches its own exceptions and shows them in a message box, so a Boolean function returns
' its default False after a failure. Option Compare Text makes string comparisons in this file
' ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGRNInternal
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns True only when a location flagged isDefaultReturn = 1 exists for the logged-in site,
    ''' and stores its LocationID in iDefaultReturnLocationID. Otherwise it warns the user, leaves
    ''' the field unchanged and returns the default False.
    ''' </summary>
    Public Function CheckDefaultReturnLocation() As Boolean
        Try
            Dim dsLocation As DataSet = oWS.SiteLocationList(LogedInSiteID, True, False, False, False, Calritro.View.Common.cSession.DealerCode)
            Dim foundrows As DataRow()
            ' If several rows are flagged, only the first row Select returns is used.
            foundrows = dsLocation.Tables("tblLocation").Select("isDefaultReturn = 1")
            If foundrows.Length > 0 Then
                iDefaultReturnLocationID = foundrows(0)("LocationID")
                CheckDefaultReturnLocation = True
            Else
                MessageBox.Show("A Default Return Location is not set." & vbNewLine & "You cannot Reject or Over Receive items.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first LocationID flagged isDefault = 1, or -1 after a warning when the site has
    ''' no locations or none is flagged. After a caught exception no Return runs, so the result is
    ''' Integer's default 0, not -1.
    ''' </summary>
    Public Function GetSiteDefaultLocationID() As Integer
        Try
            Dim dsLocation As DataSet = oWS.SiteLocationList(LogedInSiteID, True, False, False, False, Calritro.View.Common.cSession.DealerCode)
            ' The empty table is tested first so it gets its own message, separate from the
            ' no-default case.
            If dsLocation.Tables("tblLocation").Rows.Count <= 0 Then
                MessageBox.Show("Site does not have any locations.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If
            Dim foundrows As DataRow()
            foundrows = dsLocation.Tables("tblLocation").Select("isDefault = 1")
            If foundrows.Length > 0 Then
                Return foundrows(0)("LocationID")
            Else
                MessageBox.Show("Default location is not set.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns False when validation fails or an exception is caught. Otherwise it returns whatever
    ''' the chosen save method returns.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Try
            If IsValidate() Then
                If bIsInternalReceive Then
                    Return SaveInternalGRN()
                Else
                    Return SaveExternalGRN()
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Passes only when lblPO.Tag holds a value and the logged-in site equals ReceivingSite. Each
    ''' failure shows its own message and leaves the result False. Because SaveChanges always calls
    ''' this first, both the internal and the external paths need lblPO.Tag set.
    ''' </summary>
    Private Function IsValidate() As Boolean
        Try
            If lblPO.Tag Is Nothing Then
                MessageBox.Show("Please select a valid Purchase Order.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf LogedInSiteID <> ReceivingSite Then
                MessageBox.Show("Cannot receive at this site.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                IsValidate = True
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Order of steps: confirm zero-quantity added products, fill the GRN row, adjust quantities,
    ''' collect product changes, then call GRNSave. An early return leaves bIsSaved and the mode
    ''' unchanged.
    ''' </summary>
    Private Function SaveExternalGRN() As Boolean
        Try
            If Not ValidateNewlyEnteredProducts() Then
                Return False
            End If
            SetValues()
            Dim dsTransaction As DataSet
            ' If mdsReceivableProduct is Nothing, dsTransaction stays Nothing and is passed that
            ' way. GetChanges also returns Nothing when no rows have changed.
            If Not (mdsReceivableProduct Is Nothing) Then
                ' Runs before GetChanges so that any row edits it makes are included in
                ' dsTransaction.
                SetQtysEffectedNow()
                dsTransaction = mdsReceivableProduct.GetChanges
            End If


            ' When a purchase order ID exists, no order dataset is sent. Otherwise the first
            ' PurchaseOrder row is marked fully received and sent together with the GRN.
            If iPurchaseOrderID > 0 Then
                mdsPurchaseOrder = Nothing
            Else
                With mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0)
                    .BeginEdit()
                    .Item("OrderStatusTypeID") = OrderStatusType.enmFullyReceived
                    .EndEdit()
                End With
            End If
            Dim strSerialNos As String = ""
            ' mdsGRN is replaced by the service's result, so the GRNID read below comes from the
            ' saved row.
            mdsGRN = oWS.GRNSave(mdsGRN, dsTransaction, mdsPurchaseOrder, strSerialNos, cSession.DealerCode)

            iCurrentMode = enumObjectMode.EditMode
            ChangeMode()
            ShowData()

            iGRNID = mdsGRN.Tables("tblGRN").Rows(0)("GRNID")
            bIsSaved = True
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the external path, this path runs neither ValidateNewlyEnteredProducts nor
    ''' SetQtysEffectedNow. It adds an optimistic concurrency check before calling InternalGRNSave.
    ''' </summary>
    Private Function SaveInternalGRN() As Boolean
        Try
            SetValues()
            Dim dsTransaction As DataSet
            If Not (mdsReceivableProduct Is Nothing) Then
                dsTransaction = mdsReceivableProduct.GetChanges
            End If
            ' The check runs only when tsOriginalTimeStamp holds bytes, as it does after a
            ' successful save in this method. A GRN that has never been saved skips it.
            If Not IsNothing(tsOriginalTimeStamp) Then
                If tsOriginalTimeStamp.Length > 0 Then
                    Dim bConcurrencyError() As Byte = oWS.ConcurrencyCheckGetLastUpdate(enumObjectType.GRN, iGRNID, cSession.DealerCode)
                    Dim iIndex As Integer = 0
                    ' Compares the server's last-update bytes with the stored ones. The first
                    ' differing byte means someone else saved the GRN in the meantime, so the user
                    ' is told, the edits are undone and the GRN is reopened.
                    For iIndex = 0 To bConcurrencyError.Length - 1
                        If bConcurrencyError(iIndex) <> tsOriginalTimeStamp(iIndex) Then
                            MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
                            ' iTempID keeps the ID across UndoWhenConcurrencyError so that OpenGRN
                            ' reloads the same GRN.
                            Dim iTempID As Integer = iGRNID
                            UndoWhenConcurrencyError()
                            iGRNID = iTempID
                            OpenGRN()
                            Return False
                        End If
                    Next
                    ' Reached only when every byte matched. The server's marker is updated before
                    ' the save is sent.
                    oWS.ConcurrencyCheckUpdateLastUpdate(enumObjectType.GRN, iGRNID, "Reference", cSession.DealerCode)
                End If
            End If
            mdsGRN = oWS.InternalGRNSave(mdsGRN, dsTransaction, cSession.DealerCode)

            iGRNID = mdsGRN.Tables("tblGRN").Rows(0)("GRNID")
            ' The fresh marker becomes the baseline that the next save of this GRN compares
            ' against.
            tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(enumObjectType.GRN, iGRNID, cSession.DealerCode)
            iCurrentMode = enumObjectMode.EditMode
            ChangeMode()
            ShowData()

            iGRNID = mdsGRN.Tables("tblGRN").Rows(0)("GRNID")
            bIsSaved = True
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Flags rows that were added outside the PO (bNotInPO) and have QtyReceived of zero or less,
    ''' and lists their ProductCodes. It then asks whether to proceed, with No as the default
    ''' button. Returns True when nothing is flagged or the user answers Yes.
    ''' </summary>
    Private Function ValidateNewlyEnteredProducts() As Boolean
        Try
            Dim bAllOKValue, bNotOK As Boolean
            Dim sErrorStr As String
            bAllOKValue = True
            For Each drGrnItem As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                ' And does not short-circuit, so both fields are read on every row. Example:
                ' QtyReceived 0 with bNotInPO True is flagged, while QtyReceived 3 is not.
                bNotOK = ((drGrnItem("QtyReceived") <= 0) And drGrnItem("bNotInPO"))
                If bNotOK Then
                    bAllOKValue = False
                    ' sErrorStr starts as Nothing, which VB treats as equal to "". So the first
                    ' code gets no leading comma: codes A1 then B2 give "A1, B2".
                    If sErrorStr = "" Then
                        sErrorStr = drGrnItem.Item("ProductCode")
                    Else
                        sErrorStr &= ", " & drGrnItem.Item("ProductCode")
                    End If
                End If
            Next
            If Not bAllOKValue Then
                Dim sMessage As String
                sMessage = "There's no items received for newly entered product(s) " & sErrorStr & "." & vbNewLine & "Do you wish to proceed?"
                If MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills the first tblGRN row for one of three cases: invoice details only when mbIsInvoice is
    ''' set, a stock-transfer receipt when IsInternalReceive is true, otherwise a purchase-order
    ''' receipt. It must run before the save so these edits are sent.
    ''' </summary>
    Private Function SetValues()
        Try
            If mbIsInvoice Then
                With mdsGRN.Tables("tblGRN").Rows(0)
                    .Item("SupplierInvoiceRef") = txtInvoiceRef.Text.Trim
                    ' The date is stored as text in dd/MMM/yyyy form. Val turns non-numeric
                    ' amounts into 0.
                    .Item("SupplierInvoiceDate") = Format(dtpInvoiceDate.Value, "dd/MMM/yyyy")
                    .Item("PaidAmount") = Val(txtPaidAmount.Text)
                    .Item("DeliveryCharge") = Val(txtDeliveryCharge.Text)
                    .Item("SupplierInvoiceNote") = txtInvoiceNote.Text.Trim
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bPaid") = 1
                End With
            ElseIf CBool(IsInternalReceive) Then
                With mdsGRN.Tables("tblGRN").Rows(0)
                    .Item("StockTransferID") = iStockTransferID
                    .Item("DespatchID") = lblDespatchRef.Tag
                    .Item("DateDespatched") = dtpDespatchedDate.Value
                    .Item("DespatchRef") = lblDespatchRef.Text
                    .Item("SiteID") = lblReceivedAt.Tag
                    .Item("DateReceived") = dtpReceived.Value
                    .Item("Reference") = lblReference.Text
                    .Item("Note") = txtGRNNote.Text
                    .Item("InvoiceNumber") = txtInvoiceNo.Text
                    .Item("EmployeeID") = lblEmployee.Tag
                    .Item("GRNTypeID") = enumGRNType.ServicePartReceiving
                    ' When finalising, the status becomes fully received and bComplete is 1.
                    ' Otherwise a new row becomes NotAllocated, and an existing row that is not
                    ' fully received becomes PartAllocated. bComplete is 0 in either case, even on
                    ' a row that keeps its FullyReceived status.
                    If bSetFinalise Then
                        .Item("StatusID") = OrderStatusType.enmFullyReceived
                        .Item("bComplete") = 1
                    Else
                        If .RowState = DataRowState.Added Then
                            .Item("StatusID") = OrderStatusType.enmNotAllocated
                        Else
                            If .Item("StatusID") <> OrderStatusType.enmFullyReceived Then
                                .Item("StatusID") = OrderStatusType.enmPartAllocated
                            End If
                        End If
                        .Item("bComplete") = 0
                    End If
                    .Item("DeliveryRef") = txtDeliveryRef.Text
                    .Item("CourierName") = txtCourier.Text
                    .Item("CourierTrackingNos") = lblCourierTrackingNos.Text
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    ' Replaces the DateDespatched set earlier in this block and stores DBNull when
                    ' the picker is unchecked.
                    .Item("DateDespatched") = IIf(dtpDespatchedDate.Checked, dtpDespatchedDate.Value, System.DBNull.Value)
                End With
            Else
                ' Purchase-order receipt: DespatchID is cleared, and CourierID becomes DBNull when
                ' txtCourier.Tag is Nothing.
                With mdsGRN.Tables("tblGRN").Rows(0)
                    .Item("SiteID") = lblReceivedAt.Tag
                    .Item("SupplierID") = lblDespatchedSite.Tag
                    .Item("DateReceived") = dtpReceived.Value
                    .Item("DateDespatched") = dtpDespatchedDate.Value
                    .Item("GRNTypeID") = enumGRNType.FurtherStockReceiving
                    .Item("PurchaseOrderID") = lblPO.Tag
                    .Item("DespatchID") = DBNull.Value
                    .Item("CourierID") = IIf(txtCourier.Tag Is Nothing, DBNull.Value, txtCourier.Tag)
                    .Item("Reference") = lblReference.Text
                    .Item("Note") = txtGRNNote.Text
                    .Item("InvoiceNumber") = txtInvoiceNo.Text
                    .Item("EmployeeID") = lblEmployee.Tag
                    If bSetFinalise Then
                        .Item("StatusID") = OrderStatusType.enmFullyReceived
                        .Item("bComplete") = 1
                    Else
                        If .RowState = DataRowState.Added Then
                            .Item("StatusID") = OrderStatusType.enmNotAllocated
                        Else
                            If .Item("StatusID") <> OrderStatusType.enmFullyReceived Then
                                .Item("StatusID") = OrderStatusType.enmPartAllocated
                            End If
                        End If
                        .Item("bComplete") = 0
                    End If
                    ' DateExpected is stored only when its picker is checked, and DBNull
                    ' otherwise.
                    .Item("DateExpected") = IIf(dtpExpectedDate.Checked, dtpExpectedDate.Value, System.DBNull.Value)
                    .Item("CourierName") = txtCourier.Text
                    .Item("CourierTrackingNos") = lblCourierTrackingNos.Text
                    .Item("DeliveryRef") = txtDeliveryRef.Text
                    .Item("InvoiceNumber") = txtInvoiceNo.Text
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
