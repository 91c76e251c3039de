' Imports a supplier's spreadsheet or text file of trackable item numbers into a goods-received
' receipt owned by a frmGRN or frmReceiveAdvance form. The user picks a file and sheet, maps file
' columns to fields in a combo row of dgvMapData, and that mapping is saved as a named supplier
' configuration through Common.oWS before any import. ImportFile sends the data to a web service
' for validation. On the save path the server builds the receipt; otherwise clean rows pass
' through addTrackable into the shared mdsReceivedProducts tables. SalestarOwner supplies the
' reservation flag, temp IDs and the return location.
Option Compare Text
Imports System.Data.OleDb
Imports Calritro.View.Common

Public Class frmReceiveItemFromFile
    Inherits callarel.frmBase

#Region "Field Declarations"
    Private Const miComboRowIndex As Integer = 0
    ''' <summary>
    ''' Map-field IDs that BasicMappingValidation compares with the ItemReceivingMapFieldsID value
    ''' chosen in each column's mapping combo. The same IDs come back from a saved configuration in
    ''' cmbConfiguration_SelectedIndexChanged, so these values must match the rows of
    ''' tblItemReceivingMapFields.
    ''' </summary>
    Public Const miMapFieldDoNotImport As Integer = 1
    Public Const miMapFieldIMEIID As Integer = 2
    Public Const miMapFieldSIMID As Integer = 3
    Public Const miMapFieldPhoneNumberID As Integer = 4
    Public Const miMapFieldSupplierProductCodeID As Integer = 5
    Public Const miMapFieldBatchNumberID As Integer = 6
    Public Const miMapFieldSerialNumberID As Integer = 7

    ''' <summary>
    ''' Column positions of the mapped fields, with -1 meaning not mapped. BasicMappingValidation
    ''' sets them from the mapping row. After the web service answers, ImportFile moves each mapped
    ''' one to a fixed position in the returned table, and addTrackable and AddNewTrackableItem read
    ''' rows by these positions.
    ''' </summary>
    Private miIMEIColIndex As Integer = -1
    Private miSIMColIndex As Integer = -1
    Private miPhoneNoColIndex As Integer = -1
    Private miSupProCodeColIndex As Integer = -1
    Private miBatchNoColIndex As Integer = -1
    Private miSerialNumberColIndex As Integer = -1

    ''' <summary>
    ''' Private copy of the session cache tables, filled by LoadDataFromCache. Its
    ''' tblProductClassTracking gives the trackable formats of each product class, used both for
    ''' duplicate checks in ImportFile and to build mdtTrackableInfo.
    ''' </summary>
    Private mdsCache As DataSet

    Private miConfigurationID As Integer = -1

    ''' <summary>
    ''' Full path of the chosen file, set in btnFileSearch_Click and read by LoadWorksheets and
    ''' ReadExcelFile when they build the OLE DB connection.
    ''' </summary>
    Public sXlsFilepath As String
    Public sXlsFileName As String
    Public mdsLookUp As DataSet
    Public mdsDropDown As System.Data.DataSet

    Private dtNetworkSelect As DataTable

    ''' <summary>
    ''' Holds the file rows in table tblData after ReadExcelFile. ImportFile renames and extends its
    ''' columns, merges context tables into it, and then replaces the whole dataset with the one the
    ''' web service returns.
    ''' </summary>
    Public mdsMain As DataSet
    Public dsFileData As DataSet
    Public mdsConfiguration As DataSet
    Public mdsCommissionStatement As DataSet
    Public tmpNetwork As New DataTable
    Public miServiceProviderID As Integer
    Public mstrServiceProviderName As String
    Private DtImportdata As DataTable

    ''' <summary>
    ''' Event-type mapping table (EventType, MapEventType) edited through frmMapEventType.
    ''' btnFileSearch_Click resets it to Nothing, so Open_Event rebuilds it from the data the next
    ''' time it runs.
    ''' </summary>
    Public dsFields As DataTable
    Private bFileLoaded As Boolean
    Private iLoadedConfigID As Integer = -1
    Dim dtComp As New DataTable
    Public fileDealerId As Integer
    Public fileDealerName As String
    Private iSupplierID As Integer
    Private strSupplierName As String
    ''' <summary>
    ''' Received-products dataset handed in through the constructor and shared with the owner form.
    ''' Every receive routine writes straight into its tables: tblProductList, tblGRNDetail, Table1,
    ''' tblTrackableItem, tblInventory and tblInventoryContainer.
    ''' </summary>
    Private mdsReceivedProducts As DataSet
    ''' <summary>
    ''' One row for each trackable format of the product being received. addTrackable rebuilds it
    ''' for every file row, and AddNewTrackableItem fills in TrackableFormatNumber.
    ''' </summary>
    Private mdtTrackableInfo As DataTable
    ''' <summary>
    ''' Set from system setting 44 in LoadDataFromCache. When true, LoadLookUp loads the container
    ''' tables, and the receive and reject routines look up containers and add rows to
    ''' tblInventoryContainer.
    ''' </summary>
    Private mbExpandBinBulk As Boolean = False
    Private miGRNID, miPOID As Integer
    Private mstrSupplier, mGRNREf, mInvoiceNumber, mNote As String
    Private mCourierID As Integer
    Private mdsPurchaseOrder As DataSet
    Private mdsSystemSetting As DataSet
#End Region

#Region " Properties"
    ''' <summary>
    ''' Passes through the owner's POReserved flag only when the owner is a frmGRN. For any other
    ''' owner the getter reaches End Get and yields the Boolean default False, so items are then
    ''' received as In Stock rather than Reserved.
    ''' </summary>
    Public ReadOnly Property POReserved() As Boolean
        Get
            If TypeOf SalestarOwner Is callarel.frmGRN Then
                Return CType(SalestarOwner, frmGRN).POReserved
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only the setter does anything. It stores the receipt ID in miGRNID, which ImportFile writes
    ''' to the header row sent to the server and the receive routines write to new tblGRNDetail
    ''' rows.
    ''' </summary>
    Public Property iCurrentGRNID()
        Get
        End Get
        Set(ByVal Value)
            miGRNID = Value
        End Set
    End Property

    Public Property iCurrentPOID()
        Get
        End Get
        Set(ByVal Value)
            miPOID = Value
        End Set
    End Property

    Public Property iCurrentSupplier()
        Get
        End Get
        Set(ByVal Value)
            mstrSupplier = Value
        End Set
    End Property

    ''' <summary>
    ''' The stored supplier ID picks which configurations Refresh lists, goes into the header row
    ''' and saved configurations, and is passed on to frmChangeSupplierDetail.
    ''' </summary>
    Public Property iCurrentSupplierID()
        Get
        End Get
        Set(ByVal Value)
            iSupplierID = Value
        End Set
    End Property

    ''' <summary>
    ''' The stored name is shown in txtSupplier when the form loads.
    ''' </summary>
    Public Property strCurrentSupplierName()
        Get
        End Get
        Set(ByVal value)
            strSupplierName = value
        End Set
    End Property

    ''' <summary>
    ''' Courierid, Note, GRNreference and InvoiceNumber only store values. ImportFile copies them
    ''' into the single tblDataHeader row that is merged into mdsMain before the web service call.
    ''' </summary>
    Public WriteOnly Property Courierid() As Integer
        Set(ByVal Value As Integer)
            mCourierID = Value
        End Set
    End Property

    Public WriteOnly Property Note() As String
        Set(ByVal Value As String)
            mNote = Value
        End Set
    End Property

    Public WriteOnly Property GRNreference() As String
        Set(ByVal Value As String)
            mGRNREf = Value
        End Set
    End Property
    Public WriteOnly Property InvoiceNumber() As String
        Set(ByVal Value As String)
            mInvoiceNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards the temp-ID counter to the owner form, so temp IDs stay unique across items added
    ''' here and on the owner. ReceiveTrackableItem decrements it once per item, so the IDs count
    ''' downward. With an owner of neither type the getter yields 0 and the setter does nothing.
    ''' </summary>
    Public Property NewTempID() As Integer
        Get
            If TypeOf SalestarOwner Is frmGRN Then
                Return CType(SalestarOwner, frmGRN).NewTempID
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                Return CType(SalestarOwner, frmReceiveAdvance).NewTempID
            End If
        End Get
        Set(ByVal Value As Integer)
            If TypeOf SalestarOwner Is frmGRN Then
                CType(SalestarOwner, frmGRN).NewTempID = Value
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                CType(SalestarOwner, frmReceiveAdvance).NewTempID = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The purchase order dataset. ImportFile merges its PurchaseOrder table into the data sent to
    ''' the server and reads bImportedfromASN from its first row.
    ''' </summary>
    Public Property DSPurchaseOrder() As DataSet
        Get
            Return mdsPurchaseOrder
        End Get
        Set(ByVal Value As DataSet)
            mdsPurchaseOrder = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds a settings dataset for callers. This form itself reads system settings from
    ''' cSession.SystemSettings.
    ''' </summary>
    Public Property DSSystemSetting() As DataSet
        Get
            Return mdsSystemSetting
        End Get
        Set(ByVal Value As DataSet)
            mdsSystemSetting = Value
        End Set
    End Property
#End Region

#Region " Purchase Order Trackable items check and receive functions"

    ''' <summary>
    ''' Receives every row the server did not flag. A row whose supplier product code matches no
    ''' product in tblProductList is skipped without a message, and any exception ends the loop
    ''' and is passed on to the caller.
    ''' </summary>
    Private Sub addTrackable(ByVal mdsMain As DataSet)
        Try
            ' Rebuilds mdtTrackableInfo as a new empty table. This must happen before
            ' SetTrackableData, which only appends rows to it.
            CreateTrackableFormatDataset()
            Dim i As Integer = 0
            Dim drProductColCode As DataRow()
            Dim drTrackableItemColums As DataRow()
            ' isnull makes rows whose bErrorFound is null count as clean. The rows come from the
            ' table the web service returned, and ImportFile or the server may have set
            ' bErrorFound on some of them.
            drTrackableItemColums = mdsMain.Tables(0).Select("isnull(bErrorFound,0) = 0")
            For Each dr As DataRow In drTrackableItemColums
                ' Single quotes are doubled so that a product code containing an apostrophe does
                ' not break the filter expression. miSupProCodeColIndex points at the server
                ' table's column by this time, because ImportFile has already reset it.
                drProductColCode = mdsReceivedProducts.Tables("tblProductList").Select("SupplierProductCode = '" & dr(miSupProCodeColIndex).ToString.Replace("'", "''") & "'")
                If drProductColCode.Length > 0 Then
                    i += 1
                    Debug.Print(i)
                    ' Cleared for every row so that formats of the previous product do not carry
                    ' over, since SetTrackableData appends.
                    mdtTrackableInfo.Rows.Clear()
                    SetTrackableData(CType(drProductColCode(0)("ProductID"), Integer))
                    TrackableItemReceiveFunction(drProductColCode(0)("ProductID"), dr)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the product's ProductClassID in tblProductList. It then appends one
    ''' mdtTrackableInfo row for each tracking format of that class found in the cached
    ''' tblProductClassTracking, leaving TrackableFormatNumber empty for AddNewTrackableItem to
    ''' fill. If the product is not listed, the (0) index throws.
    ''' </summary>
    Public Sub SetTrackableData(ByVal ProductID As Integer)
        Dim drProduct As DataRow
        drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & ProductID)(0)
        Dim intProductClassID As Integer = drProduct("ProductClassID")
        Dim drTrackable, dr As DataRow
        ' Fill trackable format info table
        For Each p As DataRow In mdsCache.Tables("tblProductClassTracking").Select("ProductClassID=" & intProductClassID)
            dr = mdtTrackableInfo.NewRow
            dr("TrackableFormatName") = p("TrackableFormatName")
            dr("TrackableFormatTypeID") = p("TrackableFormatTypeID")
            dr("TrackableFormatID") = p("TrackableFormatID")
            mdtTrackableInfo.Rows.Add(dr)
        Next
    End Sub

    ''' <summary>
    ''' Builds the empty per-product format table with four columns. Three are copied from
    ''' tblProductClassTracking; TrackableFormatNumber holds the number read from the file.
    ''' </summary>
    Private Sub CreateTrackableFormatDataset()
        Try
            mdtTrackableInfo = New DataTable

            mdtTrackableInfo.Columns.Add("TrackableFormatID", Type.GetType("System.Int32"))
            mdtTrackableInfo.Columns.Add("TrackableFormatTypeID", Type.GetType("System.Int32"))
            mdtTrackableInfo.Columns.Add("TrackableFormatName", Type.GetType("System.String"))
            mdtTrackableInfo.Columns.Add("TrackableFormatNumber", Type.GetType("System.String"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Gate that runs before an item is added. For a product on the purchase order (bNotInPO = 0)
    ''' with nothing outstanding, the user must hold the ReceiveItem right and the owner's
    ''' CheckDefaultReturnLocation must succeed; otherwise the method returns without adding the
    ''' item. Any exception is shown here and not rethrown, so the loop in addTrackable goes on to
    ''' the next row.
    ''' </summary>
    Private Sub TrackableItemReceiveFunction(ByVal ProductID As Integer, ByVal drTrackableDetails As DataRow)
        Try
            Dim bIsReturnPool, bNewReturnPoolDeclaired As Boolean
            Dim drProduct As DataRow
            Dim drGRNDetail() As DataRow
            Dim iQTY As Integer = 0
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & ProductID)(0)
            Dim intPODetailID As Integer = CType(drProduct("PurchaseOrderDetailID"), Integer)
            Dim iQTYoutstanding As Integer
            'Get the current GRN Detail Row
            drGRNDetail = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & intPODetailID)
            If drProduct("bNotInPO") = 0 Then
                iQTYoutstanding = (drProduct("QTYOutstanding"))
                If iQTYoutstanding = 0 Then
                    If Not frmUserRightsValidate.VerifyUserRight(RightType.ItemsOfWebSales.ReceiveItem, 2, cSession.LogedInEmployeeID, False) Then
                        If bNewReturnPoolDeclaired Then
                            bIsReturnPool = True
                        Else
                            bIsReturnPool = False
                        End If
                        Exit Sub
                    End If
                    If TypeOf SalestarOwner Is frmGRN Then
                        If Not CType(SalestarOwner, frmGRN).CheckDefaultReturnLocation() Then
                            bIsReturnPool = True
                            Exit Sub
                        End If
                    ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                        If Not CType(SalestarOwner, frmReceiveAdvance).CheckDefaultReturnLocation() Then
                            bIsReturnPool = True
                            Exit Sub
                        End If
                    End If
                End If
                ' True when outstanding is 0 or below. An outstanding of 0 has already passed the
                ' block above and goes through the same checks again. Example: outstanding 3 gives
                ' 3 - 1 = 2, so neither block runs and the item is added straight away.
                If (iQTYoutstanding - 1 < 0) Then
                    Dim iOverQty As Integer = 1 - iQTYoutstanding
                    If Not frmUserRightsValidate.VerifyUserRight(RightType.ItemsOfWebSales.ReceiveItem, 2, cSession.LogedInEmployeeID, False) Then
                        If bNewReturnPoolDeclaired Then
                            bIsReturnPool = True
                        Else
                            bIsReturnPool = False
                        End If
                        Exit Sub
                    End If
                    If TypeOf SalestarOwner Is frmGRN Then
                        If Not CType(SalestarOwner, frmGRN).CheckDefaultReturnLocation() Then
                            bIsReturnPool = True
                            Exit Sub
                        End If
                    ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                        If Not CType(SalestarOwner, frmReceiveAdvance).CheckDefaultReturnLocation() Then
                            bIsReturnPool = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Reached only when every gate has passed, or when the product is not on the purchase
            ' order.
            AddNewTrackableItem(ProductID, drTrackableDetails)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the grid row for one item to Table1 and then calls ReceiveTrackableItem, which posts
    ''' the detail, trackable and inventory rows. Errors are shown in a message box and stop only
    ''' this item.
    ''' </summary>
    Private Function AddNewTrackableItem(ByVal ProductID As Integer, ByVal drTrackableDetails As DataRow)
        Try
            Dim drAdd, drRProduct, dr As DataRow
            Dim drCol As DataRow
            Dim strBatchNumber As String
            drAdd = mdsReceivedProducts.Tables("Table1").NewRow

            'Get the current Product 
            drRProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID=" & ProductID)(0)
            drAdd("PODetailID") = drRProduct("PurchaseOrderDetailID")


            ' The grid status follows the owner's reservation flag: Reserved when the purchase
            ' order reserves stock, otherwise In Stock. RejectTrackableItem may later overwrite it
            ' with Return Pool.
            If POReserved Then
                drAdd("ItemStatusID") = ItemStatus.Reserved
                drAdd("ItemStatusName") = "Reserved"
            Else
                drAdd("ItemStatusID") = ItemStatus.InStock
                drAdd("ItemStatusName") = "In Stock"
            End If

            ' Reads NewTempID - 1 without changing the counter. ReceiveTrackableItem then gives
            ' its tblTrackableItem row the same value before decrementing, so both rows share one
            ' temp ID. Example: NewTempID -5 gives -6 to both rows, and the counter ends at -6.
            drAdd("TempID") = NewTempID - 1

            For Each dRowColumn As DataRow In mdtTrackableInfo.Rows
                Dim strTrackableItemNumber As String = ""
                ' The format type chooses the file column: 1 takes IMEI, 2 SIM, 3 phone number and
                ' 5 serial number. Any other type keeps the empty string. Appending "" turns a
                ' DBNull cell into an empty string.
                Select Case CStr(dRowColumn("TrackableFormattypeID"))
                    Case 1
                        strTrackableItemNumber = drTrackableDetails(miIMEIColIndex) & ""
                    Case 3 'Phone No
                        strTrackableItemNumber = drTrackableDetails(miPhoneNoColIndex) & ""
                    Case 2 'Sim No
                        strTrackableItemNumber = drTrackableDetails(miSIMColIndex) & ""
                    Case 5 'Serial Number
                        strTrackableItemNumber = drTrackableDetails(miSerialNumberColIndex) & ""
                End Select

                dRowColumn("TrackableFormatNumber") = strTrackableItemNumber
                ' Table1 has one column per TrackableFormatID, named by the ID as text. ImportFile
                ' later filters Table1 on "[ID]" with these values to find numbers that are
                ' already in the grid.
                drAdd(CStr(dRowColumn("TrackableFormatID"))) = strTrackableItemNumber


            Next

            strBatchNumber = ""
            ' A batch number is optional. When no column is mapped, or the cell is DBNull,
            ' BatchNumber is stored as an empty string.
            If miBatchNoColIndex >= 0 Then
                strBatchNumber = IIf(IsDBNull(drTrackableDetails(miBatchNoColIndex)), "", drTrackableDetails(miBatchNoColIndex))
            End If

            drAdd("BatchNumber") = strBatchNumber

            ' Add row to main table
            mdsReceivedProducts.Tables("Table1").Rows.Add(drAdd)

            ' The Table1 row is added before this call on purpose. On an over-receive,
            ' RejectTrackableItem rewrites the last Table1 row, which must be the one just added,
            ' as Return Pool.
            ReceiveTrackableItem(ProductID, drTrackableDetails)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the owner's iOverReceivesToReturnPool when the owner is a frmGRN. Otherwise the
    ''' function yields the Integer default 0. ReceiveTrackableItem treats 0 as "set the flag to 1,
    ''' then reject" and 1 as "reject"; any other value skips rejection.
    ''' </summary>
    Public Function GetOverReceivesToReturnPoolFlag() As Integer
        Try
            If TypeOf SalestarOwner Is frmGRN Then
                Return CType(SalestarOwner, frmGRN).iOverReceivesToReturnPool
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Sub SetOverReceivesToReturnPoolFlag(ByVal iValue As Integer)
        Try
            If TypeOf SalestarOwner Is frmGRN Then
                CType(SalestarOwner, frmGRN).iOverReceivesToReturnPool = iValue
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses where a received item is stored. With bin/bulk on, it takes the LocationID of the
    ''' first tblProductSiteContainer row for the product. If that gives 0, it falls back to the
    ''' first tblLocation row with isDefaultGRNReceive true. If neither exists the result is 0.
    ''' Example: no container row and a default location 12 gives 12.
    ''' </summary>
    Private Function GetDefaultLocation(ByVal ProductID As Integer) As Integer
        Try
            Dim ilocID As Integer = 0
            If mbExpandBinBulk = True Then
                If Not mdsLookUp.Tables("tblProductSiteContainer") Is Nothing Then
                    If mdsLookUp.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID).Length > 0 Then
                        ilocID = mdsLookUp.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID)(0)("LocationID")
                    End If
                End If
            End If
            If ilocID = 0 Then
                If mdsLookUp.Tables("tblLocation").Rows.Count > 0 Then
                    If mdsLookUp.Tables("tblLocation").Select("isDefaultGRNReceive = true").Length > 0 Then
                        ilocID = mdsLookUp.Tables("tblLocation").Select("isDefaultGRNReceive = true")(0)("LocationID")
                    End If
                End If
            End If
            Return ilocID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Handles one over-received or rejected unit. It marks the newest Table1 row as Return Pool
    ''' and adds 1 to QtyRejected on the product's tblGRNDetail row, creating that row at the
    ''' default location if needed. It then posts the return-pool inventory movement, raises the
    ''' product's rejected counters and recalculates outstanding.
    ''' </summary>
    Private Function RejectTrackableItem(ByVal ProductID As Integer, Optional ByVal bIsOverReceive As Boolean = False)
        Try
            Dim iReturnLocID As Integer
            Dim drPOD() As DataRow
            Dim drProd As DataRow
            Dim iDefaultLocation As Integer = GetDefaultLocation(ProductID)
            Dim iRows As Integer = mdsReceivedProducts.Tables("Table1").Rows.Count
            Dim drr As DataRow
            Dim iQTY As Integer = 1
            ' Guarded by a count check because an empty Table1 has no last row to mark.
            If iRows <> 0 Then
                'Update the last item in Table1 to a Rejection (This is a bit strange)
                drr = mdsReceivedProducts.Tables("Table1").Rows(iRows - 1)
                drr("ItemStatusID") = 6
                drr("ItemStatusID") = ItemStatus.ReturnPool
                drr("ItemStatusname") = "Return Pool"
            End If

            drProd = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & ProductID)(0)
            Dim intPODetailID As Integer = CType(drProd("PurchaseOrderDetailID"), Integer)
            drPOD = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & intPODetailID)
            ' No receipt detail yet for this purchase order line, so a new row is created holding
            ' one rejected unit. Otherwise the rejected count is raised, with DBNull treated as 0.
            If drPOD.Length = 0 Then
                Dim drNew As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow

                With drNew
                    .Item("GRNID") = miGRNID
                    .Item("PurchaseOrderDetailID") = intPODetailID
                    .Item("ProductID") = drProd("ProductID")
                    .Item("SupplierID") = drProd("SupplierID")
                    .Item("StoreLocationID") = iDefaultLocation
                    .Item("QtyRejected") = iQTY
                    .Item("bTrackable") = drProd("bTrackable")
                    .Item("ProductPrice") = drProd("ProductPrice")
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProd("bNotInPO")
                End With
                'Add new row to table
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNew)
                drNew = Nothing
            Else
                With drPOD(0)
                    If .Item("QtyRejected") Is System.DBNull.Value Then
                        .Item("QtyRejected") = iQTY
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iQTY
                    End If
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProd("bNotInPO")

                End With
            End If
            ' The return location comes from the owner form. For an owner of neither type it stays
            ' 0.
            If TypeOf SalestarOwner Is frmGRN Then
                iReturnLocID = CType(SalestarOwner, frmGRN).iDefaultReturnLocationID
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                iReturnLocID = CType(SalestarOwner, frmReceiveAdvance).iDefaultReturnLocationID
            End If

            ' Passed as trackable with 0 received and iQTY rejected. The over-receive flag decides
            ' whether stock is also taken out of the store location.
            UpdateInventoryForNonTrackableReject(drProd("ProductID"), iReturnLocID, True, 0, iQTY, bIsOverReceive)
            drProd("QTYRejected") += iQTY
            drProd("TotalRejected") += iQTY
            ' Brings QTYOutstanding and Total up to date after the counters change. Outstanding is
            ' clamped at 0, so repeated over-receives never drive it negative.
            CalculateOutstanding(drProd)

            If TypeOf SalestarOwner Is frmGRN Then
                CType(SalestarOwner, frmGRN).ColourGridRows()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Appends delta rows to tblInventory for a rejection. The first adds the rejected quantity to
    ''' QtyReturnPool at the owner's return location. If the product has a tblGRNDetail row, a
    ''' second row at that row's StoreLocationID takes the quantity out of stock, and a third takes
    ''' it out of reserved when POReserved. Both are skipped for over-receives, since that stock was
    ''' never counted in.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        Try
            Dim iNewLocationID As Integer
            Dim sFilter As String
            If TypeOf SalestarOwner Is frmGRN Then
                iNewLocationID = CType(SalestarOwner, frmGRN).iDefaultReturnLocationID
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                iNewLocationID = CType(SalestarOwner, frmReceiveAdvance).iDefaultReturnLocationID
            End If

            ' Although built, this filter's matches are not used afterwards; every movement below
            ' is appended as a new row.
            sFilter = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim drProduct() As DataRow = mdsReceivedProducts.Tables("tblInventory").Select(sFilter)
            Dim drInsert As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drInsert
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iNewLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInsert)

            Dim iNewStoreLoc As Integer
            Dim iOldStoreLoc As Integer
            Dim iCont As Integer
            Dim drTemp() As DataRow
            Dim drInsert3 As DataRow
            Dim drInsert4 As DataRow

            ' Without a receipt detail row there is no store location to take stock from, so the
            ' method ends after recording the return-pool row.
            drTemp = mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            If drTemp.Length = 0 Then
                Exit Function
            End If

            iOldStoreLoc = drTemp(0)("StoreLocationID")
            iCont = IIf(drTemp(0)("StoreLocationID") Is System.DBNull.Value, 0, drTemp(0)("StoreLocationID"))

            'Rejected items remain in stock
            drInsert3 = mdsReceivedProducts.Tables("tblInventory").NewRow

            ' Example: rejecting 1 unit that was not over-received gives QtyReturnPool +1 at the
            ' return location, QtyInStock -1 at the store location and, when reserved, QtyReserved
            ' -1. An over-received unit gets the return-pool row and a stock row with no
            ' QtyInStock set.
            With drInsert3
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iOldStoreLoc
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                If Not bIsOverReceived Then
                    .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                End If
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInsert3)

            If POReserved Then
                If Not bIsOverReceived Then
                    drInsert4 = mdsReceivedProducts.Tables("tblInventory").NewRow
                    With drInsert4
                        .Item("SiteID") = mCommon.LogedInSiteID
                        .Item("ProductID") = iProductID
                        .Item("QtyReserved") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                        .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                        .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    End With
                    mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInsert4)
                End If
            End If
            ' With bin/bulk on, the rejected quantity is written as return-pool stock in the
            ' container record at the return location, with container 0 stored as DBNull. Stock is
            ' then adjusted by the negated quantity at the store location's container, or by 0 for
            ' an over-receive.
            If mbExpandBinBulk = True Then
                UpdateInventoryContainer(iProductID, iNewLocationID, 0, 0, iRejectedQTY)
                If drTemp.Length = 0 Then
                    If mbExpandBinBulk = True Then
                        Dim drLoc() As DataRow = mdsLookUp.Tables("tblProductSiteContainer").Select("LocationID = " & iLocationID & " and ProductID =" & iProductID)
                        If drLoc.Length > 0 Then
                            iCont = drLoc(0)("ContainerID")
                        Else
                            iCont = 0
                        End If
                    End If
                End If

                Dim iQtyAdjust As Integer = 0
                If Not bIsOverReceived Then
                    iQtyAdjust = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                End If
                UpdateInventoryContainer(iProductID, iOldStoreLoc, iCont, iQtyAdjust, 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Posts one received unit. First it decides whether the unit is an over-receive, which is
    ''' rejected into the return pool. It then adds to the receipt detail, product counters,
    ''' tblTrackableItem and inventory. The owner grid is recoloured at the end when the owner is a
    ''' frmGRN. Errors are shown and not rethrown.
    ''' </summary>
    Private Function ReceiveTrackableItem(ByVal ProductID As Integer, ByVal drTrackableDetails As DataRow)
        Try
            Dim iContainerID As Integer
            Dim bIsReturnPool, bNewReturnPoolDeclared As Boolean
            Dim drProduct, drNew As DataRow
            Dim drGRNDetail() As DataRow
            Dim drInventory As DataRow
            Dim iTempRow As DataRow()
            Dim iPODetailID, iLoopRows, iQty As Integer
            Dim iReturnLoc As Integer
            iQty = 1
            bIsReturnPool = False
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & ProductID)(0)
            Dim intPODetailID As Integer = CType(drProduct("PurchaseOrderDetailID"), Integer)
            drGRNDetail = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & intPODetailID)
            Dim iQTYOutstanding As Integer

            ' Only products on the purchase order can be over-received. Outstanding 0, or any
            ' negative value, counts as over. Both flag values 0 and 1 lead to RejectTrackableItem
            ' with the over-receive flag; 0 also sets the owner's flag to 1 first.
            If drProduct("bNotInPO") <> 1 Then
                Dim iOutstanding As Integer
                Dim iOverReceiveQty As Integer
                bNewReturnPoolDeclared = False
                iQTYOutstanding = drProduct("QTYOutstanding")
                If iQTYOutstanding = 0 Then
                    If GetOverReceivesToReturnPoolFlag() = 0 Then
                        bIsReturnPool = True
                        SetOverReceivesToReturnPoolFlag(1)
                        RejectTrackableItem(ProductID, True)
                    ElseIf GetOverReceivesToReturnPoolFlag() = 1 Then
                        bIsReturnPool = True
                        RejectTrackableItem(ProductID, True)
                    End If
                ElseIf iQTYOutstanding - 1 < 0 Then
                    iOverReceiveQty = 1 - iQTYOutstanding
                    If GetOverReceivesToReturnPoolFlag() = 0 Then
                        bIsReturnPool = True
                        SetOverReceivesToReturnPoolFlag(1)
                        RejectTrackableItem(ProductID, True)
                    ElseIf GetOverReceivesToReturnPoolFlag() = 1 Then
                        bIsReturnPool = True
                        RejectTrackableItem(ProductID, True)
                    End If
                End If
            End If

            Dim iDefaultLocation As Integer
            ' Selected again because RejectTrackableItem may have just created the detail row for
            ' this purchase order line. Reusing the earlier empty result would add a second detail
            ' row for the same line.
            drGRNDetail = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & intPODetailID)
            iDefaultLocation = GetDefaultLocation(ProductID)
            ' The container ID uses -1 for none. An existing detail row's StoreContainerID wins;
            ' otherwise the product's container at the default location is looked up. -1 is later
            ' stored as DBNull.
            If mbExpandBinBulk = True Then
                If drGRNDetail.Length = 0 Then
                    Dim drLoc() As DataRow = mdsLookUp.Tables("tblProductSiteContainer").Select("LocationID = " & iDefaultLocation & " and ProductID =" & ProductID)
                    If drLoc.Length > 0 Then
                        iContainerID = drLoc(0)("ContainerID")
                    Else
                        iContainerID = -1
                    End If
                Else
                    iContainerID = IIf(drGRNDetail(0)("StoreContainerID") Is System.DBNull.Value, -1, drGRNDetail(0)("StoreContainerID"))
                End If
            End If

            ' Creates the detail row with QtyReceived 1, or adds 1 to the existing row, treating
            ' DBNull as 0. StoreLocationID is overwritten with the current default location on
            ' every call.
            If drGRNDetail.Length = 0 Then
                drNew = mdsReceivedProducts.Tables("tblGRNDetail").NewRow

                With drNew
                    .Item("GRNID") = miGRNID
                    .Item("PurchaseOrderDetailID") = intPODetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultLocation
                    .Item("QtyReceived") = iQty
                    .Item("bTrackable") = drProduct("bTrackable")
                    .Item("ProductPrice") = drProduct("ProductPrice")
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")
                    If mbExpandBinBulk = True Then
                        If iContainerID = -1 Then
                            .Item("StoreContainerID") = DBNull.Value
                        Else
                            .Item("StoreContainerID") = iContainerID
                        End If
                    End If
                End With
                'Add new row to table
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNew)
                drNew = Nothing
            Else
                With drGRNDetail(0)
                    .Item("GRNID") = miGRNID
                    .Item("PurchaseOrderDetailID") = intPODetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultLocation
                    If .Item("QtyReceived") Is System.DBNull.Value Then
                        .Item("QtyReceived") = iQty
                    Else
                        .Item("QtyReceived") = .Item("QtyReceived") + iQty
                    End If
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("bNotInPO") = drProduct("bNotInPO")
                    If mbExpandBinBulk = True Then
                        If iContainerID = -1 Then
                            .Item("StoreContainerID") = DBNull.Value
                        Else
                            .Item("StoreContainerID") = iContainerID
                        End If
                    End If

                End With
            End If
            ' Return-pool units count as received too, so an over-received unit still raises
            ' TotalReceived. CalculateOutstanding keeps QTYOutstanding at 0 in that case.
            drProduct("QTYReceived") += iQty
            drProduct("TotalReceived") += iQty
            CalculateOutstanding(drProduct)
            ' Plays a sound only when the running total exactly reaches the ordered quantity.
            ' Example: with 10 ordered, the 10th unit plays it; an 11th unit goes to the return
            ' pool and plays nothing.
            If Not bIsReturnPool Then
                If drProduct("TotalReceived") = drProduct("OrderQuantity") Then
                    System.Media.SystemSounds.Asterisk.Play()
                End If
            End If
            If TypeOf SalestarOwner Is frmGRN Then
                iReturnLoc = CType(SalestarOwner, frmGRN).iDefaultReturnLocationID
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                iReturnLoc = CType(SalestarOwner, frmReceiveAdvance).iDefaultReturnLocationID
            End If

            ' Add new trackable item detail row
            Dim drNew3 As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").NewRow

            ' A return-pool unit gets Return Pool status at the owner's return location and no
            ' container. Any other unit gets Reserved or In Stock from POReserved, and is placed
            ' at the default location and in its container when one is known.
            With drNew3
                .Item("SupplierID") = drProduct("SupplierID")
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = drProduct("ProductID")
                If bIsReturnPool Then
                    .Item("ItemStatusID") = ItemStatus.ReturnPool
                    .Item("LocationID") = iReturnLoc
                Else
                    If POReserved Then
                        .Item("ItemStatusID") = ItemStatus.Reserved
                    Else
                        .Item("ItemStatusID") = ItemStatus.InStock
                    End If
                    .Item("LocationID") = iDefaultLocation
                End If
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                ' Same temp ID as the Table1 row added by AddNewTrackableItem. The owner's counter
                ' is then decremented so the next item gets a new value.
                .Item("TempID") = NewTempID - 1
                NewTempID -= 1
                If mbExpandBinBulk = True Then
                    If iContainerID = -1 Then
                        .Item("ContainerID") = DBNull.Value
                    Else
                        If bIsReturnPool Then
                            .Item("ContainerID") = DBNull.Value
                        Else
                            .Item("ContainerID") = iContainerID
                        End If
                    End If
                End If
                Dim strBatchNumber As String = ""
                If miBatchNoColIndex >= 0 Then
                    strBatchNumber = IIf(IsDBNull(drTrackableDetails(miBatchNoColIndex)), "", drTrackableDetails(miBatchNoColIndex))
                End If
                .Item("BatchNumber") = strBatchNumber
            End With
            mdsReceivedProducts.Tables("tblTrackableItem").Rows.Add(drNew3)

            Dim ptRows As DataRow()

            ' Every trackable row for the product is given the current product price as
            ' ActualCost, including rows added earlier, so all of them keep the latest price.
            ptRows = mdsReceivedProducts.Tables("tblTrackableItem").Select("ProductID = " & drProduct("ProductID"))

            Dim i As Integer
            Dim pdRows As DataRow
            iLoopRows = 0

            For i = iLoopRows To (ptRows.Length - 1)
                pdRows = ptRows(i)
                pdRows("ActualCost") = drProduct("ProductPrice")
                pdRows = Nothing
            Next

            'Update the INVENTORY table to add 1 to InStock QTY
            UpdateInventory(drProduct("ProductID"), iDefaultLocation, True, 0, 0, bIsReturnPool, iContainerID)

            If TypeOf SalestarOwner Is frmGRN Then
                CType(SalestarOwner, frmGRN).ColourGridRows()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Records a received quantity in tblInventory. A row for the product and location is updated
    ''' in place, with QtyInStock raised and the other quantities and values set to 0; otherwise a
    ''' new row is added. A separate delta row then adjusts QtyOnOrder and QtyReserved. With
    ''' bin/bulk on, a container row follows as well.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceive As Boolean = False, Optional ByVal iContainerID As Integer = -1)
        Try
            Dim sFilter As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim drProduct() As DataRow = mdsReceivedProducts.Tables("tblInventory").Select(sFilter)
            If drProduct.Length <> 0 Then
                If drProduct(0)("QtyInStock") Is System.DBNull.Value Then
                    drProduct(0)("QtyInStock") = 0
                End If

                drProduct(0)("SiteID") = mCommon.LogedInSiteID
                drProduct(0)("LocationID") = iLocationID
                drProduct(0)("ProductID") = iProductID
                drProduct(0)("Date") = Now
                ' A trackable unit always adds exactly 1. A non-trackable one adds iReceivedQTY.
                ' For an over-receive a trackable unit leaves stock unchanged.
                If Not bIsOverReceive Then
                    drProduct(0)("QtyInStock") = IIf(bIsTrackable, drProduct(0)("QtyInStock") + 1, drProduct(0)("QtyInStock") + iReceivedQTY)
                Else
                    If bIsTrackable = False Then
                        drProduct(0)("QtyInStock") = iReceivedQTY - iRejectedQTY
                    End If
                End If
                drProduct(0)("QtyReserved") = 0

                drProduct(0)("QtyOnOrder") = 0

                drProduct(0)("QtyInTransit") = 0
                drProduct(0)("QtyAtRepairCenter") = 0
                drProduct(0)("QtyOnLoan") = 0
                drProduct(0)("QtyReserved") = 0

                drProduct(0)("InStockValue") = 0
                drProduct(0)("OnOrderValue") = 0
                drProduct(0)("InTransitValue") = 0
                drProduct(0)("ReturnPoolValue") = 0
                drProduct(0)("AtRepairCenterValue") = 0
                drProduct(0)("OnLoanValue") = 0

                drProduct(0)("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                drProduct(0)("UpdatedEmployeeID") = mCommon.LogedInEmployeeID

            Else

                Dim drNewInv As DataRow


                drNewInv = mdsReceivedProducts.Tables("tblInventory").NewRow
                With drNewInv
                    .Item("QtyInStock") = 0
                    .Item("SiteID") = mCommon.LogedInSiteID
                    .Item("LocationID") = iLocationID
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    If Not bIsOverReceive Then
                        .Item("QtyInStock") = IIf(bIsTrackable, 1, iReceivedQTY)
                    Else
                        If bIsTrackable = False Then
                            drProduct(0)("QtyInStock") = iReceivedQTY - iRejectedQTY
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
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewInv)
            End If

            'Check if the stock is on order 
            Dim drPOD As DataRow

            drPOD = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & iProductID)(0)
            Dim bNotInPO As Boolean = IIf(drPOD("bNotInPO") = 1, True, False)
            Dim iIn As Integer


            ' TotalDisregarded may be DBNull, which is counted as 0 here.
            If IsDBNull(drPOD("TotalDisregarded")) Then
                iIn = 0
            Else
                iIn = CType(drPOD("TotalDisregarded"), Integer)
            End If
            Dim bIsOnOrder As Boolean
            ' Negative means more units came in than are still expected. Example: 10 ordered, 0
            ' disregarded and 11 received gives -1, so QtyOnOrder stays 0. With 10 received the
            ' result is 0, not negative, and the else branch takes 1 off QtyOnOrder.
            If drPOD("OrderQuantity") - iIn - drPOD("TotalReceived") < 0 Then
                bIsOnOrder = True
            End If

            If bIsOnOrder Then
                'If all items have been received do not make the payment become on order
                Dim drInsert As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow

                drInsert.Item("SiteID") = mCommon.LogedInSiteID
                drInsert.Item("ProductID") = iProductID
                drInsert.Item("QtyOnOrder") = 0
                If POReserved Then
                    If Not bIsOverReceive Then
                        drInsert.Item("QtyReserved") = IIf(bIsTrackable, 1, iReceivedQTY)
                    Else
                        If bIsTrackable = False Then
                            drInsert.Item("QtyReserved") = iReceivedQTY - iRejectedQTY
                        End If
                    End If
                End If
                drInsert.Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                drInsert.Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInsert)
            Else
                Dim drInsert2 As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow
                With drInsert2
                    .Item("SiteID") = mCommon.LogedInSiteID
                    .Item("ProductID") = iProductID
                    ' A product not on the purchase order was never on order, so its on-order
                    ' count is left alone. For a listed product a trackable unit takes exactly 1
                    ' off QtyOnOrder.
                    If bNotInPO Then
                        .Item("QtyOnOrder") = 0
                    Else
                        .Item("QtyOnOrder") = IIf(bIsTrackable, -1, iReceivedQTY * -1)
                    End If
                    If POReserved Then
                        If Not bIsOverReceive Then
                            .Item("QtyReserved") = IIf(bIsTrackable, 1, iReceivedQTY)
                        Else
                            If bIsTrackable = False Then
                                drInsert2("QtyReserved") = iReceivedQTY - iRejectedQTY
                            End If
                        End If
                    End If
                    .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With


                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInsert2)
            End If

            'Add Container Update 
            If mbExpandBinBulk = True Then
                ' -1 (no container) becomes 0, which UpdateInventoryContainer stores as DBNull.
                ' The stock added matches the QtyInStock change above: 1 for a normal trackable
                ' unit, 0 for an over-received one.
                If iContainerID = -1 Then
                    iContainerID = 0
                End If
                Dim iQtyAdjust As Integer = 0
                Dim iQtyAdjustRejected As Integer = 0
                If Not bIsOverReceive Then
                    iQtyAdjust = IIf(bIsTrackable, 1, iReceivedQTY)
                Else
                    If bIsTrackable = False Then
                        iQtyAdjust = iReceivedQTY - iRejectedQTY
                    End If
                End If
                UpdateInventoryContainer(iProductID, iLocationID, iContainerID, iQtyAdjust, iQtyAdjustRejected)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Appends one delta row to tblInventoryContainer holding the given stock and return-pool
    ''' quantities. ContainerID 0 is stored as DBNull. Exceptions are rethrown, so the caller's
    ''' handler reports them.
    ''' </summary>
    Private Function UpdateInventoryContainer(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iContainerID As Integer, ByVal iQtyInStock As Integer, ByVal iQtyReturnPool As Integer)
        Try
            Dim drNewInvCont As DataRow
            drNewInvCont = mdsReceivedProducts.Tables("tblInventoryContainer").NewRow
            With drNewInvCont
                .Item("QtyInStock") = 0
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iLocationID
                .Item("ProductID") = iProductID
                .Item("ContainerID") = IIf(iContainerID = 0, DBNull.Value, iContainerID)
                .Item("QtyInStock") = iQtyInStock
                .Item("QtyReturnPool") = iQtyReturnPool
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventoryContainer").Rows.Add(drNewInvCont)
        Catch ex As Exception
            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Outstanding = OrderQuantity - (TotalReceived + TotalDisregarded), floored at 0. Example: 10
    ''' ordered, 7 received and 2 disregarded gives 1; 12 received gives -4, stored as 0. Total uses
    ''' QTYReceived, not TotalReceived, times ProductPrice.
    ''' </summary>
    Private Function CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            drReceivableProduct("QTYOutstanding") = drReceivableProduct("OrderQuantity") - (drReceivableProduct("TotalReceived") + drReceivableProduct("TotalDisregarded"))
            If drReceivableProduct("QTYOutstanding") < 0 Then drReceivableProduct("QTYOutstanding") = 0
            drReceivableProduct("Total") = drReceivableProduct("QTYReceived") * drReceivableProduct("ProductPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Keeps the caller's dataset reference itself, so every row this form adds or changes is
    ''' visible to the owner once the form closes.
    ''' </summary>
    Public Sub New(ByRef dsReceivedProducts As DataSet)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdsReceivedProducts = dsReceivedProducts
    End Sub
    ''' <summary>
    ''' Reloads the supplier's saved configurations from the web service and appends a blank entry
    ''' with ID 0. Sorting by ItemReceivingConfigurationID puts that blank first, ahead of any
    ''' positive ID. The worksheet combo is disabled until a spreadsheet file is chosen.
    ''' </summary>
    Private Sub Refresh()
        mdsDropDown = Common.oWS.SupplierConfigurationList(iSupplierID, 0, cSession.DealerCode)
        'Add a blank option to the top of the list of configuration available
        cmbConfiguration.Text = ""
        Dim dr As DataRow
        dr = mdsDropDown.Tables(0).NewRow

        dr("ItemReceivingConfigurationID") = 0
        dr("Name") = ""
        mdsDropDown.Tables(0).Rows.Add(dr)

        cmbConfiguration.ValueMember = "ItemReceivingConfigurationID"
        cmbConfiguration.DisplayMember = "Name"
        Dim tmpDv As DataView
        tmpDv = mdsDropDown.Tables(0).DefaultView
        tmpDv.Sort = "ItemReceivingConfigurationID"
        cmbConfiguration.DataSource = tmpDv
        cmbWorkSheet.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds mdsLookUp from the map-field list, the site's locations (whose tblLocation
    ''' GetDefaultLocation reads) and, with bin/bulk on, the container lists. mbExpandBinBulk must
    ''' already be set, which is why the Load handler runs LoadDataFromCache first.
    ''' </summary>
    Private Sub LoadLookUp()

        Try
            dtNetworkSelect = Common.oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            mdsLookUp = New DataSet
            mdsLookUp = Common.oWS.ItemReceivingMapFieldsList(cSession.DealerCode)
            mdsDropDown = Common.oWS.SupplierConfigurationList(iSupplierID, 0, cSession.DealerCode)
            mdsLookUp.Merge(Common.oWS.SiteLocationList(mCommon.LogedInSiteID, True, False, False, False, cSession.DealerCode))

            If mbExpandBinBulk = True Then
                mdsLookUp.Merge(Common.oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode))
                mdsLookUp.Merge(Common.oWS.ProductSiteContainerListForGRN(iSupplierID, 0, cSession.LogedInSiteID, cSession.DealerCode))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Copies the needed session cache tables into mdsCache and sets mbExpandBinBulk from the Value
    ''' of system setting 44. A missing settings table, a missing row or a DBNull value leaves
    ''' bin/bulk off.
    ''' </summary>
    Private Sub LoadDataFromCache()
        Try
            Dim mstrFilter As String

            mdsCache = New DataSet
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableFormat"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableItem"))

            If Not (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length <= 0) Then
                mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
            Else
                mbExpandBinBulk = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "Private Function"
    ''' <summary>
    ''' Turns a date string from the file into a Date. For service provider 6 the text is split on
    ''' space, slash or dash and read as month, day, year, which feeds DateSerial(year, month, day).
    ''' Any other provider uses Date.Parse with the current culture. A year outside 1801 to 9997, or
    ''' any failure, gives the current time instead.
    ''' </summary>
    Private Function SetValidDateFormat(ByVal sFileDate As String) As Date
        Try
            Dim words As String() = sFileDate.Split(New Char() {" "c, "/"c, "-"c})
            Dim tmpDate As String
            Dim month, year As String
            Dim dteChceck As Date


            Select Case miServiceProviderID
                Case 6

                    'Chinese Mobile File
                    tmpDate = words(1).ToString
                    month = words(0).ToString
                    year = words(2).ToString
                    dteChceck = DateSerial(year, month, tmpDate)
                Case Else

                    dteChceck = Date.Parse(sFileDate)
            End Select

            If (dteChceck.Year > 1800) And (dteChceck.Year < 9998) Then
                Return dteChceck
            Else
                Return DateTime.Now
            End If


        Catch ex As Exception
            Return DateTime.Now
        End Try

    End Function
    ''' <summary>
    ''' Appends three rows under the preview rows: an empty row, a row of combo cells bound to
    ''' tblItemReceivingMapFields (showing Name, storing the ID), and a trailing row. The code
    ''' throughout addresses the combo row as Rows.Count - 2 and the trailing row as Rows.Count - 1,
    ''' so this layout must be kept.
    ''' </summary>
    Private Sub AddMapToCells()
        Try
            'make template grid
            mCommon.GridStyling(dgvMapData)
            Dim ColTotal As Integer = dgvMapData.Columns.Count - 1
            Dim dgMapComboRow As New DataGridViewRow
            Dim dgNewRow As New DataGridViewRow
            Dim tmpCombo As DataGridViewComboBoxCell
            Dim tmpComboTextBox As DataGridViewButtonCell
            For i As Integer = 0 To ColTotal

                tmpCombo = New DataGridViewComboBoxCell
                tmpComboTextBox = New DataGridViewButtonCell

                tmpCombo.DisplayMember = "Name"
                tmpCombo.ValueMember = "ItemReceivingMapFieldsID"
                tmpCombo.DataSource = mdsLookUp.Tables("tblItemReceivingMapFields").DefaultView
                tmpCombo.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                dgMapComboRow.Cells.Add(tmpCombo)

            Next
            dgvMapData.AllowUserToAddRows = True
            dgvMapData.Rows.Add()
            dgvMapData.Rows.Add(dgMapComboRow)
            dgvMapData.Rows.Add(dgNewRow)
            dgvMapData.AllowUserToAddRows = False
            dgvMapData.Rows(1).ReadOnly = True
            dgvMapData.AllowUserToDeleteRows = False
        Catch ex As Exception
            MessageBox.Show("Invalid file format.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Makes sure dsFields exists before an import by creating a tblFields table with one empty row
    ''' when no event mapping has been built.
    ''' </summary>
    Private Sub Open_Event_If_notMap()
        If IsNothing(dsFields) = True Then
            Dim dsDataSet As DataSet = mdsMain
            Dim DtFields As New DataTable("tblFields")
            DtFields.Columns.Add("EventType")
            DtFields.Columns.Add("MapEventType")

            Dim dr As DataRow = DtFields.NewRow
            Dim dr1 As DataRow = DtFields.NewRow

            DtFields.Rows.Add(dr)
            dsFields = DtFields
        End If
    End Sub
    ''' <summary>
    ''' Builds tblFields from the distinct, non-empty values in the current grid column of the file
    ''' data, unless it already exists. It opens frmMapEventType on it, and afterwards clears the
    ''' column's mapping cell if any value is still mapped to the translated "&lt;&lt;Not
    ''' Set&gt;&gt;" text.
    ''' </summary>
    Private Sub Open_Event()

        If IsNothing(dsFields) = True Then
            Dim dsDataSet As DataSet = mdsMain
            Dim DtFields As New DataTable("tblFields")
            DtFields.Columns.Add("EventType")
            DtFields.Columns.Add("MapEventType")

            For Each Drrow As DataRow In dsDataSet.Tables(0).Rows

                Dim df() As DataRow = DtFields.Select("EventType = '" & Drrow(dgvMapData.CurrentCell.ColumnIndex) & "'")
                If df.Length <= 0 Then

                    If IsDBNull(Drrow(dgvMapData.CurrentCell.ColumnIndex)) = False Then
                        If Drrow(dgvMapData.CurrentCell.ColumnIndex) <> "" Then
                            Dim dr As DataRow = DtFields.NewRow
                            dr("EventType") = Drrow(dgvMapData.CurrentCell.ColumnIndex)
                            dr("MapEventType") = ""
                            DtFields.Rows.Add(dr)
                        End If
                    End If
                End If
            Next
            dsFields = DtFields
        End If

        Dim FrmMapEventType As frmMapEventType = New frmMapEventType
        FrmMapEventType.dsFields = dsFields
        FrmMapEventType.ShowDialog(Me)

        ' Runs after the dialog closes, so it sees the MapEventType values the user left in the
        ' shared table.
        For Each Drrow As DataRow In dsFields.Rows
            If Drrow("MapEventType") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "") Then

                dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(dgvMapData.CurrentCell.ColumnIndex).Value = ""
            End If
        Next

    End Sub
    ''' <summary>
    ''' Scans the mapping row and records, for each field, the last column mapped to it and how many
    ''' columns use it. It passes only when a supplier product code is mapped and at least one of
    ''' IMEI, SIM, phone number or serial number is mapped. A batch number is optional. Example:
    ''' column 0 as IMEI and column 3 as code gives miIMEIColIndex 0 and miSupProCodeColIndex 3.
    ''' </summary>
    Private Function BasicMappingValidation() As Boolean

        Try

            Dim intSupProCodeCount As Integer = 0
            Dim intIMEICount As Integer = 0
            Dim intSIMCount As Integer = 0
            Dim intPhoneNoCount As Integer = 0
            Dim intSerialNumberCount As Integer = 0

            miIMEIColIndex = -1
            miSIMColIndex = -1
            miPhoneNoColIndex = -1
            miSupProCodeColIndex = -1
            miBatchNoColIndex = -1
            miSerialNumberColIndex = -1

            For i As Integer = 0 To dgvMapData.Columns.Count - 1
                ' Unset combo cells hold Nothing or an empty string. Val turns the stored
                ' map-field ID into a number for the Select Case.
                If Not IsNothing(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value) Then
                    If dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value.ToString <> "" Then
                        Select Case Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value)
                            Case miMapFieldIMEIID
                                intIMEICount += 1
                                miIMEIColIndex = i
                            Case miMapFieldSIMID
                                intSIMCount += 1
                                miSIMColIndex = i
                            Case miMapFieldPhoneNumberID
                                intPhoneNoCount += 1
                                miPhoneNoColIndex = i
                            Case miMapFieldSupplierProductCodeID
                                intSupProCodeCount += 1
                                miSupProCodeColIndex = i
                            Case miMapFieldBatchNumberID
                                miBatchNoColIndex = i
                            Case miMapFieldSerialNumberID
                                intSerialNumberCount += 1
                                miSerialNumberColIndex = i
                        End Select
                    End If
                End If
            Next

            If intSupProCodeCount <= 0 Then
                MessageBox.Show("Supplier product code should be mapped.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If intIMEICount <= 0 AndAlso intSIMCount <= 0 AndAlso intPhoneNoCount <= 0 AndAlso intSerialNumberCount <= 0 Then
                MessageBox.Show("IMEI or SIM or Phone Number or Serial Number should be mapped.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sends the mapped file data to the web service. With bSave the server validates and saves the
    ''' receipt, and the owner frmGRN then reopens it. Otherwise only validation runs here: each
    ''' returned row is sorted into errors, sold or write-off items, or receivable items, and the
    ''' receivable ones go through addTrackable into mdsReceivedProducts. Exceptions close the
    ''' progress window and are rethrown to the button handler.
    ''' </summary>
    Private Sub ImportFile(Optional ByVal bSave As Boolean = False)

        Try


            Dim iLoopRows As Integer = 0
            Dim iCounted As Integer = 0
            Dim imported As String = ""
            Dim errorCol As String = vbTab & vbTab
            Dim trackableID As String = ""
            Dim IMEI As String = ""
            Dim SimSerial As String = ""
            Dim PhoneNumber As String = ""
            Dim SerialNumber As String = ""
            Dim strTrackableCN As String = ""
            Dim strRowIndex As String = ""
            Dim strErrorMsg As String = ""
            Dim strAlreadyExists As String = ""
            Dim strSupplierProductCode As String = ""
            Dim strFilter As String = ""
            Dim strVoidedOnFault As String = ""
            Dim IsAlreadySold As String = ""

            ' Suffixes every file column with "RE" before the mapped columns are renamed. Column
            ' names in a DataTable must be unique, so a file column that already carries a name
            ' such as IMEI could otherwise clash with the rename.
            For Each col As DataColumn In mdsMain.Tables("tblData").Columns
                col.ColumnName = col.ColumnName & "RE"
            Next
            AddbErrorFoundTomdsMain()

            ' Called again to set the column indexes; its result is not checked here because both
            ' callers validated just before.
            BasicMappingValidation()
            'Check for the Trackable Columns 
            If miIMEIColIndex >= 0 Then
                mdsMain.Tables("tblData").Columns(miIMEIColIndex).ColumnName = "IMEI"
            Else
                mdsMain.Tables("tblData").Columns.Add("IMEI", Type.GetType("System.String"))
            End If
            'SIM
            If miSIMColIndex >= 0 Then
                mdsMain.Tables("tblData").Columns(miSIMColIndex).ColumnName = "SIM"
            Else
                mdsMain.Tables("tblData").Columns.Add("SIM", Type.GetType("System.String"))
            End If
            'PhoneNo
            If miPhoneNoColIndex >= 0 Then
                mdsMain.Tables("tblData").Columns(miPhoneNoColIndex).ColumnName = "PhoneNo"
            Else
                mdsMain.Tables("tblData").Columns.Add("PhoneNo", Type.GetType("System.String"))
            End If
            'Supplier Product Code
            If miSupProCodeColIndex >= 0 Then
                mdsMain.Tables("tblData").Columns(miSupProCodeColIndex).ColumnName = "SupplierProductCode"
            Else
                mdsMain.Tables("tblData").Columns.Add("SupplierProductCode", Type.GetType("System.String"))
            End If

            If miBatchNoColIndex >= 0 Then
                mdsMain.Tables("tblData").Columns(miBatchNoColIndex).ColumnName = "BatchNo"
            Else
                mdsMain.Tables("tblData").Columns.Add("BatchNo", Type.GetType("System.String"))
            End If

            If miSerialNumberColIndex >= 0 Then
                mdsMain.Tables("tblData").Columns(miSerialNumberColIndex).ColumnName = "SerialNumber"
            Else
                mdsMain.Tables("tblData").Columns.Add("SerialNumber", Type.GetType("System.String"))
            End If

            ' Single-row header carrying the supplier, courier, references and receipt ID set
            ' through the write-only properties before the form was shown.
            Dim dtHder As New DataTable("tblDataHeader")
            Dim drH As DataRow

            dtHder.Columns.Add("SupplierID", Type.GetType("System.Int32"))
            dtHder.Columns.Add("CourierID", Type.GetType("System.Int32"))
            dtHder.Columns.Add("GrnReference", Type.GetType("System.String"))
            dtHder.Columns.Add("Note", Type.GetType("System.String"))
            dtHder.Columns.Add("InvoiceNumber", Type.GetType("System.String"))
            dtHder.Columns.Add("GRNID", Type.GetType("System.Int32"))

            drH = dtHder.NewRow
            dtHder.Rows.Add(drH)
            drH("SupplierID") = iSupplierID
            drH("CourierID") = mCourierID
            drH("GrnReference") = mGRNREf
            drH("Note") = mNote
            drH("InvoiceNumber") = mInvoiceNumber
            drH("GRNID") = miGRNID

            mdsMain.Merge(dtHder)

            dtHder = Nothing

            ' get product list
            mdsMain.Merge(mdsReceivedProducts.Tables("tblProductList"))
            mdsMain.Merge(mdsPurchaseOrder.Tables("PurchaseOrder"))
            mdsMain.Merge(cSession.SystemSettings)

            If bSave Then
                '========================================
                If mdsMain IsNot Nothing AndAlso mdsMain.Tables("tblData").Rows.Count > 0 Then
                    Dim bIsThirdGeneration As Boolean
                    Dim bIsSecondGeneration As Boolean
                    iLoopRows = 0
                    ' Third-generation receiving follows the ReceiveItem right directly. A user
                    ' without the second-generation right is asked whether to receive such items,
                    ' and on Yes the right is checked again with the last argument True.
                    bIsSecondGeneration = frmUserRightsValidate.VerifyUserRight(RightType.ItemsOfWebSales.GRNReceiveSecondGeneration, 2, cSession.LogedInEmployeeID, False)
                    bIsThirdGeneration = frmUserRightsValidate.VerifyUserRight(RightType.ItemsOfWebSales.ReceiveItem, 2, cSession.LogedInEmployeeID, False)
                    If Not bIsSecondGeneration Then
                        If mCommon.MsgBox("Do you want to receive second generation items?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                            If Not frmUserRightsValidate.VerifyUserRight(RightType.ItemsOfWebSales.GRNReceiveSecondGeneration, 2, cSession.LogedInEmployeeID, True) Then
                                bIsSecondGeneration = False
                            Else
                                bIsSecondGeneration = True
                            End If
                        Else
                            bIsSecondGeneration = False
                        End If
                    End If

                    mCommon.gbAbortPregressThread = False
                    mCommon.gsProgressMessage = "Importing and Saving..."
                    ' The progress window runs on its own thread and closes when
                    ' gbAbortPregressThread becomes True. Every exit path below sets it, including
                    ' the catch, so the window never stays open.
                    Dim oThread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    oThread.Start()

                    Dim ByteStream() As Byte = mCommon.CompressDataset(mdsMain)
                    Dim dsTmep As DataSet
                    Dim iTmpR As Integer
                    Dim strMSG As String = ""
                    ByteStream = Common.oWS.TrackableNumberValidationForGRNFileImportWithSave(ByteStream, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.TaxRate, cSession.TaxGroupID, cSession.TaxCode, bIsSecondGeneration, bIsThirdGeneration, miPOID, strMSG, cSession.DealerCode)
                    ' A non-empty message from the server stops the save and is shown to the user;
                    ' mdsMain is left as sent.
                    If strMSG.Length > 0 Then
                        mCommon.gbAbortPregressThread = True
                        mCommon.MsgBox(strMSG, MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                    dsTmep = mCommon.DecompressDataSet(ByteStream, iTmpR)
                    mdsMain = dsTmep

                    mCommon.gbAbortPregressThread = True
                    If mdsMain IsNot Nothing AndAlso mdsMain.Tables.Count > 0 Then
                        Dim iGRNId As Integer = 0
                        Dim iAllRecords As Integer = 0
                        Dim iErrorRecords As Integer = 0
                        ' The returned table at index 3 holds a one-row summary. Example:
                        ' AllRecords 50 and ErrorRecords 3 reports 47 details imported and saved,
                        ' and offers the error grid from table index 2.
                        iGRNId = Val(mdsMain.Tables(3).Rows(0)("GrnID") & "")
                        iAllRecords = Val(mdsMain.Tables(3).Rows(0)("AllRecords") & "")
                        iErrorRecords = Val(mdsMain.Tables(3).Rows(0)("ErrorRecords") & "")
                        If iErrorRecords > 0 Then
                            If mCommon.MsgBox("Some error(s) found." & vbNewLine & (iAllRecords - iErrorRecords) & " trackable detail(s) successfully imported and saved." & vbNewLine & "Do you want to see error details?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                                If miIMEIColIndex >= 0 Then
                                    miIMEIColIndex = 2
                                End If
                                If miSIMColIndex >= 0 Then
                                    miSIMColIndex = 3
                                End If
                                If miPhoneNoColIndex >= 0 Then
                                    miPhoneNoColIndex = 4
                                End If
                                If miSupProCodeColIndex >= 0 Then
                                    miSupProCodeColIndex = 5
                                End If
                                If miBatchNoColIndex >= 0 Then
                                    miBatchNoColIndex = 6
                                End If

                                If miSerialNumberColIndex >= 0 Then
                                    miSerialNumberColIndex = 7
                                End If

                                Dim frm As New frmWebSaleMessage
                                frm.sText = imported
                                frm.bIsWarning = False
                                frm.ShowGrid(mdsMain.Tables(2)) = True
                                frm.ShowDialog()
                                frm.Dispose()
                            End If

                        Else
                            mCommon.MsgBox("Successfully imported and saved.", MsgBoxStyle.Information, "salestar connect")
                        End If

                        ' The form closes before the receipt is reopened. The owner is cast
                        ' straight to frmGRN here, so this path needs a frmGRN owner.
                        Me.Close()
                        If iGRNId > 0 Then


                            CType(SalestarOwner, frmGRN).iGRNID = iGRNId


                            mCommon.gbAbortPregressThread = False
                            mCommon.gsProgressMessage = "Loading GRN..."
                            Dim oThread1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                            oThread1.Start()
                            CType(SalestarOwner, frmGRN).OpenGRN()

                            mCommon.gbAbortPregressThread = True
                        Else
                            mCommon.MsgBox("Unable to found trackable details for create GRN.", MsgBoxStyle.Information, "salestar connect")
                        End If
                    End If
                End If

                '========================================
                Exit Sub
            End If

            ' Validation-only path. The server fills Result, bErrorFound, ErrorString and
            ' bTrackableNumbersInPO on each row of tbltrackablenumber.
            If mdsMain IsNot Nothing AndAlso mdsMain.Tables("tblData").Rows.Count > 0 Then

                Dim dtError As New DataSet
                Dim strVoidedOnSale As String = ""

                iLoopRows = 0

                mCommon.gbAbortPregressThread = False
                mCommon.gsProgressMessage = "Importing..."
                Dim oThread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                oThread.Start()
                Dim ByteStream() As Byte = mCommon.CompressDataset(mdsMain)

                ByteStream = Common.oWS.TrackableNumberValidationForGRNFileImport(ByteStream, cSession.DealerCode)

                Dim dsTmep As DataSet
                Dim iTmpR As Integer
                dsTmep = mCommon.DecompressDataSet(ByteStream, iTmpR)
                mdsMain = dsTmep

                mCommon.gbAbortPregressThread = True

                ' Moves each mapped field to its fixed position in the returned tbltrackablenumber
                ' table: IMEI 2, SIM 3, phone 4, code 5, batch 6, serial 12. The loop below and
                ' addTrackable both read rows by these positions.
                If miIMEIColIndex >= 0 Then
                    miIMEIColIndex = 2
                End If
                If miSIMColIndex >= 0 Then
                    miSIMColIndex = 3
                End If
                If miPhoneNoColIndex >= 0 Then
                    miPhoneNoColIndex = 4
                End If
                If miSupProCodeColIndex >= 0 Then
                    miSupProCodeColIndex = 5
                End If
                If miBatchNoColIndex >= 0 Then
                    miBatchNoColIndex = 6
                End If

                If miSerialNumberColIndex >= 0 Then
                    miSerialNumberColIndex = 12
                End If

                If mdsMain IsNot Nothing AndAlso mdsMain.Tables("tbltrackablenumber").Rows.Count > 0 Then

                    ' Each row lands in one bucket. No trackable product with the code: error.
                    ' Server bErrorFound: error. Result -3 or -14: kept as sold or written off,
                    ' with IsSold set. Any Result other than -1: already exists. Result -1:
                    ' checked for duplicates already in Table1.
                    For Each dr As DataRow In mdsMain.Tables("tbltrackablenumber").Select()
                        iLoopRows += 1

                        'Get the column value
                        'IMEI
                        If miIMEIColIndex >= 0 Then
                            IMEI = IIf(IsDBNull(dr(miIMEIColIndex)), "", dr(miIMEIColIndex))
                        End If

                        'SIM
                        If miSIMColIndex >= 0 Then
                            SimSerial = IIf(IsDBNull(dr(miSIMColIndex)), "", dr(miSIMColIndex))
                        End If

                        'PhoneNo
                        If miPhoneNoColIndex >= 0 Then
                            PhoneNumber = IIf(IsDBNull(dr(miPhoneNoColIndex)), "", dr(miPhoneNoColIndex))
                        End If
                        'Serial Number
                        If miSerialNumberColIndex >= 0 Then
                            SerialNumber = IIf(IsDBNull(dr(miSerialNumberColIndex)), "", dr(miSerialNumberColIndex))
                        End If

                        ' The numbers are joined with spaces for message lines. A field that is
                        ' not mapped stays an empty string.
                        strTrackableCN = IMEI & " " & SimSerial & " " & PhoneNumber & " " & SerialNumber

                        'Get Supplier product code
                        If miSupProCodeColIndex >= 0 Then
                            strSupplierProductCode = IIf(IsDBNull(dr(miSupProCodeColIndex)), "", dr(miSupProCodeColIndex))
                        End If

                        Dim drProduct() As DataRow = Nothing
                        drProduct = mdsReceivedProducts.Tables("tblProductList").Select("SupplierProductCode='" & strSupplierProductCode & "' AND bTrackable = True")

                        If drProduct.Length = 0 Then

                            ' Each message line is: new line, 1-based row number, two tabs, the
                            ' numbers, " : ", then the reason.
                            imported = imported & String.Concat(vbCrLf, iLoopRows, errorCol, strTrackableCN, " : ", dr("ErrorString"), "")
                        Else
                            Dim pDrow As DataRow = drProduct(0)
                            Dim iProdoctID As Integer = pDrow("ProductID")
                            Dim iProductClassID As Integer = pDrow("ProductClassID")
                            If IIf(IsDBNull(dr("bErrorFound")), False, dr("bErrorFound")) = True Then
                                imported = imported & String.Concat(vbCrLf, iLoopRows, errorCol, strTrackableCN, " : ", dr("ErrorString"), "")

                            ElseIf dr("Result") & "" = "-3" Then 'already sold items
                                iCounted += 1
                                strVoidedOnSale &= vbNewLine & iCounted & errorCol & strTrackableCN
                                dr("IsSold") = True
                            ElseIf dr("Result") & "" = "-14" Then 'already sold items
                                iCounted += 1
                                strVoidedOnSale &= vbNewLine & iCounted & errorCol & strTrackableCN
                                dr("IsSold") = True
                            ElseIf dr("Result") & "" <> "-1" Then
                                strAlreadyExists = " already exists."
                                imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strAlreadyExists
                                dr("bErrorFound") = True
                            Else
                                ' A row the server accepted is checked once per trackable format
                                ' of its product class. The format's number is looked up in the
                                ' Table1 column named by TrackableFormatID, which
                                ' AddNewTrackableItem fills, so a number already in the current
                                ' grid is flagged.
                                For Each dRowColumn As DataRow In mdsCache.Tables("tblProductClassTracking").Select("ProductClassID=" & iProductClassID)
                                    Dim dType As Double = Val(dRowColumn("TrackableFormatTypeID") & "")
                                    If dType = 1 Then 'IMEI
                                        strAlreadyExists = "IMEI already exists."
                                        strFilter = ""
                                        strFilter = "[" & dRowColumn("TrackableFormatID") & ""
                                        strFilter = strFilter & "] ='" & IMEI & "'"
                                        If mdsReceivedProducts.Tables("Table1").Select(strFilter).Length > 0 Then
                                            imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strAlreadyExists
                                            dr("bErrorFound") = True
                                        End If

                                    ElseIf dType = 2 Then 'sim
                                        strAlreadyExists = "Sim Serial already exists."
                                        strFilter = ""
                                        strFilter = "[" & dRowColumn("TrackableFormatID") & ""
                                        strFilter = strFilter & "] ='" & SimSerial & "'"
                                        If mdsReceivedProducts.Tables("Table1").Select(strFilter).Length > 0 Then
                                            imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strAlreadyExists
                                            dr("bErrorFound") = True
                                        End If

                                    ElseIf dType = 3 Then 'phone

                                        strAlreadyExists = "Phone number already exists."
                                        strFilter = ""
                                        strFilter = "[" & dRowColumn("TrackableFormatID") & ""
                                        strFilter = strFilter & "] ='" & PhoneNumber & "'"

                                        If mdsReceivedProducts.Tables("Table1").Select(strFilter).Length > 0 Then
                                            imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strAlreadyExists
                                            dr("bErrorFound") = True
                                        End If
                                    ElseIf dType = 5 Then 'Serial number
                                        strAlreadyExists = "Serial Number already exists."
                                        strFilter = ""
                                        strFilter = "[" & dRowColumn("TrackableFormatID") & ""
                                        strFilter = strFilter & "] ='" & SerialNumber & "'"
                                        If mdsReceivedProducts.Tables("Table1").Select(strFilter).Length > 0 Then
                                            imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strAlreadyExists
                                            dr("bErrorFound") = True
                                        End If

                                    End If
                                Next

                            End If
                        End If

                        ' Rows whose numbers are not on the purchase order are collected for the
                        ' check under setting 1046 below. DBNull counts as on the order.
                        If IIf(IsDBNull(dr("bTrackableNumbersInPO")), True, dr("bTrackableNumbersInPO")) = False Then
                            strErrorMsg = strErrorMsg & vbNewLine & iLoopRows & errorCol & " : " & dr("ErrorString") & ""
                        End If

                    Next
                End If

                ' Sold or written-off items need the second-generation right. If the user answers
                ' Yes and holds the right, nothing is flagged and those rows are received. If the
                ' right is refused, or the user answers No, every IsSold row gets an error line
                ' and bErrorFound so addTrackable skips it.
                If strVoidedOnSale.Length > 0 Then
                    Dim frmob As frmWebSaleMessage = New frmWebSaleMessage

                    frmob.sText = strVoidedOnSale
                    frmob.bIsWarning = True
                    frmob.sLable = "Above trackable number(s) that you have entered already exists in the system, and its status is set as ""Sold / Write off""." & vbNewLine & "Do you want to receive this as a second generation trackable item?"
                    frmob.ShowDialog()
                    If Windows.Forms.DialogResult.Yes = frmob.DialogResult Then

                        If Not frmUserRightsValidate.VerifyUserRight(RightType.ItemsOfWebSales.GRNReceiveSecondGeneration, 2, cSession.LogedInEmployeeID, True) Then
                            MessageBox.Show("User doesn’t have rights to receive this item(s).", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            For Each dr As DataRow In mdsMain.Tables("tbltrackablenumber").Select("IsSold = True")

                                ' The row number in the message is the row's 1-based position in
                                ' tbltrackablenumber, matching the numbers used in the first pass.
                                iLoopRows = mdsMain.Tables("tbltrackablenumber").Rows.IndexOf(dr) + 1

                                'Get the column value
                                'IMEI
                                If miIMEIColIndex >= 0 Then
                                    IMEI = IIf(IsDBNull(dr(miIMEIColIndex)), "", dr(miIMEIColIndex))
                                End If

                                'SIM
                                If miSIMColIndex >= 0 Then
                                    SimSerial = IIf(IsDBNull(dr(miSIMColIndex)), "", dr(miSIMColIndex))
                                End If

                                'PhoneNo
                                If miPhoneNoColIndex >= 0 Then
                                    PhoneNumber = IIf(IsDBNull(dr(miPhoneNoColIndex)), "", dr(miPhoneNoColIndex))
                                End If
                                'Serial Number
                                If miSerialNumberColIndex >= 0 Then
                                    SerialNumber = IIf(IsDBNull(dr(miSerialNumberColIndex)), "", dr(miSerialNumberColIndex))
                                End If
                                strTrackableCN = IMEI & " " & SimSerial & " " & PhoneNumber & " " & SerialNumber

                                If dr("Result") & "" = "-14" Then 'Is write off Items
                                    strVoidedOnFault = "already exists and status is set as ""Write off"".-User doesn’t have rights."
                                Else
                                    strVoidedOnFault = "already exists and status is set as ""Sold"".-User doesn’t have rights."
                                End If

                                imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strVoidedOnFault
                                dr("bErrorFound") = True
                            Next
                        Else
                        End If

                    Else

                        For Each dr As DataRow In mdsMain.Tables("tbltrackablenumber").Select("IsSold = True")

                            iLoopRows = mdsMain.Tables("tbltrackablenumber").Rows.IndexOf(dr) + 1

                            'Get the column value
                            'IMEI
                            If miIMEIColIndex >= 0 Then
                                IMEI = IIf(IsDBNull(dr(miIMEIColIndex)), "", dr(miIMEIColIndex))
                            End If

                            'SIM
                            If miSIMColIndex >= 0 Then
                                SimSerial = IIf(IsDBNull(dr(miSIMColIndex)), "", dr(miSIMColIndex))
                            End If

                            'PhoneNo
                            If miPhoneNoColIndex >= 0 Then
                                PhoneNumber = IIf(IsDBNull(dr(miPhoneNoColIndex)), "", dr(miPhoneNoColIndex))
                            End If
                            'Serial Number
                            If miSerialNumberColIndex >= 0 Then
                                SerialNumber = IIf(IsDBNull(dr(miSerialNumberColIndex)), "", dr(miSerialNumberColIndex))
                            End If
                            strTrackableCN = IMEI & " " & SimSerial & " " & PhoneNumber & " " & SerialNumber

                            If dr("Result") & "" = "-14" Then 'Is write off Items
                                strVoidedOnFault = "already exists and status is set as ""Write off"".-User doesn’t have rights."
                            Else
                                strVoidedOnFault = "already exists and status is set as ""Sold"".-User doesn’t have rights."
                            End If

                            imported = imported & vbNewLine & iLoopRows & errorCol & strTrackableCN & " : " & strVoidedOnFault
                            dr("bErrorFound") = True
                        Next
                    End If
                    frmob.Dispose()

                End If
            End If


            If strErrorMsg.Length > 0 Then

                ' The collected "not in purchase order" messages are acted on only when setting
                ' 1046 is there and true and the purchase order came from an ASN; otherwise they
                ' are ignored.
                Dim bCheckTrackableInPO As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046").Length > 0 AndAlso Convert.ToBoolean(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0)("Value"))

                If CBool(bCheckTrackableInPO.ToString) Then

                    Dim bIsAsnPO As Boolean = Convert.ToBoolean(IIf(IsDBNull(mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0)("bImportedfromASN")), False, mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0)("bImportedfromASN").ToString))

                    If bIsAsnPO Then
                        Dim frm As New frmWebSaleMessage
                        frm.sText = strErrorMsg
                        frm.bIsWarning = False
                        frm.sLable = "Some error(s) found."
                        frm.ShowDialog()
                        frm.Dispose()

                        ' A user with the override right may choose to go on past the mismatches.
                        ' Without the right the import stops once the message is acknowledged with
                        ' OK.
                        If frmUserRightsValidate.VerifyUserRight(RightType.SuppliersASN.POEnableTrackableNumberInvalid, 2, cSession.LogedInEmployeeID, True) Then
                            Dim i As DialogResult = mCommon.MsgBox("Trackable number(s) does not exist in Purcahse Order. Do you want to continue?", MsgBoxStyle.YesNo, "salestar connect")
                            If i = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If

                        Else
                            Dim j As DialogResult = mCommon.MsgBox("Trackable number does not exist in Purcahse Order.", MsgBoxStyle.Exclamation, "salestar connect")
                            If j = Windows.Forms.DialogResult.OK Then
                                Exit Sub
                            End If
                        End If


                    End If
                End If
            End If

            ' When there are messages, the rows without errors are still received. The form then
            ' closes and shows the message list with the count of rows received. When there are
            ' none, every row is received and success is reported.
            If imported.Length > 0 Then
                If mdsMain.Tables(0).Select("isnull(bErrorFound,0) = false").Length > 0 Then
                    Me.Cursor = Cursors.WaitCursor
                    mCommon.gbAbortPregressThread = False
                    mCommon.gsProgressMessage = "Importing..."
                    Dim oThread1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    oThread1.Start()
                    addTrackable(mdsMain)
                    mCommon.gbAbortPregressThread = True
                    Me.Cursor = Cursors.Arrow
                End If
                Me.Close()

                Dim frm As New frmWebSaleMessage
                frm.sText = imported
                frm.bIsWarning = False
                frm.sLable = "Some error(s) found." & vbNewLine & mdsMain.Tables(0).Select("isnull(bErrorFound,0) = false").Length & " trackable detail(s) successfully imported."
                frm.ShowDialog()
                frm.Dispose()
            Else
                Me.Cursor = Cursors.WaitCursor
                mCommon.gbAbortPregressThread = False
                mCommon.gsProgressMessage = "Importing..."
                Dim oThread1 As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                oThread1.Start()
                addTrackable(mdsMain)
                mCommon.gbAbortPregressThread = True
                Me.Cursor = Cursors.Arrow
                Me.Close()
                mCommon.MsgBox("Successfully imported.", MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception
            ' Closes the progress window before the exception reaches the button handler, which
            ' shows it.
            mCommon.gbAbortPregressThread = True
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Prepares tblData for the server. bErrorFound is added as a Boolean defaulting to false, or
    ''' reset to false on every row when it already exists from an earlier attempt. TrackableDetail,
    ''' Result and IsSold are added when missing.
    ''' </summary>
    Private Sub AddbErrorFoundTomdsMain()
        Try
            If mdsMain.Tables("tblData").Columns("bErrorFound") Is Nothing Then
                Dim cnt As DataColumn
                Dim i As Integer
                cnt = New DataColumn("bErrorFound", Type.GetType("System.Boolean"))
                cnt.DefaultValue = 0
                cnt.ReadOnly = False
                mdsMain.Tables("tblData").Columns.Add(cnt)
            Else
                For Each dr As DataRow In mdsMain.Tables("tblData").Select()

                    dr("bErrorFound") = False

                Next
            End If


            If mdsMain.Tables("tblData").Columns("TrackableDetail") Is Nothing Then
                mdsMain.Tables("tblData").Columns.Add("TrackableDetail", Type.GetType("System.String"))

            End If

            If mdsMain.Tables("tblData").Columns("Result") Is Nothing Then
                mdsMain.Tables("tblData").Columns.Add("Result", Type.GetType("System.String"))

            End If
            If mdsMain.Tables("tblData").Columns("IsSold") Is Nothing Then
                mdsMain.Tables("tblData").Columns.Add("IsSold", Type.GetType("System.Boolean"))

            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Checks every character of the text: type 1 allows letters only, 2 digits only, 3 letters or
    ''' digits. Any other type, and an empty string, passes. Example: "AB12" fails types 1 and 2 and
    ''' passes type 3.
    ''' </summary>
    Private Function ValidateInputText(ByVal sText As String, ByVal iDataTypeID As Integer) As Boolean
        Try
            If iDataTypeID = 1 Then
                For Each c As Char In sText.ToCharArray
                    If Not Char.IsLetter(c) Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 2 Then
                For Each c As Char In sText.ToCharArray
                    If Not Char.IsDigit(c) Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 3 Then
                For Each c As Char In sText.ToCharArray
                    If Not Char.IsLetterOrDigit(c) Then
                        Return False
                    End If
                Next
            End If
            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    Private Sub btnFileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click
        Try
            Dim strExt As String
            btnImpot.Enabled = True
            ' Dropping dsFields makes Open_Event rebuild the event table from the newly chosen
            ' file.
            dsFields = Nothing
            Dim ofd As New OpenFileDialog
            ofd.Title = "Select file to import"

            ofd.Filter = "All Connection Import Files (*.xls;*.xlsx;*.csv;*.ora)|*.xls;*.xlsx;*.ora;*.csv|Excel Files (*.xls;*.xlsx)|*.xls;*.xlsx|CSV (*.csv)|*.csv|ORA (*.ora)|*.ora"

            ' Rebinding the configuration list also clears the configuration text and disables the
            ' worksheet combo until a spreadsheet is confirmed.
            Refresh()

            If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Application.DoEvents()

            sXlsFilepath = ofd.FileName
            ' Reversing the path and taking everything before the first backslash yields the part
            ' after the last backslash. Example: "folder\stock.xlsx" gives "stock.xlsx". The
            ' extension is found the same way with ".", giving "xlsx"; a name without a dot makes
            ' Mid throw, and the message box reports it.
            txtFileName.Text = StrReverse(Mid(StrReverse(ofd.FileName), 1, InStr(StrReverse(ofd.FileName), "\", CompareMethod.Text) - 1))

            sXlsFileName = txtFileName.Text.Trim
            Application.DoEvents()
            strExt = StrReverse(Mid(StrReverse(sXlsFileName), 1, InStr(StrReverse(sXlsFileName), ".", CompareMethod.Text) - 1))

            'Reset worksheet combo
            cmbWorkSheet.Text = ""
            cmbWorkSheet.Items.Clear()

            ' Text files go through ReadTextFile with the worksheet combo disabled. Spreadsheets
            ' list their sheets first. Any other extension loads nothing.
            If strExt.ToLower = "csv" Or strExt.ToLower = "ora" Then
                cmbWorkSheet.Enabled = False
                ReadTextFile()
            ElseIf strExt.ToLower = "xls" Or strExt.ToLower = "xlsx" Then
                cmbWorkSheet.Enabled = True
                LoadWorksheets()
            End If
            For Each col As DataGridViewColumn In dgvMapData.Columns
                With col
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    .ReadOnly = False
                End With
            Next
            dgvMapData.AllowUserToAddRows = False
            ' Files over 5000 rows cannot be imported through this button.
            If mdsMain IsNot Nothing AndAlso mdsMain.Tables.Count > 0 AndAlso mdsMain.Tables(0).Rows.Count > 5000 Then
                btnImpot.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the workbook through the Jet OLE DB provider and lists its tables from the schema.
    ''' Quotes are stripped and the last character dropped to form a display name used only to skip
    ''' duplicates. The raw TABLE_NAME goes into the combo because ReadExcelFile puts it inside
    ''' square brackets in its query.
    ''' </summary>
    Private Sub LoadWorksheets()
        Dim objConn As Data.OleDb.OleDbConnection

        Try

            Dim SheetTableName As String

            Dim fileName As String = sXlsFilepath

            Dim okey As String
            Dim objCmd As Data.OleDb.OleDbCommand
            Dim shName As String
            Dim dt As DataTable = New DataTable
            Dim dr As DataRow
            Dim Sql As String
            Dim mstrConn As String
            Dim sVerName As String = "8.0"

            Dim csbConn As New OleDbConnectionStringBuilder
            csbConn.Provider = "Microsoft.Jet.OLEDB.4.0"
            csbConn.DataSource = fileName
            csbConn("Extended Properties") = "Excel " & sVerName
            mstrConn = csbConn.ConnectionString

            objConn = New OleDbConnection(mstrConn)
            objConn.Open()

            'load structure
            dt = objConn.GetSchema("Tables")

            Dim dtWorksheets As New DataTable


            dtWorksheets.Columns.Add("WorksheetName")
            dtWorksheets.Columns.Add("WorksheetValue")


            If dt.Rows.Count > 0 Then
                For Each drOW As DataRow In dt.Rows

                    Dim strSQl As String

                    Dim SheetNameA As String
                    Dim SheetNameB As String

                    SheetNameA = drOW("TABLE_NAME").ToString
                    SheetNameB = drOW("TABLE_NAME").ToString
                    SheetNameA = SheetNameA.ToString.Replace("'", String.Empty).Trim

                    ' With a single schema entry it is taken as the sheet whatever its name. With
                    ' several, only names containing "$" are kept, leaving out other entries such
                    ' as named ranges. Example: "'Stock Sheet$'" becomes the key "Stock Sheet" and
                    ' keeps "'Stock Sheet$'" as its value.
                    If dt.Rows.Count = 1 Then
                        SheetNameA = SheetNameA.Remove(SheetNameA.Length - 1, 1)
                        If dtWorksheets.Select("WorksheetName='" & SheetNameA & "'").Length > 0 Then
                        Else
                            Dim drNewSheet As DataRow = dtWorksheets.NewRow
                            drNewSheet("WorksheetName") = SheetNameA
                            drNewSheet("WorksheetValue") = SheetNameB

                            dtWorksheets.Rows.Add(drNewSheet)
                        End If
                    Else
                        If InStr(SheetNameA, "$") > 0 Then
                            SheetNameA = SheetNameA.Remove(SheetNameA.Length - 1, 1)
                            If dtWorksheets.Select("WorksheetName='" & SheetNameA & "'").Length > 0 Then
                            Else
                                Dim drNewSheet As DataRow = dtWorksheets.NewRow
                                drNewSheet("WorksheetName") = SheetNameA
                                drNewSheet("WorksheetValue") = SheetNameB

                                dtWorksheets.Rows.Add(drNewSheet)
                            End If
                        End If
                    End If
                Next
            End If

            If Not IsNothing(dtWorksheets) Then
                For Each drSh As DataRow In dtWorksheets.Rows
                    cmbWorkSheet.Items.Add(drSh("WorksheetValue"))
                Next

                ' Setting Text to a listed sheet selects it, which raises
                ' cmbWorkSheet_SelectedIndexChanged and loads that sheet. The saved configuration
                ' is then applied to the new grid. An empty list makes Rows(0) throw, and the
                ' catch reports it.
                cmbWorkSheet.Text = dtWorksheets.Rows(0)("WorksheetValue")
                cmbConfiguration_SelectedIndexChanged(Nothing, Nothing)
            End If
            objConn.Close()
        Catch ex As Exception
            If objConn IsNot Nothing Then objConn.Close()
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every distinct row of the sheet into tblData and builds the mapping grid. It adds one
    ''' grid column per sheet column, previews the first 10 rows, then appends the three mapping
    ''' rows. All rows are kept in a new mdsMain.
    ''' </summary>
    Private Sub ReadExcelFile(ByVal sXlsSheetName1 As String)

        Dim fileName As String = sXlsFilepath

        Dim okey As String
        Dim strExt As String
        Dim mstrConn As String
        Dim sVerName As String = "8.0"
        Dim strShName As String
        Dim CellAdress As String
        Dim objConn As OleDbConnection
        strShName = sXlsSheetName1


        Try

            Dim csbConn As New OleDbConnectionStringBuilder
            csbConn.Provider = "Microsoft.Jet.OLEDB.4.0"
            csbConn.DataSource = fileName
            csbConn("Extended Properties") = "Excel " & sVerName
            mstrConn = csbConn.ConnectionString

            objConn = New System.Data.OleDb.OleDbConnection(mstrConn)


            Dim objCmd As New System.Data.OleDb.OleDbDataAdapter("select distinct * from [" & strShName & "]", objConn)

            ' Filled rows keep the Added row state instead of being accepted.
            objCmd.AcceptChangesDuringFill = False
            Dim ds As New DataSet

            objCmd.Fill(ds, "tblData")
            objConn.Close()
            Dim iNumber As Integer = 1
            Dim iRowNumber As Integer = 0
            'MapData Table columns

            For Each col As DataColumn In ds.Tables("tblData").Columns
                dgvMapData.Columns.Add(col.ColumnName, col.ColumnName)
            Next col

            Dim TotalRows As Integer = 10

            ' Only the first 10 rows are copied into the grid for previewing; the whole sheet
            ' stays in mdsMain.
            For Each r As DataRow In ds.Tables("tblData").Rows
                If iNumber <= TotalRows Then
                    dgvMapData.Rows.Add(r.ItemArray)
                    iNumber += 1
                Else
                    Exit For
                End If
            Next

            AddMapToCells()
            mdsMain = New DataSet
            mdsMain.Merge(ds)
            For Each col As DataGridViewColumn In dgvMapData.Columns
                With col
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                End With
            Next
            'Selection column ReadOnly
            iNumber = 1
            ' Makes every row except the last two read-only. Example: 10 preview rows plus the 3
            ' added rows gives 13, so rows 1 to 11 are locked and the combo row and trailing row
            ' stay editable.
            For Each RowMap As DataGridViewRow In dgvMapData.Rows
                If iNumber <= dgvMapData.Rows.Count - 2 Then
                    With RowMap
                        .ReadOnly = True
                    End With
                Else
                    Exit For
                End If
                iNumber += 1
            Next

            bFileLoaded = True
            If mdsMain IsNot Nothing AndAlso mdsMain.Tables.Count > 0 AndAlso mdsMain.Tables(0).Rows.Count > 5000 Then
                btnImpot.Enabled = False
            ElseIf mdsMain IsNot Nothing AndAlso mdsMain.Tables.Count > 0 AndAlso mdsMain.Tables(0).Rows.Count <= 5000 Then
                btnImpot.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Invalid file format." + Environment.NewLine + ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' LoadDataFromCache must come before LoadLookUp because it sets mbExpandBinBulk, which decides
    ''' whether LoadLookUp loads the container tables.
    ''' </summary>
    Private Sub frmConnectionImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtSupplier.Text = strSupplierName
        LoadDataFromCache()

        LoadLookUp()

        Me.dgvMapData.AllowUserToOrderColumns = False

        dtComp.Columns.Add("RowId")
        dtComp.Columns.Add("ProductCode")
        dtComp.Columns.Add("ProductTypeID")
        dtComp.Columns.Add("ProductID")
        dtComp.Columns.Add("DealerID")
        dtComp.Columns.Add("Error")

        Refresh()

        ' The server-side save is offered only when the receipt has no trackable items yet in
        ' mdsReceivedProducts.
        If Not mdsReceivedProducts.Tables("tblTrackableItem") Is Nothing AndAlso mdsReceivedProducts.Tables("tblTrackableItem").Rows.Count > 0 Then
            btnSave.Enabled = False
        End If

    End Sub
    Private Sub btnImpot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImpot.Click
        ' dsFields must exist before any later code reads it, even when no event mapping was done.
        Open_Event_If_notMap()


        If dgvMapData.Rows.Count > 0 Then
            dgvMapData.CurrentCell = dgvMapData.Rows(0).Cells(0)
        End If


        ' Fewer than two rows means no file grid has been built.
        If dgvMapData.Rows.Count <= 1 Then
            mCommon.MsgBox("No record(s) to Import.", MsgBoxStyle.Exclamation, "salestar connect")
            Return
        End If

        ' The current mapping is saved as the named configuration first. The call returns False
        ' when mapping validation fails or no configuration name is given, which stops the import.
        If btnSaveComponent_Click() = False Then
            Exit Sub
        End If

        Try
            Me.Cursor = cSession.BusyMousePointer
            If BasicMappingValidation() = True Then
                ImportFile()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer

        End Try
    End Sub

    Private Sub dgvMapData_AlternatingRowsDefaultCellStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMapData.AlternatingRowsDefaultCellStyleChanged

    End Sub

    ''' <summary>
    ''' Acts only on clicks in the trailing row. When the mapping cell above holds 7, the value of
    ''' miMapFieldSerialNumberID, the event mapping dialog opens for that column. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub dgvMapData_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMapData.CellMouseClick
        Try
            If dgvMapData.CurrentRow.Index <> dgvMapData.Rows.Count - 1 Then Exit Sub

            If dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(dgvMapData.CurrentCell.ColumnIndex).Value = 7 Then
                Open_Event()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' For any mapping value other than 7, it keeps a trailing row in place and resets that
    ''' column's trailing cell to an empty text cell. Errors are ignored.
    ''' </summary>
    Private Sub dgvMapData_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMapData.CellValueChanged
        Try
            If dgvMapData.CurrentCell.Value = 7 Then
            Else
                If dgvMapData.CurrentRow.Index = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If
                Dim CellTextAddNew As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
                CellTextAddNew.Value = ""
                dgvMapData.Rows(dgvMapData.Rows.Count - 1).Cells(dgvMapData.CurrentCell.ColumnIndex) = CellTextAddNew

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvMapData_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvMapData.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox1_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try
            If CType(sender, ComboBox).Text = "Event Type" Then

                Dim dgNewRow As New DataGridViewRow
                Dim CellTextBox As DataGridViewButtonCell = New DataGridViewButtonCell

                CellTextBox.Value = "Edit..."
                If dgvMapData.CurrentRow.Index = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If
            Else
                If dgvMapData.CurrentRow.Index = dgvMapData.Rows.Count - 1 Then
                    dgvMapData.Rows.Add()
                End If
                Dim CellTextAddNew As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
                CellTextAddNew.Value = ""
                dgvMapData.Rows(dgvMapData.Rows.Count - 1).Cells(dgvMapData.CurrentCell.ColumnIndex) = CellTextAddNew
            End If


        Catch ex As Exception

        End Try


    End Sub
    Private Sub dgvMapData_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvMapData.EditingControlShowing
    End Sub

    ''' <summary>
    ''' Empties the grid and worksheet combo, then reloads the configuration list, ready for a new
    ''' file.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtFileName.Text = ""


        dgvMapData.ClearSelection()
        dgvMapData.Rows.Clear()
        dgvMapData.Columns.Clear()

        cmbWorkSheet.DataSource = Nothing
        cmbWorkSheet.Enabled = False
        cmbWorkSheet.SelectedIndex = -1

        Refresh()
    End Sub

    ''' <summary>
    ''' The grid is emptied first because ReadExcelFile adds columns and rows to whatever is already
    ''' there.
    ''' </summary>
    Private Sub cmbWorkSheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWorkSheet.SelectedIndexChanged
        If cmbWorkSheet.SelectedIndex >= 0 Then
            dgvMapData.Rows.Clear()
            dgvMapData.Columns.Clear()
            ReadExcelFile(cmbWorkSheet.Text)
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected configuration's details (table 1: ColumnIndex and
    ''' ItemReceivingMapFieldsID), clears the mapping row, and resets the trailing row to text
    ''' cells. Each saved field is then put in its column when the grid has more than the three
    ''' added rows. Example: ColumnIndex 2 with field 5 maps column 2 as supplier product code.
    ''' Errors, such as an index beyond the grid, are ignored.
    ''' </summary>
    Private Sub cmbConfiguration_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConfiguration.SelectedIndexChanged

        Try
            mdsDropDown = Common.oWS.SupplierConfigurationList(iSupplierID, cmbConfiguration.SelectedValue, cSession.DealerCode)

            Dim iLen As Integer = dgvMapData.Rows.Count
            For i As Integer = 0 To dgvMapData.Columns.Count - 1
                Dim tmpComboTextBox As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
                dgvMapData.Rows(iLen - 2).Cells(i).Value = ""
                dgvMapData.Rows(iLen - 1).Cells(i) = tmpComboTextBox

            Next
            For Each dr As DataRow In mdsDropDown.Tables(1).Rows
                If dgvMapData.Rows.Count > 3 Then
                    dgvMapData.Rows(iLen - 2).Cells.Item(dr("ColumnIndex")).value = dr("ItemReceivingMapFieldsID")
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves the mapping in two steps. The configuration header goes first. The list is then
    ''' reloaded and the saved name selected again to get its ID, which every detail row needs
    ''' before the details are saved; -1 is only a placeholder. Exit Try leaves the function
    ''' returning False, while an exception returns True.
    ''' </summary>
    Private Function btnSaveComponent_Click() As Boolean
        Try
            If BasicMappingValidation() = False Then Exit Try

            Dim mdsConfig As DataSet
            Dim drMaster As DataRow

            If cmbConfiguration.Text = "" Then
                mCommon.MsgBox("Please enter a configuration name to save.", MsgBoxStyle.Information, "salestar connect")
                Exit Try
            End If
            mdsConfig = New DataSet
            mdsConfig.Tables.Add("tblItemReceivingConfiguration")
            mdsConfig.Tables(0).Columns.Add("SupplierId")
            mdsConfig.Tables(0).Columns.Add("Name")
            mdsConfig.Tables.Add("tblItemReceivingConfigurationDetail")
            mdsConfig.Tables(1).Columns.Add("ItemReceivingConfigurationID")
            mdsConfig.Tables(1).Columns.Add("ColumnIndex")
            mdsConfig.Tables(1).Columns.Add("ItemReceivingMapFieldsID")


            drMaster = mdsConfig.Tables(0).NewRow
            drMaster("SupplierId") = iSupplierID
            drMaster("Name") = cmbConfiguration.Text
            mdsConfig.Tables(0).Rows.Add(drMaster)

            Dim sTemp As String
            sTemp = cmbConfiguration.Text
            Common.oWS.SaveItemReceivingConfiguration(mdsConfig, cSession.DealerCode)

            Dim dr As DataRow
            For i As Integer = 0 To dgvMapData.Columns.Count - 1

                If Not (IsNothing(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value)) Then


                    If dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value.ToString <> "" Then
                        dr = mdsConfig.Tables(1).NewRow
                        dr("ItemReceivingConfigurationID") = -1
                        dr("ColumnIndex") = i
                        dr("ItemReceivingMapFieldsID") = Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value)
                        mdsConfig.Tables(1).Rows.Add(dr)
                    End If
                End If
            Next

            ' Refresh clears the configuration text, so the typed name is put back to select the
            ' saved entry and read its SelectedValue.
            Refresh()
            cmbConfiguration.Text = sTemp

            For Each dr In mdsConfig.Tables(1).Rows
                dr("ItemReceivingConfigurationID") = cmbConfiguration.SelectedValue
            Next

            Common.oWS.SaveItemReceivingConfigurationDetail(mdsConfig, cSession.DealerCode)
            cmbConfiguration_SelectedIndexChanged(Nothing, Nothing)

            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Finds the first column mapped as supplier product code and passes its distinct values, with
    ''' the received products, to frmChangeSupplierDetail, with this form as the dialog's owner.
    ''' Without such a column the user is asked to map one.
    ''' </summary>
    Private Sub btnMapProductCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMapProductCode.Click
        Try
            Dim icolindex As Integer = -1
            Dim strColumnName As String
            For i As Integer = 0 To dgvMapData.Columns.Count - 1
                If Not IsNothing(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value) Then


                    If dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value.ToString <> "" Then
                        If Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value) = miMapFieldSupplierProductCodeID Then
                            icolindex = i
                            strColumnName = mdsMain.Tables("tblData").Columns(i).ToString
                            Exit For
                        End If
                    End If
                End If
            Next
            If icolindex < 0 Then
                mCommon.MsgBox("Please define Supplier Product Code column.", MsgBoxStyle.Information, "salestar connect")
            Else
                Dim dtview As System.Data.DataView = mdsMain.Tables(0).DefaultView
                Dim dsF As New DataSet
                dsF.Merge(dtview.ToTable(True, strColumnName))
                Dim frmChSupDetail As New frmChangeSupplierDetail(mdsReceivedProducts, dsF)
                frmChSupDetail.iSupplierID = iSupplierID
                frmChSupDetail.SalestarOwner = Me
                frmChSupDetail.StartPosition = FormStartPosition.CenterScreen
                frmChSupDetail.ShowDialog()
                frmChSupDetail.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as btnImpot_Click, but ImportFile runs with bSave True so the server validates
    ''' and saves the receipt itself.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Open_Event_If_notMap()
        If dgvMapData.Rows.Count > 0 Then
            dgvMapData.CurrentCell = dgvMapData.Rows(0).Cells(0)
        End If
        If dgvMapData.Rows.Count <= 1 Then
            mCommon.MsgBox("No record(s) to Import.", MsgBoxStyle.Exclamation, "salestar connect")
            Exit Sub
        End If
        If btnSaveComponent_Click() = False Then
            Exit Sub
        End If
        Try
            Me.Cursor = cSession.BusyMousePointer
            If BasicMappingValidation() = True Then
                ImportFile(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer

        End Try

    End Sub
End Class
