' Loads one product from the received-products dataset into this receiving screen and handles the
' OK action for items received by quantity. FillProductDetails is the hub: it fills the labels,
' picks a location and, in bin/bulk mode, a container, then shows either the trackable-format grid
' or the quantity box. ClearData resets the screen to an empty state, and
' NonTrackableItemOKFunction calls FillProductDetails again after a receive so the shown counts
' refresh. These methods share form state such as miProductID, miOutstandingQty, miProductClassID,
' bNotInPO, bFullyReceived and mdtTrackableInfo. For trackable products,
' CreateTrackableFormatDataset, SetTrackableData and BindTrackableInfoGrid must run in that order.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View

Partial Public Class frmReceiveSimple
    Inherits frmBase

#Region "Data Variables"


#End Region

#Region "Object Varibales"
#End Region

#Region "private Methods"

    ''' <summary>
    ''' Finds the tblProductList row for miProductID and copies its values to the screen and to form
    ''' fields. On any exception it shows a message box and does not rethrow, so a failure can leave
    ''' the screen partly filled.
    ''' </summary>
    Private Sub FillProductDetails()
        Try
            ' The filter is built by joining the ID into the text. After ClearData miProductID is
            ' -1, which matches no row, so control goes to the "Cannot find product" branch.
            If mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID).Length > 0 Then

                Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)

                Dim iPreviousReceivedLocationID As Integer = 0
                If mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & miProductID).Length > 0 Then

                    Dim drGRNDetail As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & miProductID)(0)

                    ' A DBNull StoreLocationID becomes 0. Zero means "no earlier receive", so the
                    ' default-location branch below is used.
                    iPreviousReceivedLocationID = IIf(IsDBNull(drGRNDetail("StoreLocationID")), 0, drGRNDetail("StoreLocationID"))

                End If

                lblProductName.Text = drProduct("ProductName")
                lblOrdered.Text = drProduct("OrderQuantity")
                lblReceived.Text = drProduct("QTYReceived")
                ' A null price becomes 0.0, and the value is rounded to two places, so 3.14159
                ' shows as 3.14.
                txtReceivingPrice.Amount = Math.Round(IIf(IsDBNull(drProduct("ProductPrice")), 0.0, drProduct("ProductPrice")), 2)
                txtQuantity.Text = drProduct("QTYOutstanding")

                ' The same outstanding figure that prefills the quantity box is cached here.
                ' NonTrackableItemOKFunction compares against it to detect over-receiving.
                miOutstandingQty = drProduct("QTYOutstanding")
                miProductClassID = drProduct("ProductClassID")
                bNotInPO = drProduct("bNotInPO")

                'If Returnable Item per product was previously set, set that to the location cmbbox.
                If iPreviousReceivedLocationID <> 0 Then
                    ' A location stored on an earlier GRN line takes priority over the default
                    ' location.
                    cmbLocation.SelectedValue = iPreviousReceivedLocationID
                Else
                    'when no products can be found in GRN details
                    Dim iDefaultLocationID As Integer = GetDefaultLocation()
                    ' A default of 0 leaves the combo box as it was.
                    If iDefaultLocationID <> 0 Then
                        cmbLocation.SelectedValue = iDefaultLocationID
                    End If

                End If

                ' Marks the screen as loaded again. ClearData sets this flag back to True.
                bCleared = False

                ' NonTrackableItemOKFunction sets bFullyReceived to True just before it calls this
                ' method, so its green message stays visible. The flag is reset further down, so
                ' the next load hides the message.
                If bFullyReceived = False Then
                    pnlTrackableError.Visible = False
                End If

                If mbExpandBinBulk Then

                    Dim iPreviousReceivedContainderID As Integer = 0
                    If mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & miProductID).Length > 0 Then

                        Dim drGRNDetail As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & miProductID)(0)

                        ' A DBNull container becomes 0, which SetSelectedBinOrBulk treats as
                        ' "clear both bin and bulk".
                        iPreviousReceivedContainderID = IIf(IsDBNull(drGRNDetail("StoreContainerID")), 0, drGRNDetail("StoreContainerID"))

                        ' The stored container is selected on screen. A stored 0 clears both
                        ' selections.
                        SetSelectedBinOrBulk(iPreviousReceivedContainderID)

                    Else

                        'use the default container for the location
                        'we should use the mdsLookup
                        If Not mdsLookUp.Tables("tblProductSiteContainer") Is Nothing Then

                            ' When no GRN line exists, the first site-container row for the
                            ' product is used. Its container is applied only if that row's
                            ' LocationID equals the location now selected. For example, row
                            ' location 3 with selected location 5 leaves the bin and bulk controls
                            ' unchanged.
                            If mdsLookUp.Tables("tblProductSiteContainer").Select("ProductID =" & miProductID).Length > 0 Then

                                Dim drTracking As DataRow = mdsLookUp.Tables("tblProductSiteContainer").Select("ProductID =" & miProductID)(0)
                                Dim lLocationId As Int32 = drTracking("LocationID")


                                If lLocationId = cmbLocation.SelectedValue Then

                                    SetSelectedBinOrBulk(drTracking("ContainerID"))

                                End If

                            End If

                        End If

                    End If

                    ' The layout depends on whether the product is trackable. Rows in the
                    ' trackable grid replace the quantity box.
                    ExpandBinBulkAreaAndRearrangeScreen(drProduct("bTrackable"))

                End If

                If drProduct("bTrackable") Then

                    bTrackable = True
                    pnlTrackable.Visible = True
                    ' bLoadingGrid stays True while the grid is rebuilt and its first Value cell
                    ' is selected. It is set back to False at the end of this branch.
                    bPerformValidate = False
                    bLoadingGrid = True

                    ' The table is recreated each time, so formats from the previously shown
                    ' product do not carry over into the grid.
                    CreateTrackableFormatDataset()
                    SetTrackableData()
                    BindTrackableInfoGrid()

                    Dim iValueColumnIndex As Integer = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))
                    ' Rows(0) needs at least one tracking format for the product class. If there
                    ' are none, no cell is selected.
                    If dgvTrackableInfo.Rows.Count > 0 Then
                        ' The first Value cell is selected so the user can start entering the
                        ' first tracking value.
                        dgvTrackableInfo.Rows(0).Cells(iValueColumnIndex).Selected = True
                    End If
                    dgvTrackableInfo.Select()

                    bLoadingGrid = False

                Else
                    ' Products that are not trackable are received by quantity, so the quantity
                    ' box is shown and given focus.
                    bTrackable = False
                    pnlTrackable.Visible = False
                    lblQuantity.Visible = True
                    txtQuantity.Visible = True
                    txtQuantity.Select()

                End If
                ' The flag is cleared after use, so the fully-received message survives only one
                ' reload.
                bFullyReceived = False

                ' Highlights the same product in the grid of whichever owner form opened this
                ' screen. Other owner types are skipped.
                If TypeOf CalritroOwner Is frmGRN Then
                    CType(CalritroOwner, frmGRN).SelectGridRowByProductID(miProductID)
                ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                    CType(CalritroOwner, frmReceiveAdvance).SelectGridRowByProductID(miProductID)
                End If
                ' A single status check enables or disables the location control and, in bin/bulk
                ' mode, all four container controls together.
                Dim bIsLocationEnabled As Boolean = CheckLocationStatusByProductID(miProductID)
                cmbLocation.Enabled = bIsLocationEnabled

                If mbExpandBinBulk Then
                    cmbBin.Enabled = bIsLocationEnabled
                    cmbBulk.Enabled = bIsLocationEnabled
                    rdoBin.Enabled = bIsLocationEnabled
                    rdoBulk.Enabled = bIsLocationEnabled
                End If
            Else
                ' This branch covers a product that is missing from tblProductList, including the
                ' -1 ID left by ClearData.
                MessageBox.Show("Cannot find product in the GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ClearData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the bin/bulk panel, sets the form height to 505 and moves the price row down to make
    ''' room. Trackable products also show the batch number and move pnlTrackable to 260, while
    ''' other products move the quantity row to 262/265. Exceptions are passed to the caller, where
    ''' FillProductDetails shows them.
    ''' </summary>
    Private Sub ExpandBinBulkAreaAndRearrangeScreen(ByVal bTrackable As Boolean)
        Try
            pnlBinBulk.Visible = True
            Me.Height = 505
            If bTrackable = True Then
                'Expand the form to find spaces for Containerlist box.
                pnlBinBulk.Height = 55
                lblBatchNumber.Visible = True
                txtBatchNumber.Visible = True
                txtReceivingPrice.Location = New Point(txtReceivingPrice.Location.X, 235)
                lblReceivingPrice.Location = New Point(lblReceivingPrice.Location.X, 240)
                pnlTrackable.Location = New Point(pnlTrackable.Location.X, 260)

                ' The label is brought to the front so it draws over any control it now overlaps.
                lblReceivingPrice.BringToFront()
            Else
                pnlBinBulk.Height = 55
                lblBatchNumber.Visible = False
                txtBatchNumber.Visible = False
                txtReceivingPrice.Location = New Point(txtReceivingPrice.Location.X, 235)
                lblReceivingPrice.Location = New Point(lblReceivingPrice.Location.X, 240)
                txtQuantity.Location = New Point(txtQuantity.Location.X, 262)
                lblQuantity.Location = New Point(lblQuantity.Location.X, 265)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the container in tblBinBulk and selects it by type: type 1 goes to the bin combo
    ''' and radio button, type 2 to the bulk pair. Other types and unknown IDs leave the screen
    ''' unchanged. Passing 0 resets both combos and unchecks both radio buttons. The method does
    ''' nothing if tblBinBulk is absent.
    ''' </summary>
    Private Sub SetSelectedBinOrBulk(ByVal ContainerID As Integer)
        Try
            If mdsLookUp.Tables("tblBinBulk") IsNot Nothing Then
                If ContainerID <> 0 Then
                    If mdsLookUp.Tables("tblBinBulk").Select("ContainerID=" & ContainerID).Length > 0 Then

                        Dim drBinNumberBulk As DataRow = mdsLookUp.Tables("tblBinBulk").Select("ContainerID=" & ContainerID)(0)
                        Select Case drBinNumberBulk("ContainerTypeID")
                            Case 1
                                cmbBin.SelectedValue = ContainerID
                                rdoBin.Checked = True

                            Case 2
                                cmbBulk.SelectedValue = ContainerID
                                rdoBulk.Checked = True
                        End Select

                    End If
                Else
                    ' With ContainerID 0, both combos get the value 0 and both radio buttons are
                    ' unchecked, so no container counts as chosen.
                    cmbBin.SelectedValue = ContainerID
                    rdoBin.Checked = False

                    cmbBulk.SelectedValue = ContainerID
                    rdoBulk.Checked = False
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Clear/empty labels while selecting a product by using clear button
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub ClearData()
        ' Resets labels, inputs and visibility to the empty state, then returns focus to the
        ' barcode box. The -1 ID makes NonTrackableItemOKFunction refuse to receive until a
        ' product is loaded again.
        Try

            lblProductName.Text = ""
            lblOrdered.Text = ""
            lblReceived.Text = ""
            txtReceivingPrice.Amount = Nothing
            txtQuantity.Text = ""
            txtScanBarcode.Text = ""
            miProductID = -1
            pnlTrackable.Visible = False
            ''/****************************************************************''
            ''Date:   08/08/2012
            bCleared = True
            ''******************************************************************''
            lblQuantity.Visible = False
            txtQuantity.Visible = False
            pnlTrackableError.Visible = False
            'Set focus in Barcode textbox
            txtScanBarcode.Select()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    '''  sum of quantities of each product when Right PDA Button or Enter is pressed 
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub NonTrackableItemOKFunction()
        ' Checks the product, location and quantity first. For items on the purchase order,
        ' over-receiving needs a user-rights check and the owner's return-location check. After
        ' the item is received, any change of location or container is applied, a fully-received
        ' notice may be shown, and the screen reloads.
        Try
            'NTFullyReceivedMessage
            Dim vNTFullyReceivedMsg As Object
            If miProductID <= 0 Then
                MessageBox.Show("Please select a valid product to receive items", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If ValidateLocation() = False Then Exit Sub

            ' OrElse keeps CDbl from running on empty text. Text that is not a number makes CDbl
            ' throw, and the Catch below shows that error. Entries "0" and "0.0" are both
            ' rejected.
            If txtQuantity.Text.Trim = "" OrElse CDbl(txtQuantity.Text) = 0 Then
                MessageBox.Show("Please enter valid quantity", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The quantity text is implicitly converted to Integer, so a fractional entry is
            ' rounded to a whole number: "3.7" becomes 4.
            Dim iQuantity As Integer = txtQuantity.Text

            ' Items not on the purchase order skip both over-receive checks.
            If bNotInPO = False Then
                'For over receiving products
                If miOutstandingQty = 0 Then
                    ' When nothing is outstanding, any quantity counts as over-receiving. With
                    ' outstanding 0 and quantity 3, this block and the next one both run.
                    If frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) = False Then

                        MessageBox.Show("User doesn’t have rights to over receive this item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    'Lot Quantity Tracking is not throwing an error when the user attempts to over receive an item.
                    If TypeOf CalritroOwner Is frmGRN Then
                        If CType(CalritroOwner, frmGRN).CheckDefaultReturnLocation = False Then Exit Sub
                    ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                        If CType(CalritroOwner, frmReceiveAdvance).CheckDefaultReturnLocation = False Then Exit Sub
                    End If
                End If

                ' For example, with 5 outstanding and 7 entered, the rights check and the
                ' return-location check must both pass before anything is received.
                If iQuantity > miOutstandingQty Then
                    If frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) = False Then
                        MessageBox.Show("User doesn’t have rights to over receive this item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    'Lot Quantity Tracking is not throwing an error when the user attempts to over receive an item.
                    If TypeOf CalritroOwner Is frmGRN Then
                        If CType(CalritroOwner, frmGRN).CheckDefaultReturnLocation = False Then Exit Sub
                    ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                        If CType(CalritroOwner, frmReceiveAdvance).CheckDefaultReturnLocation = False Then Exit Sub
                    End If
                End If
            End If

            ' When the receive fails, the method exits without reloading the screen.
            If ReceiveNonTrackableItem(iQuantity, txtReceivingPrice.Amount, cmbLocation.SelectedValue, miProductID) = False Then
                Exit Sub
            End If


            Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
            Dim iPurchaseOrderDetailID As Integer = drProduct("PurchaseOrderDetailID")

            ' GRN lines are matched by purchase-order detail ID, not by product ID. Only the first
            ' match is compared below.
            Dim lDrnewGRNDetail2 As DataRow() = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)

            'Changes for Tracking Quantity in mulitlocation
            Dim LLocationChange As Boolean = False
            Dim iExistingLocation As Int32 = 0
            Dim iSelectedLocation As Int32 = 0

            Dim iExistingContainer As Int32 = 0
            Dim iSelectedContainer As Int32 = 0

            If lDrnewGRNDetail2.Length > 0 Then
                iExistingLocation = lDrnewGRNDetail2(0)("StoreLocationID")
                iSelectedLocation = CType(cmbLocation.SelectedValue, Int32)

                If mbExpandBinBulk Then
                    iExistingContainer = IIf(IsDBNull(lDrnewGRNDetail2(0)("StoreContainerID")), 0, lDrnewGRNDetail2(0)("StoreContainerID"))
                    If rdoBin.Checked = True Then
                        iSelectedContainer = cmbBin.SelectedValue
                    ElseIf rdoBulk.Checked Then
                        iSelectedContainer = cmbBulk.SelectedValue
                    Else
                        ' With neither radio button checked, the selected container counts as 0.
                        iSelectedContainer = 0
                    End If

                End If

                ' And binds tighter than OrElse, so this means "location differs, or bin/bulk mode
                ' is on and the container differs". For example, location 4 against 4 with
                ' containers 10 against 12 in bin/bulk mode counts as a change.
                If iExistingLocation <> iSelectedLocation OrElse mbExpandBinBulk And iExistingContainer <> iSelectedContainer Then

                    LLocationChange = True

                End If

                If LLocationChange Then
                    ChangeLocationAndContainer(miProductID, iExistingLocation, iSelectedLocation, iExistingContainer, iSelectedContainer)
                End If
            End If
            'If its a full receive then add the product id to the list

            If bNTFullyReceived = True Then

                ' Setting this flag keeps the green message panel visible through the
                ' FillProductDetails call below.
                bFullyReceived = True

                vNTFullyReceivedMsg = SNTFullyReceivedMsg
                lblErrorMsg.ForeColor = Color.Green
                lblErrorMsg.Text = vNTFullyReceivedMsg
                pnlTrackableError.Visible = True
                ''/****************************************************************''
                'Change: Scan button press when fully received product is selected
                'Date: 02/09/2012
                System.Media.SystemSounds.Asterisk.Play()

                ''/****************************************************************''
            End If
            'now select the same row in the datagrid
            If TypeOf CalritroOwner Is frmReceiveAdvance Then
                ' Only this owner type is synced here. FillProductDetails selects the row again
                ' for both owner types.
                CType(CalritroOwner, frmReceiveAdvance).SelectGridRowByProductID(miProductID)
            End If
            ' The reload shows the updated received and outstanding counts. Selecting the barcode
            ' text lets the next scan replace it.
            FillProductDetails()
            txtScanBarcode.Focus()
            txtScanBarcode.SelectAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Appends one row per tracking format defined for miProductClassID, copying the format's name,
    ''' type and ID. TrackableFormatNumber is left empty for the user to enter. Because rows are
    ''' appended, mdtTrackableInfo must be freshly created first, or rows from earlier calls
    ''' accumulate.
    ''' </summary>
    Public Sub SetTrackableData()

        Dim drTrackableInfo As DataRow
        For Each drProductClassTracking As DataRow In mdsCache.Tables("tblProductClassTracking").Select("ProductClassID=" & miProductClassID)

            drTrackableInfo = mdtTrackableInfo.NewRow

            drTrackableInfo("TrackableFormatName") = drProductClassTracking("TrackableFormatName")
            drTrackableInfo("TrackableFormatTypeID") = drProductClassTracking("TrackableFormatTypeID")
            drTrackableInfo("TrackableFormatID") = drProductClassTracking("TrackableFormatID")

            mdtTrackableInfo.Rows.Add(drTrackableInfo)
        Next

    End Sub

    ''' <summary>
    ''' Builds the empty four-column table that SetTrackableData fills. The TrackableFormatNumber
    ''' column holds the values the user enters through the grid's Value column.
    ''' </summary>
    Private Sub CreateTrackableFormatDataset()
        Try

            mdtTrackableInfo = New DataTable
            mdtTrackableInfo.Columns.Add("TrackableFormatID",  _
                               Type.GetType("System.Int32"))
            mdtTrackableInfo.Columns.Add("TrackableFormatTypeID",  _
                               Type.GetType("System.Int32"))
            mdtTrackableInfo.Columns.Add("TrackableFormatName",  _
                               Type.GetType("System.String"))
            mdtTrackableInfo.Columns.Add("TrackableFormatNumber",  _
                               Type.GetType("System.String"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Binds the grid to the default view of mdtTrackableInfo with add, delete and multi-select
    ''' turned off. Cells enter edit mode only on F2. Errors are shown in a message box rather than
    ''' passed to the caller.
    ''' </summary>
    Private Function BindTrackableInfoGrid(Optional ByVal bAll As Boolean = True)
        Try
            GridStyling(dgvTrackableInfo)

            dgvTrackableInfo.AllowUserToAddRows = False
            dgvTrackableInfo.AllowUserToDeleteRows = False
            dgvTrackableInfo.MultiSelect = False
            dgvTrackableInfo.EditMode = DataGridViewEditMode.EditOnF2
            mbsTrackableInfo = New BindingSource()
            mbsTrackableInfo.DataSource = mdtTrackableInfo.DefaultView
            ' The grid is bound to the view itself, which is the BindingSource's DataSource, not
            ' to the BindingSource object.
            dgvTrackableInfo.DataSource = mbsTrackableInfo.DataSource

            ' Only columns named TrackableFormat and Value are configured. Every other column is
            ' hidden, including any generated from the table's ID columns.
            For Each column As DataGridViewColumn In dgvTrackableInfo.Columns

                Select Case column.Name
                    Case "TrackableFormat"
                        column.Width = 170
                        column.DataPropertyName = "TrackableFormatName"
                        column.HeaderText = "Trackable Format"
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ' The format name is read-only. The Value column stays editable, so users
                        ' can change only the tracking value.
                        column.ReadOnly = True
                        column.SortMode = DataGridViewColumnSortMode.NotSortable
                    Case "Value"
                        column.Width = 170
                        column.DataPropertyName = "TrackableFormatNumber"
                        column.SortMode = DataGridViewColumnSortMode.NotSortable
                    Case Else
                        column.Visible = False
                End Select

            Next

            GridStylingSetEditableColor(dgvTrackableInfo)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

End Class
