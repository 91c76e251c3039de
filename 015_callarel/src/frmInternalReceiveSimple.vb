' Receives goods from an internal despatch one product at a time, editing in place a DataSet that
' the owner form passes in by reference. A product is chosen by scanned barcode or product code,
' or by stepping through the owner's product grid, and FillProductDetails then loads its
' outstanding quantity, price and location and shows either a quantity box or a grid of tracking
' numbers. Non-trackable quantities are handed to the owner form's ReceiveNonTrackableItem. Each
' trackable unit is checked against the despatch list and written here into Table1, tblGRNDetail,
' tblProductList, tblTrackableItem and tblInventory. The owner is either frmGRNInternal or
' frmInternalReceiveAdvance, and shared state such as the negative TempID counter and the dispatch
' site lives on that owner behind forwarding members. The Load handler must fill the lookup, cache
' and format tables before any search or refresh runs.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Needs SalestarOwner set to a frmGRNInternal or frmInternalReceiveAdvance before it is shown;
''' with any other owner the forwarding members fall back to default values (0, False) and
''' owner-side receiving does nothing.
''' </summary>
Public Class frmInternalReceiveSimple

    ' ------------------------------------------------------------------------------------------------------------------------
    ' FIELD DEFINITION: MEMBER VARIABLES
    ' ------------------------------------------------------------------------------------------------------------------------
    Private mdsLookUp As DataSet                'Dataset that holds LookUp tables
    ''' <summary>
    ''' Private copies of three session cache tables, merged in LoadTablesFromCache; the barcode
    ''' search and SetTrackableData read these copies, not the session cache.
    ''' </summary>
    Private mdsCache As DataSet                 'Dataset that holds Cached tables
    ''' <summary>
    ''' Same DataSet object the caller passed in; every receive writes into its tables, so the owner
    ''' sees the changes with no copy-back step.
    ''' </summary>
    Private mdsReceivedProducts As DataSet
    Private mbsTrackableInfo As BindingSource           'BindingSource object for gird
    ''' <summary>
    ''' One row per tracking format of the current product class, rebuilt by FillProductDetails for
    ''' each trackable product, which drops anything typed for the previous product.
    ''' </summary>
    Private mdtTrackableInfo As DataTable               'DataTable variable for the in memory table for gird
    ''' <summary>
    ''' Read by ValidateInput for each format's DataTypeID, MinLength and MaxLength.
    ''' </summary>
    Private mdtTrackableFormatAll As DataTable          'Datatable variable that contains trackable format list [Includes ALL Rows]
    ''' <summary>
    ''' Last scanned or constructor-supplied text; SearchProduct tries it first as a barcode, then
    ''' as a product code.
    ''' </summary>
    Private mstrBarcode As String
    Private mstrSupplier As String                          'Set Current Supplier Name [tblContact]
    Private miProductID As Integer
    ''' <summary>
    ''' Copied from QTYOutstanding by FillProductDetails; it guards against over-receipt and sets
    ''' the amount for Receive All on non-trackable products.
    ''' </summary>
    Private miOutstandingQty As Integer
    Private miProductClassID As Integer
    ''' <summary>
    ''' TrackableItemID of the unit about to be received. ValidateInput or ReceiveAllTrackableItems
    ''' sets it, AddNewTrackableItem and ReceiveTrackableItem use it, and ReceiveTrackableItem puts
    ''' it back to -1 after each unit.
    ''' </summary>
    Private iReceivedTrackableItemID As Integer = -1
    Private miGRNID As Integer
    Private miDespatchID As Integer
    Private miSupplierID As Integer
    ''' <summary>
    ''' Set by SelectErrorRow so that the next CellEnter opens the error cell for editing once;
    ''' CellEnter then clears it.
    ''' </summary>
    Private bInvalidString As Boolean = False
    Private bPerformValidate As Boolean                 'Variable to identify Rowentered or Rowleave event is called 
    ''' <summary>
    ''' True while FillProductDetails rebuilds and binds the grid, so RowEnter ignores the events
    ''' that binding raises.
    ''' </summary>
    Private bLoadingGrid As Boolean = False             'Varibale to identify inmemory table is loading with table values
    Private bMoreTrackable As Boolean = False
    Private bIsBulkReceive As Boolean
    Private bIsBulkOverReceiveNoPermission11 As Boolean
    Private bTrackable As Boolean                       'Item is Trackable or not
    ''' <summary>
    ''' Actual cost of the unit being received, rounded to 2 places; ReceiveTrackableItem resets it
    ''' to 0 after each unit.
    ''' </summary>
    Private dActualCost As Decimal = 0
    ''' <summary>
    ''' Average unit price worked out by ReceiveTrackableItem on the GRN detail row, then copied to
    ''' the product row's ProductPrice.
    ''' </summary>
    Private dActualCostProductPrice As Decimal = 0
    ''' <summary>
    ''' When True, trackable receipts are priced from each unit's ActualCost instead of the price
    ''' box, and the constructor adds TotalActualCost columns.
    ''' </summary>
    Private mbActualCost As Boolean = False

    ' ------------------------------------------------------------------------------------------------------------------------
    ' FIELD DEFINITION: SET/GET PROPERTIES
    ' ------------------------------------------------------------------------------------------------------------------------
    Public Property iCurrentGRNID()
        Set(ByVal value)
            ' The stored GRN id goes into every tblGRNDetail row this form creates and is passed
            ' on to the advanced form.
            Me.miGRNID = value
        End Set
        Get

        End Get
    End Property

    Public Property iCurrentDespatchID()
        Set(ByVal value)
            ' Only passed on to the advanced form opened from btnAdvanceOption_Click.
            Me.miDespatchID = value
        End Set
        Get

        End Get
    End Property

    Public Property iCurrentSupplierID()
        Set(ByVal value)
            ' Only passed on to the advanced form opened from btnAdvanceOption_Click.
            Me.miSupplierID = value
        End Set
        Get

        End Get
    End Property

    Public Property iCurrentSupplier()
        Set(ByVal value)
            Me.mstrSupplier = value
        End Set
        Get

        End Get
    End Property

    ' ------------------------------------------------------------------------------------------------------------------------
    ' PROPERTY DEFINITION:
    ' ------------------------------------------------------------------------------------------------------------------------
    Public Property TempNewPODID() As Integer
        Get
            ' The value lives on the owner form; when the owner is neither known type, the getter
            ' returns the Integer default 0 and the setter does nothing.
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).TempNewPODID
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).TempNewPODID
            Else

            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).TempNewPODID = value
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).TempNewPODID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Counter kept on the owner form so that every receive form opened from it shares one
    ''' sequence. New rows take NewTempID - 1, and ReceiveTrackableItem then lowers the counter by
    ''' one.
    ''' </summary>
    Public Property NewTempID() As Integer
        Get
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).NewTempID
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).NewTempID
            Else

            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).NewTempID = value
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).NewTempID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Site ID read from the owner. UpdateInventory writes it as the SiteID of the row that lowers
    ''' QtyDispatchedtoOtherSite. It is 0 when the owner is neither known type.
    ''' </summary>
    Public Property DispatchSiteID() As Integer
        Get
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).DispatchSiteID
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).DispatchSiteID
            Else

            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).DispatchSiteID = value
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).DispatchSiteID = value
            End If
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------------
    ' FORM EVENT DEFINITION
    ' ------------------------------------------------------------------------------------------------------------------------
    Private Sub frmInternalReceiveSimple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Order matters: the searches and FillProductDetails read mdsCache and
        ' mdtTrackableFormatAll and set cmbLocation. Each loader catches its own errors, so a
        ' failed load still lets the later steps run, and they then fail on the missing table.
        Try
            LoadLookups()                   'Load LookUp tables
            LoadTablesFromCache()           'Load Cache tables
            LoadTrackableFormats()          'Load Trackable Formats table 
            ' A barcode given to the constructor takes precedence over the product ID. If neither
            ' barcode nor product code matches, a message is shown and the controls stay unfilled.
            If mstrBarcode <> "" Then
                SearchProduct()             'Searce ProductID for given barcode
            Else
                FillProductDetails()        'Insert Proudct details to Controls
            End If

            ' Shows the starting text in the scan box; an empty barcode leaves it blank.
            txtScanBarcode.Text = mstrBarcode   'Fill Barcode value to Barcode Textbox

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtScanBarcode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanBarcode.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' Blank input is ignored, so the current product stays loaded.
                If txtScanBarcode.Text.Trim() <> "" Then
                    mstrBarcode = txtScanBarcode.Text.Trim()
                    SearchProduct()
                    ' Cleared after the search, so the flag never carries over from one product to
                    ' the next.
                    bMoreTrackable = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtQuantity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter in the quantity box goes down the same path as the OK button.
                NonTrackableItemOKFunction()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            NonTrackableItemOKFunction()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try

            ' The owner moves its own grid selection and returns the new row's ProductID; 0 or
            ' less means there was no row to move to, and this form stays on the current product.
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Dim iProductID As Integer = DirectCast(MyBase.SalestarOwner, frmGRNInternal).SelectNextRowOfProductGrid()
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Dim iProductID As Integer = DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).SelectNextRowOfProductGrid()
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try

            ' Mirror of btnNext_Click, moving the owner's selection back one row instead.
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Dim iProductID As Integer = DirectCast(MyBase.SalestarOwner, frmGRNInternal).SelectPreviousRowOfProductGrid()
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Dim iProductID As Integer = DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).SelectPreviousRowOfProductGrid()
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvTrackableInfo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrackableInfo.CellEnter
        Try
            Dim tempColIndex As Integer
            ' Column index is looked up by name, so the code does not depend on the column order
            ' set in the designer.
            tempColIndex = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))

            ' While any tracking number is blank, entering a cell jumps to that row's Value cell
            ' and sends F2, which starts editing because BindTrackableInfoGrid sets EditMode to
            ' EditOnF2.
            If Not ReadyToValidate() Then
                dgvTrackableInfo.CurrentCell = dgvTrackableInfo.Rows(e.RowIndex).Cells(tempColIndex)
                System.Windows.Forms.SendKeys.Send("{F2}")

            Else

                ' After a failed ValidateInput, the first cell entry reopens the Value cell for
                ' correction and then clears the flag, so later moves behave normally.
                If bInvalidString = True Then
                    dgvTrackableInfo.CurrentCell = dgvTrackableInfo.Rows(e.RowIndex).Cells(tempColIndex)
                    System.Windows.Forms.SendKeys.Send("{F2}")
                    bInvalidString = False
                Else

                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvTrackableInfo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvTrackableInfo.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter submits only when every row has a number; with blanks, the key press just
                ' moves between cells.
                If ReadyToValidate() Then
                    TrackableItemReceiveFunction()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvTrackableInfo_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrackableInfo.RowEnter
        Try
            ' Binding the grid raises RowEnter; bLoadingGrid makes those calls return at once.
            If bLoadingGrid = True Then Exit Sub

            ' FillProductDetails clears bPerformValidate, and it becomes True here once the user
            ' enters the last grid row; entering earlier rows leaves it False.
            If Not bPerformValidate Then
                If e.RowIndex < Me.dgvTrackableInfo.Rows.Count - 1 Then
                Else
                    bPerformValidate = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAdvanceOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanceOption.Click
        Try
            Me.Close()
            ' The advanced form gets the same product, the same shared DataSet and the same
            ' actual-cost flag, so both forms work on one set of tables.
            Dim frmInternalReceiveAdvance As New frmInternalReceiveAdvance(miProductID, mdsReceivedProducts, mbActualCost)
            frmInternalReceiveAdvance.iCurrentGRNID = miGRNID
            frmInternalReceiveAdvance.iCurrentDespatchID = miDespatchID
            frmInternalReceiveAdvance.iCurrentSupplierID = miSupplierID
            frmInternalReceiveAdvance.iCurrentSupplier = mstrSupplier
            ' This form becomes the advanced form's owner, which is how that form reaches back
            ' into this one.
            frmInternalReceiveAdvance.SalestarOwner = Me
            frmInternalReceiveAdvance.StartPosition = FormStartPosition.CenterScreen
            ' ShowDialog blocks until the advanced form closes, and the form is disposed right
            ' after.
            frmInternalReceiveAdvance.ShowDialog()
            frmInternalReceiveAdvance.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReceiveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveAll.Click
        Try
            ' Stops when nothing is outstanding, e.g. ordered 5 and received 5, before any
            ' location check or warning.
            If miOutstandingQty <= 0 Then
                MessageBox.Show("There's no items to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The location check comes before the warning, so a missing location stops the action
            ' with no warning. The warning has only an OK button, so it informs but cannot cancel.
            If Not ValidateLocation() Then Exit Sub
            MessageBox.Show("All item(s) in the despatch list will be received.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            If bTrackable Then
                ' Trackable products receive each still-unreceived despatched unit; the refresh
                ' afterwards shows the new counts.
                ReceiveAllTrackableItems()
                FillProductDetails()
            Else
                If miOutstandingQty = 0 Then
                    Exit Sub
                End If
                ' Receives the whole outstanding amount at the price in the price box; CDec throws
                ' on a non-numeric price, the Catch shows the message and nothing is received.
                ReceiveNonTrackableItem(miOutstandingQty, CDec(txtReceivingPrice.Text), cmbLocation.SelectedValue, miProductID)
                FillProductDetails()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        ' Every non-digit character is swallowed, so typed input has no sign, decimal point or
        ' space, which keeps CInt in NonTrackableItemOKFunction from seeing them.
        e.Handled = Not Char.IsDigit(e.KeyChar)
    End Sub

    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Try
            ' One Receive button serves both kinds of product; bTrackable was set by the last
            ' FillProductDetails.
            If bTrackable Then
                TrackableItemReceiveFunction()
            Else
                NonTrackableItemOKFunction()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New(ByVal strBarcode As String, ByVal iProductID As Integer, ByRef dsReceivedProducts As DataSet, Optional ByVal bActualCost As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mstrBarcode = strBarcode
        ' Kept as a reference, so every row this form adds or changes appears in the caller's
        ' tables.
        mdsReceivedProducts = dsReceivedProducts


        miProductID = iProductID
        mbActualCost = bActualCost

        ' Actual-cost mode writes TotalActualCost on tblProductList and tblGRNDetail rows. The
        ' Decimal column is added only when missing, so opening the form again on the same DataSet
        ' adds nothing.
        If mbActualCost Then
            If mdsReceivedProducts.Tables("tblProductList") IsNot Nothing Then
                If Not mdsReceivedProducts.Tables("tblProductList").Columns.Contains("TotalActualCost") Then
                    Dim DataColumn As New DataColumn("TotalActualCost")
                    DataColumn.DataType = System.Type.GetType("System.Decimal")
                    mdsReceivedProducts.Tables("tblProductList").Columns.Add(DataColumn)
                End If
            End If

            If mdsReceivedProducts.Tables("tblGRNDetail") IsNot Nothing Then
                If Not mdsReceivedProducts.Tables("tblGRNDetail").Columns.Contains("TotalActualCost") Then
                    Dim DataColumn As New DataColumn("TotalActualCost")
                    DataColumn.DataType = System.Type.GetType("System.Decimal")
                    mdsReceivedProducts.Tables("tblGRNDetail").Columns.Add(DataColumn)
                End If
            End If

        End If


        ' Table1 gets ActualCost whatever the mode, because both trackable receive paths write
        ' that column.
        If mdsReceivedProducts.Tables("Table1") IsNot Nothing Then
            If Not mdsReceivedProducts.Tables("Table1").Columns.Contains("ActualCost") Then
                Dim DataColumn As New DataColumn("ActualCost")
                DataColumn.DataType = System.Type.GetType("System.Decimal")
                mdsReceivedProducts.Tables("Table1").Columns.Add(DataColumn)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbLocation with the locations of the logged-in site, so SelectedValue is a
    ''' LocationID; the receive methods write that ID into tblGRNDetail, tblTrackableItem and
    ''' tblInventory.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            mdsLookUp = New DataSet

            ' Location table
            mdsLookUp.Merge(oWS.SiteLocationList(mCommon.LogedInSiteID, True, False, False, False, cSession.DealerCode))
            With cmbLocation
                .DataSource = Me.mdsLookUp.Tables("tblLocation")
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadTablesFromCache()
        Try

            ' A new DataSet on each load, so tables from an earlier load are not merged twice.
            mdsCache = New DataSet
            mdsCache.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableItem"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadTrackableFormats()
        Try
            ' Only the tblTrackableFormat table of the returned DataSet is kept.
            mdtTrackableFormatAll = oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SearchProduct()
        Try
            ' The global barcode table is tried first; only if that fails is the text treated as a
            ' product code from this GRN's product list. Either hit sets miProductID and refreshes
            ' the form.
            If SearchProductByBarcode() Then
                FillProductDetails()
            Else
                If SearchProductByProductCode() Then
                    FillProductDetails()
                Else
                    MessageBox.Show("Cannot find product lines for the given data.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function SearchProductByBarcode() As Boolean
        Try

            'First search for Barcode not product code [check global barcode tblProductBarcode]
            If mdsCache.Tables("tblProductBarcode").Select("Barcode='" & mstrBarcode.Replace("'", "''") & "'").Length > 0 Then
                Dim drProduct As DataRow = mdsCache.Tables("tblProductBarcode").Select("Barcode='" & mstrBarcode.Replace("'", "''") & "'")(0)
                ' A barcode match does not prove the product is on this GRN; FillProductDetails
                ' shows a message in that case.
                miProductID = drProduct("ProductID")
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' After the message the function returns the default False, so SearchProduct goes on
            ' to the product-code search.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Private Function SearchProductByProductCode() As Boolean
        Try
            ' Only products already listed for this GRN can match here.
            If mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & mstrBarcode.Replace("'", "''") & "'").Length > 0 Then
                Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & mstrBarcode.Replace("'", "''") & "'")(0)
                miProductID = drProduct("ProductID")
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Refreshes every control from the shared tables for miProductID; callers run it after each
    ''' receive to show the new counts and to reset the trackable grid.
    ''' </summary>
    Private Sub FillProductDetails()
        Try
            If mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID).Length > 0 Then
                Dim drDespatched As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
                Dim iLocationID As Integer = 0
                ' A GRN detail row exists once something has been received for the product. Its
                ' StoreLocationID, if not null, becomes the combo's selection; otherwise the
                ' previous selection stays.
                If mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & miProductID).Length > 0 Then
                    Dim GRNDetail As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & miProductID)(0)
                    iLocationID = IIf(IsDBNull(GRNDetail("StoreLocationID")), 0, GRNDetail("StoreLocationID"))
                End If


                lblProductName.Text = drDespatched("ProductName")
                lblOrdered.Text = drDespatched("OrderQuantity")
                lblReceived.Text = drDespatched("QTYReceived")
                ' Prices are rounded to 2 places away from zero, so 2.125 shows as 2.13; a null
                ' price shows as 0.
                txtReceivingPrice.Text = Math.Round(IIf(IsDBNull(drDespatched("ProductPrice")), 0.0, drDespatched("ProductPrice")), 2, MidpointRounding.AwayFromZero)
                lblPrice.Text = cSession.CurrencySymbol & Math.Round(IIf(IsDBNull(drDespatched("ProductPrice")), 0.0, drDespatched("ProductPrice")), 2, MidpointRounding.AwayFromZero)

                txtQuantity.Text = drDespatched("QTYOutstanding")
                ' QTYOutstanding comes from CalculateOutstanding, which never leaves it below 0.
                miOutstandingQty = drDespatched("QTYOutstanding")
                miProductClassID = drDespatched("ProductClassID")

                If iLocationID <> 0 Then
                    cmbLocation.SelectedValue = iLocationID
                End If

                ' bTrackable decides which panel shows and what Receive does. pnlTrackableError is
                ' hidden so an earlier validation message disappears on refresh.
                If (drDespatched("bTrackable")) Then
                    bTrackable = True
                    pnlTrackable.Visible = True
                    pnlTrackableError.Visible = False
                    bPerformValidate = False
                    ' bLoadingGrid surrounds the rebuild so the binding's RowEnter calls do
                    ' nothing.
                    bLoadingGrid = True
                    ' Order matters: the table must exist before SetTrackableData fills it and
                    ' before the grid binds to its DefaultView.
                    CreateTrackableFormatDataset()
                    SetTrackableData()
                    BindTrackableInfoGrid()
                    Dim tempColIndex As Integer
                    tempColIndex = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))
                    ' Selects the first Value cell, ready for a scan. If the class has no tracking
                    ' formats, Rows(0) throws and the Catch shows its message.
                    dgvTrackableInfo.Rows(0).Cells(tempColIndex).Selected = True
                    dgvTrackableInfo.Select()
                    bLoadingGrid = False

                Else
                    bTrackable = False
                    pnlTrackable.Visible = False
                    txtQuantity.Select()
                End If

                'Select the receive product grid row which is related to the product ID [Will be used when came from receive advance usercontrol]
                If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                    ' Keeps the owner's grid selection on the product shown here.
                    DirectCast(MyBase.SalestarOwner, frmGRNInternal).SelectGridRowByProductID(miProductID)
                ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                    DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).SelectGridRowByProductID(miProductID)
                End If

                'If not NonTrackable item and default location is there and not in default location, receive should be prohibited
                Dim bAllowReceiving As Boolean = CheckLocationStatusByProductID(miProductID)

                ' The owner decides whether the location may change for this product; a False
                ' result locks the combo on the location chosen above.
                cmbLocation.Enabled = bAllowReceiving

            Else
                ' Reached when miProductID is not in this GRN's product list, e.g. a global
                ' barcode for a product that was not despatched; the controls keep their earlier
                ' values.
                MessageBox.Show("Cannot find product in the GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub NonTrackableItemOKFunction()
        Try

            ' Checks run in order: product, location, quantity, fully received, over-receipt. The
            ' first one that fails shows a message and ends the call.
            If miProductID <= 0 Then
                MessageBox.Show("Please select a valid product to receive items", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Not ValidateLocation() Then Exit Sub

            ' Blank or zero is refused. The text is compared with 0 as a number, so "00" counts as
            ' zero too.
            If txtQuantity.Text.Trim() = "" OrElse txtQuantity.Text = 0 Then
                ' Please enter valid quantity
                MessageBox.Show("Please enter valid quantity", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' Typed text holds digits only, so CInt fails for values beyond the Integer range, and
            ' those end in the Catch below.
            Dim iReceivedQTY As Integer = CInt(txtQuantity.Text)

            ' A fully received product is refused even for a valid quantity, e.g. ordered 5 and
            ' received 5.
            If miOutstandingQty = 0 Then
                ' Product name fully received.
                MessageBox.Show(lblProductName.Text.Trim() & " " & TranslateText("fully received.", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Example: with 3 outstanding, entering 4 is refused and entering 3 receives
            ' everything.
            If iReceivedQTY > miOutstandingQty Then
                'Validate over receive
                MessageBox.Show("Cannot receive more than outstanding quantity", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            End If


            ' The owner does the actual receive; a False result leaves the form as it is so the
            ' entry can be corrected.
            If Not ReceiveNonTrackableItem(iReceivedQTY, CDec(txtReceivingPrice.Text), cmbLocation.SelectedValue, miProductID) Then Exit Sub

            'Select the receive product grid row which is related to the product ID [Will be used when came from receive advance usercontrol]
            If TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                ' Only the advanced owner is re-synced here; FillProductDetails below selects the
                ' row on either owner type anyway.
                DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).SelectGridRowByProductID(miProductID)
            End If
            FillProductDetails()
            ' Focus goes back to the scan box, ready for the next product.
            txtScanBarcode.Select()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Needs mdtTrackableInfo from CreateTrackableFormatDataset and miProductClassID from
    ''' FillProductDetails. It appends one row per format of the class and leaves
    ''' TrackableFormatNumber null for the user to fill in.
    ''' </summary>
    Public Sub SetTrackableData()
        ' ProductClassID is an integer, so the filter needs no quoting.
        For Each drProductClassTracking As DataRow In mdsCache.Tables("tblProductClassTracking").Select("ProductClassID=" & miProductClassID)

            Dim drNew As DataRow = mdtTrackableInfo.NewRow()
            drNew("TrackableFormatName") = drProductClassTracking("TrackableFormatName")
            drNew("TrackableFormatTypeID") = drProductClassTracking("TrackableFormatTypeID")
            drNew("TrackableFormatID") = drProductClassTracking("TrackableFormatID")
            mdtTrackableInfo.Rows.Add(drNew)

        Next

    End Sub

    ''' <summary>
    ''' Each call replaces the table object, so the grid must be bound again afterwards, as
    ''' FillProductDetails does.
    ''' </summary>
    Private Sub CreateTrackableFormatDataset()

        Try
            mdtTrackableInfo = New DataTable
            mdtTrackableInfo.Columns.Add("TrackableFormatID", System.Type.GetType("System.Int32"))
            mdtTrackableInfo.Columns.Add("TrackableFormatTypeID", System.Type.GetType("System.Int32"))
            mdtTrackableInfo.Columns.Add("TrackableFormatName", System.Type.GetType("System.String"))
            mdtTrackableInfo.Columns.Add("TrackableFormatNumber", System.Type.GetType("System.String"))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function BindTrackableInfoGrid(Optional ByVal bAll As Boolean = True)

        Try
            GridStyling(Me.dgvTrackableInfo)
            dgvTrackableInfo.AllowUserToAddRows = False
            dgvTrackableInfo.AllowUserToDeleteRows = False
            dgvTrackableInfo.MultiSelect = False

            ' Cells open for editing only on F2, which CellEnter sends itself when a number is
            ' still missing.
            dgvTrackableInfo.EditMode = DataGridViewEditMode.EditOnF2

            mbsTrackableInfo = New BindingSource
            mbsTrackableInfo.DataSource = mdtTrackableInfo.DefaultView
            ' The grid gets the DataView, not the BindingSource, so both sit on the same view, and
            ' row positions from mbsTrackableInfo.Find line up with grid rows.
            dgvTrackableInfo.DataSource = mbsTrackableInfo.DataSource


            For Each col As DataGridViewColumn In dgvTrackableInfo.Columns
                Select Case col.Name
                    Case "TrackableFormat"
                        col.Width = 170
                        col.DataPropertyName = "TrackableFormatName"
                        col.HeaderText = "Trackable Format"
                        col.HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                        ' Format names are read-only; only the Value column takes input.
                        col.ReadOnly = True
                        col.SortMode = DataGridViewColumnSortMode.NotSortable

                    Case "Value"
                        col.Width = 170
                        col.DataPropertyName = "TrackableFormatNumber"
                        col.SortMode = DataGridViewColumnSortMode.NotSortable
                    Case Else
                        col.Visible = False ' hide all columns not listed above
                End Select

            Next

            GridStylingSetEditableColor(Me.dgvTrackableInfo)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Checks in two phases. First each typed number is checked against its format's rules,
    ''' stopping at the first bad row; then the whole set is matched against the despatch list and
    ''' against units already received. On success, iReceivedTrackableItemID and dActualCost are
    ''' left set for AddNewTrackableItem.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Try

            For Each drTrackableInfo As DataRow In mdtTrackableInfo.Rows


                ' A blank number stops validation at that row; the error cell is selected so
                ' CellEnter reopens it.
                If IsDBNull(drTrackableInfo("TrackableFormatNumber")) Or drTrackableInfo("TrackableFormatNumber").ToString.Trim = "" Then
                    SetGridError("Please enter trackable details.")
                    SelectErrorRow(drTrackableInfo("TrackableFormatID"))
                    Return False
                Else
                    ' Rules come from the full format list; a format missing from it skips every
                    ' type and length check for that row.
                    Dim drArr As DataRow() = mdtTrackableFormatAll.Select("TrackableFormatID=" & drTrackableInfo("TrackableFormatID"))

                    If drArr.Length > 0 Then

                        Dim strDataType As String
                        ' DataTypeID 1, 2 or 3 picks the wording; any other ID leaves strDataType
                        ' empty, and ValidateInputText then accepts any text.
                        Select Case drArr(0)("DataTypeID")
                            Case 1
                                strDataType = "characters"
                            Case 2
                                strDataType = "numbers"
                            Case 3
                                strDataType = "characters/numbers"
                        End Select

                        Dim strError As String = "Please enter [DataType] for [TrackableFormatName]."

                        ' Example: type 2 with "12A" fails at 'A', and the message reads "Please
                        ' enter numbers for" followed by the row's format name.
                        If Not ValidateInputText(drTrackableInfo("TrackableFormatNumber"), drArr(0)("DataTypeID")) Then
                            If drArr(0)("DataTypeID") = 1 Then
                                strError = Replace(strError, "[DataType]", strDataType, , , CompareMethod.Text).Replace("[TrackableFormatName]", drTrackableInfo("TrackableFormatName"))
                                SetGridError(strError)

                            ElseIf drArr(0)("DataTypeID") = 2 Then
                                strError = Replace(strError, "[DataType]", strDataType, , , CompareMethod.Text).Replace("[TrackableFormatName]", drTrackableInfo("TrackableFormatName"))
                                SetGridError(strError)
                            ElseIf drArr(0)("DataTypeID") = 3 Then
                                strError = Replace(strError, "[DataType]", strDataType, , , CompareMethod.Text).Replace("[TrackableFormatName]", drTrackableInfo("TrackableFormatName"))
                                SetGridError(strError)
                            End If

                            SelectErrorRow(drTrackableInfo("TrackableFormatID"))
                            Return False
                        End If

                        strError = "Please enter minimum of [MinLength] [DataType] for [TrackableFormatName]."
                        ' A limit of 0 turns the check off. Example: MinLength 6 and "AB12" (4
                        ' characters) with DataTypeID 3 gives "Please enter minimum of 6
                        ' characters/numbers for" and the format name.
                        If drTrackableInfo("TrackableFormatNumber").ToString.Length < drArr(0)("MinLength") And drArr(0)("MinLength") <> 0 Then
                            strError = Replace(strError, "[MinLength]", drArr(0)("MinLength"), , , CompareMethod.Text).Replace("[DataType]", strDataType).Replace("[TrackableFormatName]", drTrackableInfo("TrackableFormatName"))
                            SetGridError(strError)
                            SelectErrorRow(drTrackableInfo("TrackableFormatID"))
                            Return False
                        End If


                        strError = "Please enter maximum of [MaxLength] [DataType] for [TrackableFormatName]."
                        ' Same rule for the upper limit: MaxLength 10 refuses a 12-character
                        ' number, and 0 means no limit.
                        If drTrackableInfo("TrackableFormatNumber").ToString.Length > drArr(0)("MaxLength") And drArr(0)("MaxLength") <> 0 Then
                            strError = Replace(strError, "[MaxLength]", drArr(0)("MaxLength"), , , CompareMethod.Text).Replace("[DataType]", strDataType).Replace("[TrackableFormatName]", drTrackableInfo("TrackableFormatName"))
                            SetGridError(strError)
                            SelectErrorRow(drTrackableInfo("TrackableFormatID"))
                            Return False
                        End If

                    End If
                End If

            Next

            ' Check whether the stock is present in the product tracking
            Dim strFilterText As String = ""
            ' Builds one clause per grid row joined by OR, e.g. two formats give
            ' (TrackableFormatID='5' AND TrackableNo='A1') OR (TrackableFormatID='9' AND
            ' TrackableNo='B2'); quotes inside the numbers are doubled.
            For Each drTrackableInfo As DataRow In mdtTrackableInfo.Rows
                If strFilterText = "" Then
                    strFilterText = "(TrackableFormatID='" & drTrackableInfo("TrackableFormatID") & "' AND TrackableNo='" & drTrackableInfo("TrackableFormatNumber").ToString.Replace("'", "''") & "')"
                Else
                    strFilterText = strFilterText & " OR " & "(TrackableFormatID='" & drTrackableInfo("TrackableFormatID") & "' AND TrackableNo='" & drTrackableInfo("TrackableFormatNumber").ToString.Replace("'", "''") & "')"
                End If
            Next

            ' A despatched row of this product that matches any one pair is enough, and the first
            ' match supplies the unit's TrackableItemID.
            Dim drArrDespatched As DataRow() = mdsReceivedProducts.Tables("tblDespatchedItems").Select("ProductID = " & miProductID & " AND (" & strFilterText & ")")
            If drArrDespatched.Length = 0 Then
                SetGridError("Item cannot be found in the despatch list.")
                Return False
            End If

            'Check wether the same item is already received
            Dim drArrGRN As DataRow() = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID = " & drArrDespatched(0)("TrackableItemID"))
            ' The ID is stored before the duplicate checks, so it is set even when they fail.
            iReceivedTrackableItemID = drArrDespatched(0)("TrackableItemID")
            ' ReceiveTrackableItem adds a tblTrackableItem row for each unit it receives, so an
            ' existing row with this ID counts as already received.
            If drArrGRN.Length <> 0 Then
                SetGridError("Item already received.")
                Return False
            End If

            ' tblReceivedItem is checked as well; a hit in either table refuses the unit.
            Dim currentReceivedItem As DataRow() = mdsReceivedProducts.Tables("tblReceivedItem").Select("TrackableItemID = " & drArrDespatched(0)("TrackableItemID"))
            'Check wether the same item is already received
            If currentReceivedItem.Length <> 0 Then
                SetGridError("Item already received.")
                Return False
            End If

            ' Cost of the matched unit, rounded to 2 places away from zero; a null cost counts as
            ' 0.
            dActualCost = Math.Round(IIf(IsDBNull(drArrDespatched(0)("ActualCost")), 0, drArrDespatched(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)


            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any error makes validation fail, so no receive follows.
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Checks each character against the rule for the data type. Empty text passes because the loop
    ''' never runs, and unknown type IDs pass too. Char.IsLetter and Char.IsDigit accept any Unicode
    ''' letter or decimal digit, not only ASCII.
    ''' </summary>
    Private Function ValidateInputText(ByVal sText As String, ByVal iDataTypeID As Integer) As Boolean
        Try

            If iDataTypeID = 1 Then ' CharacterOnly

                For Each chItem As Char In sText.ToCharArray
                    If Not Char.IsLetter(chItem) Then Return False
                Next

            ElseIf iDataTypeID = 2 Then ' NumbersOnly

                For Each chItem As Char In sText.ToCharArray
                    If Not Char.IsDigit(chItem) Then Return False
                Next

            ElseIf iDataTypeID = 3 Then ' Character and Number

                For Each chItem As Char In sText.ToCharArray
                    ' Example: "AB-12" fails here at the hyphen.
                    If Not Char.IsLetterOrDigit(chItem) Then Return False
                Next

            End If


            Return True

        Catch ex As Exception

        End Try
    End Function


    Private Sub SetGridError(ByVal strError As String)
        Try

            ' The message stays up until the next FillProductDetails hides the panel.
            lblErrorMsg.Text = strError
            pnlTrackableError.Visible = True
            System.Media.SystemSounds.Exclamation.Play()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SelectErrorRow(ByVal TrackableFormatID As Integer)

        Try

            Dim iTempColIndex As Integer = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))


            ' Makes the next CellEnter open this cell for editing.
            bInvalidString = True
            ' Clearing the current cell first leaves only the error cell selected.
            dgvTrackableInfo.CurrentCell = Nothing

            ' Find maps the format ID to a row index through the binding source. This matches grid
            ' order because both columns are NotSortable. If no row matches, Find returns -1 and
            ' Rows(-1) throws into the Catch.
            dgvTrackableInfo.Rows(mbsTrackableInfo.Find("TrackableFormatID", TrackableFormatID)).Cells(iTempColIndex).Selected = True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub ReceiveAllTrackableItems()
        Try

            ' A missing or empty despatch table ends the call with nothing received.
            If IsNothing(mdsReceivedProducts.Tables("tblDespatchedItems")) Then Exit Sub
            If mdsReceivedProducts.Tables("tblDespatchedItems").Rows.Count <= 0 Then Exit Sub
            ' Walks every despatched row of the current product and builds each Table1 row from
            ' despatch data instead of grid input.
            Dim drDespatchedItems As DataRow() = mdsReceivedProducts.Tables("tblDespatchedItems").Select("ProductID=" & miProductID)
            For Each drDespatch As DataRow In drDespatchedItems

                Dim iTrackableItemID As Integer = drDespatch("TrackableItemID")

                Dim drGRN As DataRow() = mdsReceivedProducts.Tables("tblReceivedItem").Select("TrackableItemID = " & iTrackableItemID)
                ' A unit already in tblReceivedItem is skipped.
                If drGRN.Length <> 0 Then
                    'Do nothing
                Else

                    ' A tblTrackableItem row for the unit with any status other than 4 also skips
                    ' it; a unit with no row there, or only rows with status 4, is received.
                    Dim drArr As DataRow() = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID = " & iTrackableItemID & " AND ItemStatusID <> 4")
                    If drArr.Length <> 0 Then
                        'Do nothing
                    Else

                        ' There is one despatched row per tracking format of the unit; each fills
                        ' the Table1 column named after its TrackableFormatID, e.g. rows for
                        ' formats 5 and 9 fill columns "5" and "9".
                        Dim drArrTemp As DataRow() = mdsReceivedProducts.Tables("tblDespatchedItems").Select("TrackableItemID = " & iTrackableItemID)

                        Dim newDR As DataRow = mdsReceivedProducts.Tables("Table1").NewRow()

                        ' The product row supplies DespatchDetailID; indexing (0) throws if the
                        ' product is missing from the list, and the Catch ends the loop.
                        Dim drGRDetail As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID=" & miProductID)(0)


                        newDR("TrackableItemID") = iTrackableItemID
                        newDR("DespatchDetailID") = drGRDetail("DespatchDetailID")
                        newDR("ItemStatusID") = 1
                        newDR("ItemStatusName") = "In Stock"
                        ' The counter is not decremented here. ReceiveTrackableItem gives its
                        ' tblTrackableItem row the same NewTempID - 1 and then decrements, so
                        ' both rows carry one TempID. Example: a counter of -3 gives both rows -4.
                        newDR("TempID") = Me.NewTempID - 1      'Assign newTemp id to New row

                        For iIndex As Integer = 0 To drArrTemp.Length - 1
                            newDR(CStr(drArrTemp(iIndex).Item("TrackableFormatID"))) = drArrTemp(iIndex).Item("TrackableNo")
                        Next
                        ' Cost is taken from the unit's first despatched row, rounded to 2 places;
                        ' a null cost counts as 0.
                        newDR("ActualCost") = Math.Round(IIf(IsDBNull(drArrTemp(0)("ActualCost")), 0, drArrTemp(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)
                        mdsReceivedProducts.Tables("Table1").Rows.Add(newDR)

                        ' Sets the two fields ReceiveTrackableItem reads, so the call below books
                        ' this unit.
                        iReceivedTrackableItemID = iTrackableItemID

                        dActualCost = Math.Round(IIf(IsDBNull(drArrTemp(0)("ActualCost")), 0, drArrTemp(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)

                        ' ReceiveTrackableItem is called once per unit, so product counts and
                        ' inventory rows rise one at a time.
                        ReceiveTrackableItem()

                    End If
                End If

            Next

        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after ValidateInput has succeeded. It copies the grid entries into a new Table1 row for
    ''' iReceivedTrackableItemID, then calls ReceiveTrackableItem to update the other tables.
    ''' </summary>
    Private Function AddNewTrackableItem()
        Try

            Dim currencyManager1 As CurrencyManager = Me.BindingContext(Me.dgvTrackableInfo.DataSource)
            Dim dvListView As DataRowView = currencyManager1.Current

            'Add New Item to main temp table

            Dim drNewGRN As DataRow = mdsReceivedProducts.Tables("Table1").NewRow()

            ' DespatchDetailID links the Table1 row to the product's despatch line.
            Dim drGRDetail As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID=" & miProductID)(0)


            drNewGRN("TrackableItemID") = iReceivedTrackableItemID
            drNewGRN("DespatchDetailID") = drGRDetail("DespatchDetailID")
            drNewGRN("ItemStatusID") = 1
            drNewGRN("ItemStatusName") = "In Stock"


            ' Same value ReceiveTrackableItem gives its tblTrackableItem row, so the two rows
            ' share one TempID.
            drNewGRN("TempID") = Me.NewTempID - 1  'Assign newTemp id to New row


            For Each drTrackableInfo As DataRow In mdtTrackableInfo.Rows
                ' Each typed number goes into the Table1 column named after its format ID, so
                ' Table1 needs one column per format.
                drNewGRN(CStr(drTrackableInfo("TrackableFormatID"))) = drTrackableInfo("TrackableFormatNumber")
            Next


            Dim drArrTemp As DataRow() = mdsReceivedProducts.Tables("tblDespatchedItems").Select("TrackableItemID = " & iReceivedTrackableItemID)
            If drArrTemp.Length > 0 Then
                ' Cost comes from the despatch row of the unit; with no such row, ActualCost stays
                ' null.
                drNewGRN("ActualCost") = Math.Round(IIf(IsDBNull(drArrTemp(0)("ActualCost")), 0, drArrTemp(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)
            End If
            mdsReceivedProducts.Tables("Table1").Rows.Add(drNewGRN)

            Call ReceiveTrackableItem()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Books exactly one unit: updates or creates the GRN detail row of the product's despatch
    ''' line, raises the product counters, adds a tblTrackableItem row and inventory rows. Callers
    ''' set iReceivedTrackableItemID and dActualCost first, and both are reset at the end.
    ''' </summary>
    Private Function ReceiveTrackableItem()
        Try
            Dim iQtyReceived As Integer = 1
            Dim bOverReceive As Boolean = False

            Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
            Dim iDespatchDetailID As Integer = drProduct("DespatchDetailID")

            ' GRN detail rows are keyed by the despatch line, so all units of one product add up
            ' in a single row.
            Dim drArrGRNDetail As DataRow() = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            drArrGRNDetail = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)


            '--------------------------------------------------------------------
            ' Table: tblGRNDetail
            '--------------------------------------------------------------------
            If drArrGRNDetail.Length = 0 Then
                'its a new GRN Detail reference for the given despatch Detail ID
                Dim drGRNDetail As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow()
                ' First unit for this despatch line: QtyReceived starts at 1, and in actual-cost
                ' mode the price and TotalActualCost both equal that unit's cost.
                With drGRNDetail
                    .Item("GRNID") = miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = iQtyReceived

                    .Item("bTrackable") = drProduct("bTrackable")
                    If mbActualCost Then
                        .Item("ProductPrice") = dActualCost
                        .Item("TotalActualCost") = dActualCost
                        dActualCostProductPrice = dActualCost
                    Else
                        .Item("ProductPrice") = CDec(txtReceivingPrice.Text)
                    End If

                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")
                    mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
                End With

            Else
                Dim drGRNDetail As DataRow = drArrGRNDetail(0)

                drGRNDetail.Item("GRNID") = miGRNID
                drGRNDetail.Item("DespatchDetailID") = iDespatchDetailID
                drGRNDetail.Item("ProductID") = drProduct("ProductID")
                drGRNDetail.Item("StoreLocationID") = cmbLocation.SelectedValue

                ' A null quantity counts as 0 before adding this unit.
                If drGRNDetail.Item("QtyReceived") Is DBNull.Value Then
                    drGRNDetail.Item("QtyReceived") = iQtyReceived
                Else
                    drGRNDetail.Item("QtyReceived") = drGRNDetail.Item("QtyReceived") + iQtyReceived
                End If

                ' Actual-cost mode keeps a running average: units costing 10 then 14 give
                ' TotalActualCost 24 and ProductPrice 24 / 2 = 12. Otherwise the price box
                ' overwrites the price on each unit.
                If mbActualCost Then
                    If drGRNDetail.Item("QtyReceived") = 1 Then
                        drGRNDetail.Item("ProductPrice") = dActualCost
                        drGRNDetail.Item("TotalActualCost") = dActualCost
                        dActualCostProductPrice = dActualCost
                    Else

                        drGRNDetail.Item("TotalActualCost") = IIf(IsDBNull(drGRNDetail.Item("TotalActualCost")), 0, drGRNDetail.Item("TotalActualCost")) + dActualCost
                        drGRNDetail.Item("ProductPrice") = drGRNDetail.Item("TotalActualCost") / drGRNDetail.Item("QtyReceived")


                        dActualCostProductPrice = drGRNDetail.Item("ProductPrice")
                    End If
                Else
                    drGRNDetail.Item("ProductPrice") = CDec(txtReceivingPrice.Text)
                End If

                drGRNDetail.Item("Note") = ""
                drGRNDetail.Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                drGRNDetail.Item("bNotInPO") = drProduct("bNotInPO")

            End If
            '--------------------------------------------------------------------
            ' Table: tblProductList
            '--------------------------------------------------------------------
            drProduct("QTYReceived") = drProduct("QTYReceived") + iQtyReceived      'Increment the QTYReceived - from the given amount of Qty
            ' QTYReceived and TotalReceived both rise by 1; TotalReceived feeds
            ' CalculateOutstanding.
            drProduct("TotalReceived") = drProduct("TotalReceived") + iQtyReceived
            If mbActualCost Then
                ' The product's TotalActualCost adds up all unit costs, and its price copies the
                ' average just set on the GRN detail row.
                drProduct("TotalActualCost") = IIf(IsDBNull(drProduct("TotalActualCost")), 0, drProduct("TotalActualCost")) + dActualCost
                drProduct("ProductPrice") = dActualCostProductPrice
            Else
                drProduct("ProductPrice") = CDec(txtReceivingPrice.Text)
            End If


            ' Runs after the price update, so Total uses the new price.
            CalculateOutstanding(drProduct)

            If Not bOverReceive Then
                ' The sound plays only when receipts reach the ordered amount exactly, e.g. on the
                ' 5th unit of 5; bOverReceive stays False in this method.
                If drProduct("TotalReceived") = drProduct("OrderQuantity") Then
                    System.Media.SystemSounds.Asterisk.Play()
                End If
            End If


            '--------------------------------------------------------------------
            ' Table: tblTrackableItem
            '--------------------------------------------------------------------
            Dim drNewTrackableItem As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").NewRow()
            With drNewTrackableItem
                .Item("TrackableItemID") = iReceivedTrackableItemID
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = drProduct("ProductID")
                .Item("ItemStatusID") = 1
                .Item("LocationID") = cmbLocation.SelectedValue
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                ' Matches the TempID already given to the Table1 row for this unit.
                .Item("TempID") = Me.NewTempID - 1  'assign NewTempId to New Row and decrement it by 1
                .Item("ActualCost") = dActualCost
                ' The counter goes down only here, after both rows have used the same value.
                Me.NewTempID = Me.NewTempID - 1
                mdsReceivedProducts.Tables("tblTrackableItem").Rows.Add(drNewTrackableItem)
            End With
            ' Reset so a later receipt cannot reuse this unit's ID or cost.
            iReceivedTrackableItemID = -1
            dActualCost = 0

            dActualCostProductPrice = 0
            ' Passes received and rejected quantities of 0 with bIsTrackable True, so
            ' UpdateInventory moves stock by exactly 1 for this unit.
            UpdateInventory(drProduct("ProductID"), cmbLocation.SelectedValue, True, 0, 0, bOverReceive)

            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                ' Only a frmGRNInternal owner is asked to recolour its grid rows.
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).ColourGridRows()
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    Private Function RejectTrackableItem(Optional ByVal bIsOverReceive As Boolean = False)
        Try

            ' Marks the most recently added Table1 row as status 6, "Return Pool", and records one
            ' rejected unit against the product's purchase-order line.
            Dim iRowCount As Integer = mdsReceivedProducts.Tables("Table1").Rows.Count
            Dim iRejectedQty As Integer = 1

            ' With Table1 empty, no status is changed, but the counts below are still updated.
            If Not iRowCount = 0 Then
                ' Updated rejected items status as return pool
                Dim lastNewRow As DataRow = mdsReceivedProducts.Tables("Table1").Rows(iRowCount - 1)
                lastNewRow("ItemStatusID") = 6
                lastNewRow("ItemStatusID") = 6
                lastNewRow("ItemStatusname") = "Return Pool"
            End If

            Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
            Dim iPurchaseOrderDetailID As Integer = drProduct("PurchaseOrderDetailID")

            ' Unlike the receive path, this lookup uses PurchaseOrderDetailID, not
            ' DespatchDetailID.
            Dim drArrGRNDetail As DataRow() = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)


            If drArrGRNDetail.Length = 0 Then
                'its a new GRN Detail reference for the given despatch Detail ID
                Dim drGRNDetail As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow()
                With drGRNDetail
                    .Item("GRNID") = miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyRejected") = 1
                    .Item("bTrackable") = drProduct("bTrackable")
                    .Item("ProductPrice") = CDec(txtReceivingPrice.Text)
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")

                    mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
                End With

            Else
                Dim drGRNDetail As DataRow = drArrGRNDetail(0)
                ' A null QtyRejected counts as 0 before adding the rejected unit.
                If drGRNDetail.Item("QtyRejected") Is DBNull.Value Then
                    drGRNDetail.Item("QtyRejected") = iRejectedQty
                Else
                    drGRNDetail.Item("QtyRejected") = drGRNDetail.Item("QtyRejected") + iRejectedQty
                End If
                drGRNDetail.Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                drGRNDetail.Item("bNotInPO") = drProduct("bNotInPO")

            End If

            'Update Inventory

            '   decrement the QtyReserved in the inventory table
            '   if the returnpool field should be incremented then do so else leave it alone
            Dim iReturnLocationID As Integer

            ' Return location comes from the owner; with neither known type it stays 0.
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                iReturnLocationID = DirectCast(MyBase.SalestarOwner, frmGRNInternal).iDefaultReturnLocationID
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                iReturnLocationID = DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).iDefaultReturnLocationID
            End If

            ' The return location is passed as iLocationID, and the rejected quantity of 1 goes to
            ' the return pool.
            UpdateInventoryForNonTrackableReject(drProduct("ProductID"), iReturnLocationID, True, 0, iRejectedQty, bIsOverReceive)


            'Increase the QTYRejected for tblProductList
            drProduct("QTYRejected") = drProduct("QTYRejected") + iRejectedQty
            drProduct("TotalRejected") = drProduct("TotalRejected") + iRejectedQty


            ' Outstanding depends only on OrderQuantity, TotalReceived and TotalDisregarded, so a
            ' rejection leaves it unchanged; the call refreshes Total.
            CalculateOutstanding(drProduct)

            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).ColourGridRows()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Recomputes QTYOutstanding and Total on the given product row in place. Example:
    ''' OrderQuantity 10, TotalReceived 7, TotalDisregarded 1 gives 2 outstanding; QTYReceived 7 at
    ''' ProductPrice 4.50 gives Total 31.50.
    ''' </summary>
    Private Function CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            '   recalculte the QTYOutstanding depending on if the item is over received or not
            drReceivableProduct("QTYOutstanding") = (drReceivableProduct("OrderQuantity") - (drReceivableProduct("TotalReceived") + drReceivableProduct("TotalDisregarded")))


            'if theoriginal calculation returns a valure less than zero
            'the product is overreceived therefore the total outstanding
            'shoulf be zero.
            If (drReceivableProduct("QTYOutstanding") < 0) Then
                ' Over-receipt is clamped: 10 ordered with 12 received gives -2, which is stored
                ' as 0.
                drReceivableProduct("QTYOutstanding") = 0
            End If

            '   recalculate the total, sum of receiveditems multipled by the unit price
            drReceivableProduct("Total") = (drReceivableProduct("QTYReceived") * drReceivableProduct("ProductPrice"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Adds this receipt to tblInventory as three kinds of row: the stock row for the product at
    ''' its location, a row lowering QtyInTransit at the logged-in site, and a row lowering
    ''' QtyDispatchedtoOtherSite at DispatchSiteID.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceive As Boolean = False)
        Try

            Dim drInventoryAdjust As DataRow
            Dim bIsNonPOProduct As Boolean
            Dim bIsOverReceivePO As Boolean

            Dim filter As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            ' An existing row for this product and location is updated in place; otherwise a new
            ' one is added below.
            Dim drArr As DataRow() = mdsReceivedProducts.Tables("tblInventory").Select(filter)

            If drArr.Length <> 0 Then

                With drArr(0)
                    If .Item("QtyInStock") Is DBNull.Value Then .Item("QtyInStock") = 0
                    .Item("SiteID") = mCommon.LogedInSiteID
                    .Item("LocationID") = cmbLocation.SelectedValue
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    If bIsOverReceive = False Then
                        ' A trackable unit adds 1 whatever iReceivedQTY says; a non-trackable
                        ' receipt adds iReceivedQTY, e.g. stock 3 plus 4 received gives 7.
                        .Item("QtyInStock") = IIf(bIsTrackable, .Item("QtyInStock") + 1, .Item("QtyInStock") + iReceivedQTY)
                    Else
                        If bIsTrackable = False Then
                            .Item("QtyInStock") = iReceivedQTY - iRejectedQTY
                        End If
                    End If

                    ' The other quantity and value fields on the stock row are set to 0 on every
                    ' receipt.
                    .Item("QtyReserved") = 0
                    .Item("QtyOnOrder") = 0
                    .Item("QtyInTransit") = 0
                    .Item("QtyAtRepairCenter") = 0
                    .Item("QtyOnLoan") = 0
                    .Item("QtyReserved") = 0
                    .Item("InStockValue") = 0
                    .Item("OnOrderValue") = 0
                    .Item("InTransitValue") = 0
                    .Item("ReturnPoolValue") = 0
                    .Item("AtRepairCenterValue") = 0
                    .Item("OnLoanValue") = 0
                    .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With

            Else
                Dim drInventory As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
                With drInventory
                    .Item("QtyInStock") = 0
                    .Item("SiteID") = mCommon.LogedInSiteID
                    .Item("LocationID") = cmbLocation.SelectedValue
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    If bIsOverReceive = False Then
                        ' A new stock row starts at 1 for a trackable unit, or at iReceivedQTY
                        ' otherwise.
                        .Item("QtyInStock") = IIf(bIsTrackable, 1, iReceivedQTY)
                    Else
                        If bIsTrackable = False Then
                            drArr(0).Item("QtyInStock") = iReceivedQTY - iRejectedQTY
                        End If
                    End If

                    .Item("QtyReserved") = 0
                    .Item("QtyOnOrder") = 0
                    .Item("QtyInTransit") = 0
                    .Item("QtyAtRepairCenter") = 0
                    .Item("QtyOnLoan") = 0
                    .Item("QtyReserved") = 0
                    .Item("InStockValue") = 0
                    .Item("OnOrderValue") = 0
                    .Item("InTransitValue") = 0
                    .Item("ReturnPoolValue") = 0
                    .Item("AtRepairCenterValue") = 0
                    .Item("OnLoanValue") = 0
                    .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventory)
            End If

            Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)

            ' Both flags come from the product row listed for miProductID, not from the iProductID
            ' argument.
            bIsNonPOProduct = IIf(drProduct("bNotInPO") = 1, True, False)


            If drProduct("QTYOutstanding") < 0 Then
                bIsOverReceivePO = True
            End If
            '--------------------------------------------------------------------------
            ' ------------------ This is to manage OnAdvanceLink -------------------
            '--------------------------------------------------------------------------



            drInventoryAdjust = mdsReceivedProducts.Tables("tblInventory").NewRow()

            ' Delta row for the logged-in site with no LocationID: QtyInTransit is -1 for a
            ' trackable unit, or the negated quantity, e.g. -5 for 5 received.
            With drInventoryAdjust
                '   create and append a new inventory adjust object to the site inventory adjust dataset
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                '-----------------------------------------------------------------------------------------------
                ' decrement the QTY in transit in the inventory table
                ' if the over recevied product was trackable set QTY in transit to -1
                ' if the over received product was non tracble set QTY in transit to the negative versions of the
                '   received amount
                '-----------------------------------------------------------------------------------------------

                .Item("QtyInTransit") = IIf(bIsTrackable, -1, iReceivedQTY * -1)

                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventoryAdjust)

            End With


            Dim DrInventoryAdjustDispatchSite As DataRow

            DrInventoryAdjustDispatchSite = mdsReceivedProducts.Tables("tblInventory").NewRow()

            ' Second delta row, at DispatchSiteID, lowers QtyDispatchedtoOtherSite by the same
            ' amount, so 5 non-trackable units add -5 rows at both sites.
            With DrInventoryAdjustDispatchSite
                '   adjust the inventory of the site the original stock was despatched to.
                '   decrement the QtyDispatchedToOtherSite by 1x quantity of this itme
                .Item("SiteID") = DispatchSiteID
                .Item("ProductID") = iProductID
                .Item("QtyDispatchedtoOtherSite") = IIf(bIsTrackable, -1, iReceivedQTY * -1)
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(DrInventoryAdjustDispatchSite)

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Records a rejection as delta rows: QtyReturnPool rises by iRejectedQTY at the owner's
    ''' default return location, then QtyInStock falls by the same amount at the StoreLocationID of
    ''' the product's GRN detail row. Example: rejecting 2 adds +2 to the return pool and -2 to
    ''' stock.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)

        Try
            Dim iPOLocation As Integer

            Dim iReturnLocationID As Integer

            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                iReturnLocationID = DirectCast(MyBase.SalestarOwner, frmGRNInternal).iDefaultReturnLocationID
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                iReturnLocationID = DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).iDefaultReturnLocationID
            End If

            Dim filter As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim drArr As DataRow() = mdsReceivedProducts.Tables("tblInventory").Select(filter)


            'Add returnpool count to the return location
            Dim drInventoryAdjust As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With drInventoryAdjust
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventoryAdjust)


            'Deduct Qty from PO Location tblGRNDetail
            Dim drArrGRNDetail As DataRow() = mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & iProductID)

            ' With no GRN detail row for the product, the return-pool row stays but no stock is
            ' deducted.
            If drArrGRNDetail.Length = 0 Then
                Return Nothing
            Else
                iPOLocation = drArrGRNDetail(0)("StoreLocationID")
            End If

            Dim drInvAdjust As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow()

            With drInvAdjust
                '   create and append a new inventory adjust object to the site inventory adjust dataset
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iPOLocation
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' For an over-received rejection, the deduction row carries no QtyInStock change.
                If bIsOverReceived = False Then
                    .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                End If

                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInvAdjust)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' True only when every row has a non-blank number; an empty table gives True. It gates Enter
    ''' in the grid and the edit jump in CellEnter.
    ''' </summary>
    Private Function ReadyToValidate() As Boolean

        Try

            Dim bEntryComplete As Boolean = True
            For Each drTrackableInfo As DataRow In mdtTrackableInfo.Rows

                ' Or evaluates both sides, but DBNull.ToString gives an empty string, so a null
                ' value does not throw here.
                If IsDBNull(drTrackableInfo("TrackableFormatNumber")) Or drTrackableInfo("TrackableFormatNumber").ToString.Trim = "" Then
                    bEntryComplete = False
                End If

            Next

            Return bEntryComplete

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Function

    ''' <summary>
    ''' All non-trackable bookkeeping happens in the owner form; this only forwards. With an owner
    ''' of neither type, or on an exception, the result is the default False, which callers treat as
    ''' failure.
    ''' </summary>
    Public Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer, ByVal dProductPrice As Decimal, ByVal iLocationID As Integer, ByVal iProductID As Integer) As Boolean
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' The result sets cmbLocation.Enabled; with no matching owner it is False, so the combo is
    ''' disabled.
    ''' </summary>
    Public Function CheckLocationStatusByProductID(ByVal iProductID As Integer) As Boolean
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).CheckLocationStatusByProductID(iProductID)
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).CheckLocationStatusByProductID(iProductID)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Forwards to the owner's reject; returns False when the owner is neither known type.
    ''' </summary>
    Public Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Boolean
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Forwards to the owner's undo; returns False when the owner is neither known type.
    ''' </summary>
    Public Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer, ByVal iProductID As Integer) As Boolean
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' A frmGRNInternal owner exposes the flag as a field, while a frmInternalReceiveAdvance owner
    ''' is asked through its own method of the same name; otherwise the result is 0.
    ''' </summary>
    Public Function GetOverReceivesToReturnPoolFlag() As Integer
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                Return DirectCast(MyBase.SalestarOwner, frmGRNInternal).iOverReceivesToReturnPool
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                Return DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).GetOverReceivesToReturnPoolFlag()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Writes the flag through the same owner path GetOverReceivesToReturnPoolFlag reads from.
    ''' </summary>
    Public Sub SetOverReceivesToReturnPoolFlag(ByVal iValue As Integer)
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).iOverReceivesToReturnPool = iValue
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).SetOverReceivesToReturnPoolFlag(iValue)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Forwards to the owner; nothing happens when the owner is neither known type.
    ''' </summary>
    Public Sub SetQtysEffectedNow()
        Try

            'Cal parent form's functin if from adcanced usercontrol
            If TypeOf (MyBase.SalestarOwner) Is frmGRNInternal Then
                DirectCast(MyBase.SalestarOwner, frmGRNInternal).SetQtysEffectedNow()
            ElseIf TypeOf (MyBase.SalestarOwner) Is frmInternalReceiveAdvance Then
                DirectCast(MyBase.SalestarOwner, frmInternalReceiveAdvance).SetQtysEffectedNow()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub TrackableItemReceiveFunction()
        Try

            ' Receives one unit from the grid: location check, ValidateInput, write, refresh. The
            ' refresh rebuilds the grid empty, ready for the next unit's numbers.
            If Not ValidateLocation() Then Exit Sub
            If ValidateInput() Then
                AddNewTrackableItem()
                FillProductDetails()
                ' Focus goes back to the scan box only when nothing is outstanding; otherwise it
                ' stays on the grid cell that FillProductDetails selected for the next unit.
                If miOutstandingQty = 0 And bMoreTrackable = False Then txtScanBarcode.Select()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function ValidateLocation() As Boolean
        Try

            ' SelectedIndex -1 means no location is chosen, e.g. when the location list came back
            ' empty.
            If cmbLocation.SelectedIndex <= -1 Then
                MessageBox.Show("Please select a location to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                Return True

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
