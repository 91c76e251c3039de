' Receives one scanned product against a goods-received note. The constructor stores the scanned
' text, the product ID and the shared received-products DataSet, then loads location lookups,
' cached product tables and trackable formats. SearchProduct turns the scanned text into a product
' and fills its details. Receiving starts from btnReceive or from Enter in the trackable grid; for
' trackable items, TrackableItemReceiveFunction checks input and over-receive rights, moves the
' existing GRN line if its location or container changed, then adds the item. When the bin/bulk
' setting is on, the location, bin and bulk combos keep each other in step, guarded by loading
' flags.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveSimple
    Inherits callarel.frmBase

    Private bFullyReceived As Boolean = False
    Private bTrackable As Boolean = False
    ''' <summary>
    ''' While True, the RowEnter and CurrentCellChanged handlers return at once, so grid events
    ''' raised while rows are being filled are ignored.
    ''' </summary>
    Private bLoadingGrid As Boolean = False
    ''' <summary>
    ''' Set when the line already had zero outstanding as a receive began; it stops focus jumping
    ''' back to the barcode box after that receive.
    ''' </summary>
    Private bMoreTrackable As Boolean = False
    ''' <summary>
    ''' When True, the next CellEnter sends focus back to the Value cell and clears this flag, so
    ''' each flagged entry forces one refocus.
    ''' </summary>
    Private bInvalidString As Boolean = False
    ''' <summary>
    ''' When True, btnReceive refuses to receive and asks for a product instead.
    ''' </summary>
    Private bCleared As Boolean = False

    ''' <summary>
    ''' Read from system setting 44 in the constructor. It gates the bin/bulk lookups, the combo
    ''' handlers and the container comparison during receive.
    ''' </summary>
    Private mbExpandBinBulk As Boolean = False

    'User control flags
    Private mbLoadingLocation As Boolean = False
    ''' <summary>
    ''' While True, the bin and bulk SelectedValueChanged handlers return at once.
    ''' </summary>
    Private mbLoadingBinBulk As Boolean = False

    ''' <summary>
    ''' Keeps the user in the Value column: if ReadyToValidate is False, or the last entry was
    ''' flagged invalid, focus goes back to that row's Value cell. BeginInvoke defers the move until
    ''' the grid has finished entering the cell, because setting CurrentCell inside a cell-enter
    ''' event raises a reentrant-call exception in a DataGridView.
    ''' </summary>
    Private Sub dgvTrackableInfo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrackableInfo.CellEnter
        Try
            ' The column index is looked up by name, so the position of the Value column in the
            ' grid does not matter.
            Dim iValueColIndex As Integer = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))

            If Not ReadyToValidate() Then
                Me.BeginInvoke(New Action(Of Integer, Integer)(AddressOf FocusValueCell), e.RowIndex, iValueColIndex)
            ElseIf bInvalidString = True Then
                Me.BeginInvoke(New Action(Of Integer, Integer)(AddressOf FocusValueCell), e.RowIndex, iValueColIndex)
                bInvalidString = False
            Else

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs through BeginInvoke from CellEnter. It makes the given cell current, then sends F2 so
    ''' the cell opens in edit mode and the user can type at once.
    ''' </summary>
    Private Sub FocusValueCell(ByVal iRowIndex As Integer, ByVal iValueColIndex As Integer)
        Try
            dgvTrackableInfo.CurrentCell = dgvTrackableInfo.Rows(iRowIndex).Cells(iValueColIndex)
            SendKeys.Send("{F2}")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Skips the TrackableFormat column during keyboard navigation: when it becomes current, a TAB
    ''' moves focus on to the next cell.
    ''' </summary>
    Private Sub dgvTrackableInfo_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTrackableInfo.CurrentCellChanged
        Dim iFormatColIndex As Integer
        Try
            If bLoadingGrid Then Exit Sub
            iFormatColIndex = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("TrackableFormat"))
            If dgvTrackableInfo.CurrentCell.ColumnIndex = iFormatColIndex Then
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects the first row's Value cell on entry. With no rows, Rows(0) throws and the error is
    ''' swallowed.
    ''' </summary>
    Private Sub dgvTrackableInfo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTrackableInfo.Enter
        Try
            Dim iValueColIndex As Integer = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))
            dgvTrackableInfo.Rows(0).Cells(iValueColIndex).Selected = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' KeyUp fires after the grid has handled the Enter key press, so the receive runs on the
    ''' committed cell values. It runs only when ReadyToValidate is True.
    ''' </summary>
    Private Sub dgvTrackableInfo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvTrackableInfo.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                If ReadyToValidate() Then
                    TrackableItemReceiveFunction()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the receive path from bTrackable after checking that a product is loaded.
    ''' </summary>
    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Try
            If bCleared Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtScanBarcode.Select()
                Exit Sub
            End If

            If bTrackable Then
                TrackableItemReceiveFunction()
            Else
                NonTrackableItemOKFunction()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns bPerformValidate on once the user enters the last row; with 3 rows, entering row index
    ''' 2 sets it. This handler only ever sets it to True.
    ''' </summary>
    Private Sub dgvTrackableInfo_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrackableInfo.RowEnter
        Try
            If bLoadingGrid Then Exit Sub
            If Not bPerformValidate Then
                If e.RowIndex >= dgvTrackableInfo.Rows.Count - 1 Then
                    bPerformValidate = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes this form first, then opens the advanced receive dialog. The dialog gets the same
    ''' product ID and received-products DataSet, plus the GRN, PO, supplier, rights and PO DataSet,
    ''' with this form as its owner. It is disposed after ShowDialog returns.
    ''' </summary>
    Private Sub btnAdvanceOption_Click(sender As Object, e As EventArgs) Handles btnAdvanceOption.Click
        Try
            Me.Close()
            Dim frmReceive As New frmReceiveAdvance(miProductID, mdsReceivedProducts)
            frmReceive.iCurrentGRNID = miGRNID
            frmReceive.iCurrentPOID = miPOID
            frmReceive.iCurrentSupplierID = miSupplierID
            frmReceive.iCurrentSupplier = mstrSupplier
            frmReceive.CalritroOwner = Me
            frmReceive.StartPosition = FormStartPosition.CenterScreen
            frmReceive.bHasRights = bHasRights
            frmReceive.DSPurchaseOrder = mdsPurchaseOrder
            frmReceive.ShowDialog()
            frmReceive.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a price that does not parse as Decimal or is negative. For example, "-1" parses to
    ''' -1, fails the check, shows a warning and returns focus to the box.
    ''' </summary>
    Private Sub txtReceivingPrice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReceivingPrice.Leave
        Try
            Dim decValue As Decimal
            If Not Decimal.TryParse(txtReceivingPrice.Amount, decValue) Or decValue < 0 Then
                MessageBox.Show("Please enter valid price", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtReceivingPrice.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Receives one trackable unit. Location and input are checked first. On a PO line, receiving
    ''' past the ordered quantity needs right 1007 and, for GRN or advance-receive owners, a default
    ''' return location. Then the existing GRN line is moved if the location or container changed,
    ''' the item is added and the details are refreshed.
    ''' </summary>
    Private Sub TrackableItemReceiveFunction()
        Try
            If Not ValidateLocation() Then Exit Sub

            If ValidateInput() Then
                ' Records that the line was already fully received before this unit, for the focus
                ' check at the end.
                If miOutstandingQty = 0 Then
                    bMoreTrackable = True
                End If

                Dim pdrProducts As DataRow
                Dim pdrGRNDetails() As DataRow
                Dim piPODetailID As Integer
                Dim piOutstandingQty As Integer
                Dim piOriginalQty As Integer

                ' Takes the first product row for miProductID; its PurchaseOrderDetailID links to
                ' the GRN detail rows. If there is no product row, indexing (0) throws and the
                ' outer Catch shows the message.
                pdrProducts = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
                piPODetailID = pdrProducts("PurchaseOrderDetailID")
                pdrGRNDetails = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & piPODetailID)

                ' Check for over receive
                If pdrProducts("bNotInPO") = 0 Then
                    piOutstandingQty = pdrProducts("QTYOutstanding")
                    ' Zero outstanding means this unit goes beyond the ordered quantity, so the
                    ' logged-in employee needs right 1007 at level 2.
                    If piOutstandingQty = 0 Then
                        If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                            MessageBox.Show("User doesn’t have rights to over receive this item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            ' The flag is set True only during a bulk receive, so the bulk caller
                            ' can tell that this item was refused.
                            If bIsBulkReceive Then
                                bIsBulkOverReceiveNoPermission = True
                            Else
                                bIsBulkOverReceiveNoPermission = False
                            End If

                            Exit Sub
                        Else
                            'Check Location
                            If TypeOf Me.CalritroOwner Is frmGRN Then
                                Dim frmGRNPassed As frmGRN = CType(Me.CalritroOwner, frmGRN)
                                If Not frmGRNPassed.CheckDefaultReturnLocation() Then
                                    bIsBulkOverReceiveNoPermission = True
                                    Exit Sub
                                End If
                            ElseIf TypeOf Me.CalritroOwner Is frmReceiveAdvance Then
                                Dim frmGRNPassed As frmReceiveAdvance = CType(Me.CalritroOwner, frmReceiveAdvance)
                                If Not frmGRNPassed.CheckDefaultReturnLocation() Then
                                    bIsBulkOverReceiveNoPermission = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    ' This check fires when outstanding is already negative, so
                    ' receiving one more unit would take the line below zero. Worked number:
                    ' outstanding -2 gives piOriginalQty = 1 - (-2) = 3.
                    ElseIf piOutstandingQty - 1 < 0 Then

                        piOriginalQty = 1 - piOutstandingQty


                        ' The same rights check and return-location check as the zero-outstanding
                        ' branch.
                        If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                            MessageBox.Show("User doesn’t have rights to over receive this item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            If bIsBulkReceive Then
                                bIsBulkOverReceiveNoPermission = True
                            Else
                                bIsBulkOverReceiveNoPermission = False
                            End If
                            Exit Sub
                        Else
                            'Check Location
                            If TypeOf Me.CalritroOwner Is frmGRN Then
                                Dim frmGRNPassed As frmGRN = CType(Me.CalritroOwner, frmGRN)
                                If Not frmGRNPassed.CheckDefaultReturnLocation() Then
                                    bIsBulkOverReceiveNoPermission = True
                                    Exit Sub
                                End If
                            ElseIf TypeOf Me.CalritroOwner Is frmReceiveAdvance Then
                                Dim frmGRNPassed As frmReceiveAdvance = CType(Me.CalritroOwner, frmReceiveAdvance)
                                If Not frmGRNPassed.CheckDefaultReturnLocation() Then
                                    bIsBulkOverReceiveNoPermission = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If

                ' All four stay 0 when no GRN detail row exists for the PO line, and then no move
                ' is attempted.
                Dim piStartingLocation As Integer = 0
                Dim piReceivingLocation As Integer = 0
                Dim piStartingContainer As Integer = 0
                Dim piReceivingContainer As Integer = 0
                'Check location change
                If pdrGRNDetails.Length > 0 Then
                    ' The stored location comes from the first matching GRN detail row and is
                    ' compared with the combo selection.
                    piStartingLocation = pdrGRNDetails(0)("StoreLocationID")
                    piReceivingLocation = cmbLocation.SelectedValue
                    If mbExpandBinBulk Then
                        ' A null stored container counts as 0, i.e. no container. Example: stored
                        ' location 5 with a null container, and the user picks location 5 and bin
                        ' 12: 0 differs from 12, so the line is moved.
                        piStartingContainer = IIf(IsDBNull(pdrGRNDetails(0)("StoreContainerID")), 0, pdrGRNDetails(0)("StoreContainerID"))
                        ' The bin radio is checked before bulk; with neither checked, the target
                        ' container is 0.
                        If rdoBin.Checked Then 'bin 
                            piReceivingContainer = cmbBin.SelectedValue
                        ElseIf rdoBulk.Checked Then 'bulk
                            piReceivingContainer = cmbBulk.SelectedValue
                        Else
                            piReceivingContainer = 0
                        End If
                    End If

                    ' Containers are compared only when the bin/bulk feature is on; otherwise only
                    ' a location change triggers the move.
                    If piStartingLocation <> piReceivingLocation OrElse (mbExpandBinBulk And piStartingContainer <> piReceivingContainer) Then
                        ChangeLocationAndContainer(miProductID, piStartingLocation, piReceivingLocation, piStartingContainer, piReceivingContainer)
                    End If

                End If
                ' End check location change

                AddNewTrackableItem()
                ' The focus check below runs after the details have been refilled.
                FillProductDetails()

                ' Focus returns to the barcode box for the next scan only when this receive
                ' finished the line: outstanding is now 0 but was not 0 when the receive began.
                If miOutstandingQty = 0 And Not bMoreTrackable Then
                    txtScanBarcode.Focus()
                    txtScanBarcode.SelectAll()
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Expand bin bulk"

    ''' <summary>
    ''' Rebinds the bin and bulk lists for the newly chosen location. This is skipped when the
    ''' feature is off, during LoadLookups binding, or when there is no selection (LoadLookups sets
    ''' the index to -1).
    ''' </summary>
    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedIndexChanged
        Try
            If Not mbExpandBinBulk Then Exit Sub
            If mbLoadingLocation Then Exit Sub
            If cmbLocation.SelectedIndex < 0 Then Exit Sub

            BindBinBulk(cmbLocation.SelectedValue)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps bin and bulk mutually exclusive. Picking a bulk value above 0 resets the bin combo to
    ''' 0 and checks the bulk radio; a value of 0 or less unchecks the bulk radio.
    ''' </summary>
    Private Sub cmbBulk_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBulk.SelectedValueChanged
        Try
            If Not mbExpandBinBulk Then Exit Sub
            If mbLoadingBinBulk Then Exit Sub
            If cmbBulk.SelectedIndex < 0 Then Exit Sub

            If cmbBulk.SelectedValue > 0 Then
                ' If this assignment selects a bin entry with value 0, cmbBin_SelectedValueChanged
                ' runs and unchecks rdoBin.
                cmbBin.SelectedValue = 0
                rdoBulk.Checked = True
            Else
                rdoBulk.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the bulk handler: a bin value above 0 resets the bulk combo to 0 and checks the
    ''' bin radio.
    ''' </summary>
    Private Sub cmbBin_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBin.SelectedValueChanged
        Try
            If Not mbExpandBinBulk Then Exit Sub
            If mbLoadingBinBulk Then Exit Sub
            If cmbBin.SelectedIndex < 0 Then Exit Sub

            If cmbBin.SelectedValue > 0 Then
                cmbBulk.SelectedValue = 0
                rdoBin.Checked = True
            Else
                rdoBin.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The DataSet reference is kept, so rows this form adds to or changes in dsReceivedProducts
    ''' are seen by the caller through the same object.
    ''' </summary>
    Public Sub New(ByVal strBarcode As String, ByVal iProductID As Integer, ByRef dsReceivedProducts As DataSet)
        InitializeComponent()
        mstrBarcode = strBarcode
        mdsReceivedProducts = dsReceivedProducts
        miProductID = iProductID
        'Get flag for expanding bin bulk
        mbExpandBinBulk = If(cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0, CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value"))), False)

        ' LoadLookups reads mbExpandBinBulk, so the flag must be set before this call.
        LoadLookups()
        LoadTablesFromCache()
        LoadTrackableFormats()

    End Sub

    ''' <summary>
    ''' Builds mdsLookUp from web-service results. Location binding is wrapped in mbLoadingLocation,
    ''' and the index is then set to -1 so no location starts selected. The bin/bulk and
    ''' product-container tables are merged only when the feature is on.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            mdsLookUp = New DataSet

            mbLoadingLocation = True
            mdsLookUp.Merge(Common.oWS.SiteLocationList(mCommon.LogedInSiteID, True, False, False, False, cSession.DealerCode))
            With cmbLocation
                .DataSource = mdsLookUp.Tables("tblLocation")
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            cmbLocation.SelectedIndex = -1
            mbLoadingLocation = False

            'Bin bulk
            If mbExpandBinBulk Then
                mdsLookUp.Merge(Common.oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode))
                mdsLookUp.Merge(Common.oWS.ProductSiteContainerListForGRN(miSupplierID, 0, cSession.LogedInSiteID, cSession.DealerCode))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Merges the product barcode, class tracking and trackable item tables from the session cache
    ''' into a DataSet private to this form.
    ''' </summary>
    Private Sub LoadTablesFromCache()
        Try
            mdsCache = New DataSet()
            mdsCache.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableItem"))
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadTrackableFormats()
        Try
            ' Keeps only the tblTrackableFormat table from the web-service result.
            mdtTrackableFormatAll = Common.oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Tries the scanned text as a barcode, then as a product code, then as a supplier product
    ''' code. The first match sets miProductID and fills the details. With no match it shows a
    ''' message, calls ClearData and returns False. If an exception is caught, the function returns
    ''' False, the default for Boolean.
    ''' </summary>
    Public Function SearchProduct() As Boolean
        Try
            If SearchProductByBarcode() Then
                FillProductDetails()
                Return True
            Else
                If SearchProductByProductCode() Then
                    FillProductDetails()
                    Return True
                Else
                    If SearchProductBySupplierProductCode() Then
                        FillProductDetails()
                        Return True
                    Else
                        MessageBox.Show("Item cannot be found in purchase order product list.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ClearData()
                        Return False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Searches the cached barcode table, not the PO product list, so the result depends on what
    ''' the session cache holds. Single quotes are doubled for the Select filter: O'Neil becomes
    ''' 'O''Neil'. The first matching row wins.
    ''' </summary>
    Private Function SearchProductByBarcode() As Boolean
        Try
            If mdsCache.Tables("tblProductBarcode").Select("Barcode='" & mstrBarcode.Replace("'", "''") & "'").Length > 0 Then
                Dim pdrProducts As DataRow
                pdrProducts = mdsCache.Tables("tblProductBarcode").Select("Barcode='" & mstrBarcode.Replace("'", "''") & "'")(0)
                miProductID = pdrProducts("ProductID")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Matches the scanned text against ProductCode in the received-products list, using the same
    ''' quote escaping, and takes the first match.
    ''' </summary>
    Private Function SearchProductByProductCode() As Boolean
        Try
            If mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & mstrBarcode.Replace("'", "''") & "'").Length > 0 Then
                Dim pdrProducts As DataRow
                pdrProducts = mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & mstrBarcode.Replace("'", "''") & "'")(0)
                miProductID = pdrProducts("ProductID")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Last fallback: matches against SupplierProductCode in the received-products list, taking the
    ''' first match.
    ''' </summary>
    Private Function SearchProductBySupplierProductCode() As Boolean
        Try
            If mdsReceivedProducts.Tables("tblProductList").Select("SupplierProductCode='" & mstrBarcode.Replace("'", "''") & "'").Length > 0 Then
                Dim pdrProducts As DataRow
                pdrProducts = mdsReceivedProducts.Tables("tblProductList").Select("SupplierProductCode='" & mstrBarcode.Replace("'", "''") & "'")(0)
                miProductID = pdrProducts("ProductID")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
