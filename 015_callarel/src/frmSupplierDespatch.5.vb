' Loads a supplier despatch note and its linked supplier return into form-level DataSets, shows
' them in the form's labels, pickers and grid, and validates and saves edits. PopulateLookups has
' to run first, because it fills dsLookups, lstDespatchStatusType and the inventory and product
' tables that PopulateDespatch, GetEmployeeFullName and the status code read.
' LoadDespatchAndSupplierReturn then sets dsDespatch, dsSupplierReturnLocal and the table fields
' taken from them, and PopulateDespatch and PopulateDespatchDetails display those tables. The
' empty structures for new despatches and returns, and the lookup set, are cached on cSession, so
' later new notes skip those service calls. Save runs ValidateInputs, AssignDespatchData and
' UpdateDespatchData in that order, and calls frmDespatch_Load again when a concurrency error
' occurs.
Option Compare Text

Imports Calritro.View.Common

Imports System.ServiceProcess
Imports System.Math

Partial Public Class frmSupplierDespatch
    Inherits frmBase



    ''' <summary>
    ''' Returns True only when every step completes; any exception shows its message and leaves the
    ''' default False. An iDespatchID of 0 means a new note, so dsDespatch gets only the structure;
    ''' otherwise the stored note is fetched.
    ''' </summary>
    Private Function LoadDespatchAndSupplierReturn() As Boolean
        Try

            Dim blEditable As Boolean = False
            dsDespatch = New DataSet
            If iDespatchID = 0 Then
                'new despatch note
                If cSession.SupplierDespatchStructure Is Nothing Then
                    'This will ensure table structure is in dsDespatch
                    'and stored for use if another new despatch is created
                    Dim dsDespatchStructure As DataSet = New DataSet
                    ' The result is cached and then merged, not assigned, so dsDespatch receives
                    ' its own copy of the tables and the session structure is not the object this
                    ' form edits.
                    dsDespatchStructure = oWS.DespatchList(-1, -1, 3, cSession.DealerCode)
                    cSession.SupplierDespatchStructure = dsDespatchStructure
                    dsDespatch.Merge(dsDespatchStructure)
                Else
                    dsDespatch.Merge(cSession.SupplierDespatchStructure)
                End If
                blEditable = True 'no save become unviewable
            Else
                'existing despatch note
                dsDespatch = oWS.DespatchList(iDespatchID, 0, 3, cSession.DealerCode)
                ' Rows(0) assumes the existing note came back with a row; an empty result throws,
                ' which the Catch turns into a False return.
                If dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = 1 _
                Or dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = 3 Then
                    blEditable = True
                End If

                ' In standalone mode the return ID is taken from the despatch row, so the return
                ' branch below fetches that existing return instead of a blank structure.
                If meInitiationType = frmSupplierDespatch.enumInitiationType.Standalone Then
                    'set the miSupplierReturnID to that returned by the first find else it is reset by lower code
                    miSupplierReturnID = dsDespatch.Tables("tblDespatch").Rows(0)("SupplierReturnID")
                End If
                'get a concurrency time stamp
                tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(eTransactionTypes.SupplierDespatch, iDespatchID, cSession.DealerCode)
            End If

            dtDespatch = dsDespatch.Tables("tblDespatch")
            dtDespatchDetail = dsDespatch.Tables("tblDespatchDetail")
            'Inventory issue
            dtInventoryAudit = dsDespatch.Tables("tblInventoryAudit")
            dtInventoryAuditDetail = dsDespatch.Tables("tblInventoryAuditDetail")
            ' A return ID of 0 selects an empty return structure; any other value fetches that
            ' return.
            If miSupplierReturnID = 0 Then
                If cSession.SuppierReturnStructure Is Nothing Then
                    'This will ensure table structure is in dsSupplierReturnLocal
                    'and stored for use if another new Return is created
                    Dim dsSuppierReturnStructure As DataSet = New DataSet
                    dsSuppierReturnStructure = oWS.SupplierReturnSelect(-1, cSession.DealerCode)
                    cSession.SuppierReturnStructure = dsSuppierReturnStructure
                    ' Unlike the despatch structure, this assigns the cached DataSet itself, so
                    ' dsSupplierReturnLocal and cSession.SuppierReturnStructure are the same
                    ' object.
                    dsSupplierReturnLocal = dsSuppierReturnStructure
                Else
                    dsSupplierReturnLocal = cSession.SuppierReturnStructure
                End If
            Else
                'Existing return
                dsSupplierReturnLocal = oWS.SupplierReturnSelect(miSupplierReturnID, cSession.DealerCode)
            End If

            dtSupplierReturn = dsSupplierReturnLocal.Tables("tblSupplierReturn")
            dtSupplierReturnDetail = dsSupplierReturnLocal.Tables("tblSupplierReturnDetail")
            dtSupplierReturnItem = dsSupplierReturnLocal.Tables("tblSupplierReturnItem")
            ' The trackable-item despatch table is the one the service returns under the name
            ' "Table1".
            dtTrackableItemDespatch = dsSupplierReturnLocal.Tables("Table1")
            ' An empty return table, as in the new-return structure, gives a ReturnSiteID of 0.
            If dsSupplierReturnLocal.Tables("tblSupplierReturn").Rows.Count > 0 Then
                iReturnSiteID = dsSupplierReturnLocal.Tables("tblSupplierReturn").Rows(0).Item("ReturnSiteID")
            Else
                iReturnSiteID = 0
            End If
            LoadDespatchAndSupplierReturn = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Fills the supplier-return labels only when a return row exists, then fills the despatch
    ''' controls from either defaults (no despatch row) or the stored row, replacing DBNull with
    ''' empty text or leaving the control unchanged.
    ''' </summary>
    Private Sub PopulateDespatch()
        Try
            If dsSupplierReturnLocal.Tables("tblSupplierReturn").Rows.Count > 0 Then
                Dim drSupplierReturn As DataRow

                drSupplierReturn = dsSupplierReturnLocal.Tables("tblSupplierReturn").Rows(0)
                lblSupplierAuthCode.Text = IIf(IsDBNull(drSupplierReturn("SupplierAuthorisationReference")), "", drSupplierReturn("SupplierAuthorisationReference"))
                lblAuthorizedBy.Text = IIf(IsDBNull(drSupplierReturn("AuthorizedBy")), "", drSupplierReturn("AuthorizedBy"))
                If IsDBNull(drSupplierReturn("AuthorizedDate")) = True Then
                    Me.lblAuthorizedDate.Text = ""
                Else
                    Me.lblAuthorizedDate.Text = Format(drSupplierReturn("AuthorizedDate"), "dd/MMM/yyyy")
                End If
                lblSRNReference.Text = IIf(IsDBNull(drSupplierReturn("Reference")), "", drSupplierReturn("Reference"))
                ' Select returns matching supplier rows; if the supplier is missing from the
                ' lookups, (0) throws, and the Catch shows the message and skips the rest of the
                ' population.
                lblSupplier.Text = dsLookups.Tables("tblSupplier").Select("SupplierID=" & drSupplierReturn("SupplierID"))(0)("Name")
            End If


            If dsDespatch.Tables("tblDespatch").Rows.Count = 0 Then

                lblDespatchReference.Text = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, eTransactionTypes.SupplierDespatch, cSession.DealerCode)
                dtpDespatchDate.Value = Date.Now
                ' This can only disable the picker; when editing is allowed, Enabled keeps its
                ' current value.
                If bEditSupplierDespatchDate = False Then
                    dtpDespatchDate.Enabled = bEditSupplierDespatchDate
                End If
                dtpCollectionDateTime.Value = Date.Now
                dtpCollectionDateTime.Checked = False
                lblEmployee.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)

                blCurrentCompletionStatus = False
                lblCompleteStatus.Text = mstrIncompleteText
                lblDespatchStatus.Text = "Creating new despatch ..."

                ' "None" maps to 0, the entry PopulateLookups always adds first.
                OrderStatusTypeID = lstDespatchStatusType("None")

            Else

                Dim drDespatch As DataRow

                drDespatch = dsDespatch.Tables("tblDespatch").Rows(0)
                blCurrentCompletionStatus = IIf(IsDBNull(drDespatch("bComplete")), False, drDespatch("bComplete"))
                lblCompleteStatus.Text = IIf(blCurrentCompletionStatus, mstrCompleteText, mstrIncompleteText)

                OrderStatusTypeID = drDespatch.Item("DespatchStatusID")
                lblDespatchReference.Text = IIf(IsDBNull(drDespatch("Reference")), "", drDespatch("Reference"))
                txtPostalDeliveryRef.Text = IIf(IsDBNull(drDespatch("PostalDeliveryReference")), "", drDespatch("PostalDeliveryReference"))

                If Not IsDBNull(drDespatch("DespatchDate")) Then dtpDespatchDate.Value = drDespatch("DespatchDate")
                ' Completed notes lock the date first, and the setting check below can only lock
                ' it further, so either condition disables the picker.
                dtpDespatchDate.Enabled = Not blCurrentCompletionStatus

                If bEditSupplierDespatchDate = False Then
                    dtpDespatchDate.Enabled = bEditSupplierDespatchDate
                End If

                If IsDBNull(drDespatch("CollectionDateTime")) Then
                    dtpCollectionDateTime.Value = Date.Now
                    dtpCollectionDateTime.Checked = False
                Else
                    dtpCollectionDateTime.Value = drDespatch("CollectionDateTime")
                    dtpCollectionDateTime.Checked = True
                End If
                ' The collection time can be edited only at Completed status; the delivery
                ' checkbox below only at Collected.
                dtpCollectionDateTime.Enabled = IIf(Me.OrderStatusTypeID = lstDespatchStatusType("Completed"), True, False)

                Me.cmbCourier.SelectedValue = drDespatch.Item("Courier")
                cmbCourier.Enabled = Not blCurrentCompletionStatus

                lblEmployee.Text = GetEmployeeFullName(drDespatch("EmployeeID"))

                If Not IsDBNull(drDespatch("TotalTax")) Then DespatchTax = drDespatch("TotalTax")
                If Not IsDBNull(drDespatch("TotalValue")) Then DespatchTotal = drDespatch("TotalValue")
                txtTrackingNos.Text = IIf(IsDBNull(drDespatch("CourierTrackingNumber")), "", drDespatch("CourierTrackingNumber"))

                If Not IsDBNull(drDespatch("bDelivered")) Then Me.chkDeliveryReceived.Checked = drDespatch("bDelivered")
                Me.chkDeliveryReceived.Enabled = IIf(Me.OrderStatusTypeID = lstDespatchStatusType("Collected"), True, False)

            End If
            ' This overwrites the TotalValue read above, so the shown total always comes from the
            ' current detail and return item rows.
            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)

            PopulateDespatchDetails()
            PopulateStatusDisplay()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub


    Private Sub PopulateDespatchDetails()
        Try
            ' Unbinding before GridInitialize and GridDraw lets the columns be set up on an empty
            ' grid; the DataView then binds CurrentRows, which leaves out deleted detail rows.
            dgvDetails.DataSource = Nothing
            GridInitialize()
            GridDraw()
            dgvDetails.DataSource = New DataView(dsDespatch.Tables("tblDespatchDetail"), "", "", DataViewRowState.CurrentRows)

            ' Sorting needs a column named ProductCode in the grid, and row colours are applied
            ' after the sort so they follow the final row order.
            dgvDetails.Sort(dgvDetails.Columns("ProductCode"), System.ComponentModel.ListSortDirection.Ascending)
            SetGridRowColour(dgvDetails)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' With blInitial True it builds dsLookups, the status name-to-ID list and the courier combo;
    ''' both modes rebuild the inventory tables and rebind the cached product tables. Returns True
    ''' at the end, False on any failure.
    ''' </summary>
    Private Function PopulateLookups(ByVal blInitial As Boolean) As Boolean
        Try

            If blInitial Then
                dsLookups = New DataSet
                ' remove calculate option
                With lstDespatchStatusType
                    .Clear()
                    ' Cleared and refilled on each initial call, so status IDs always match the
                    ' lookups currently loaded.
                    .Add("None", 0)
                End With
                If cSession.SupplierDespatchLookups Is Nothing Then
                    Dim LookupData() As Byte
                    Dim NumRowsAffected As Integer
                    'cache this table structure

                    ' make call to web server 
                    Dim auth As New ws.cSalestarAuthentication
                    Try
                        ' pass authentication using custom soap header 
                        auth.UserName = cSession.UserName
                        ' Credentials travel as a custom SOAP header, so they must be set on oWS
                        ' before the lookup call.
                        auth.Password = cSession.Password
                        oWS.cSalestarAuthenticationValue = auth
                        LookupData = oWS.SupplierDespatchLookupList(cSession.DealerCode)

                        ' The service returns a compressed byte payload; the decompressed DataSet
                        ' is cached on the session, so later forms skip this call.
                        cSession.SupplierDespatchLookups = DecompressDataSet(LookupData, NumRowsAffected)
                        PopulateLookups = True
                    Catch ex As System.Web.Services.Protocols.SoapException
                        ' A SoapException with any other message shows nothing but still returns
                        ' False before dsLookups is filled.
                        If ex.Message.Contains("Authentication failed") Then
                            MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf ex.Message.Contains("Please supply credentials") Then
                            MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Return False
                    Catch ex As Exception
                        ' Errors other than SoapException go to the outer Catch, which shows the
                        ' message and returns False.
                        Throw ex

                    End Try

                End If
                dsLookups.Merge(cSession.SiteList)
                ' Merge copies the cached tables into dsLookups, so the session lookup set is not
                ' edited through this form.
                dsLookups.Merge(cSession.SupplierDespatchLookups.Tables("tblDespatchStatus"))
                dsLookups.Merge(cSession.SupplierDespatchLookups.Tables("tblDeliveryMethod"))
                dsLookups.Merge(cSession.SupplierDespatchLookups.Tables("tblSupplier"))
                dsLookups.Merge(cSession.SupplierDespatchLookups.Tables("tblEmployee"))

                Dim dr As DataRow
                For Each dr In dsLookups.Tables("tblDespatchStatus").Rows
                    ' Each status name maps to its ID, which lets later code look up IDs by names
                    ' such as "Completed" or "Collected".
                    lstDespatchStatusType.Add(dr.Item("Name").ToString, CInt(dr.Item("DespatchStatusID")))
                Next
                With cmbCourier

                    ' DataSet table lookup ignores case when only one table matches, so
                    ' "tblDeliverymethod" finds the tblDeliveryMethod table merged above.
                    .DataSource = dsLookups.Tables("tblDeliverymethod").DefaultView
                    .ValueMember = "DeliverymethodID"
                    .DisplayMember = "Name"
                End With
            End If
            'Inventory issue
            dsInventory = New DataSet
            ' Rebuilt on every call, so each call discards the previous inventory set and starts
            ' again from the cached tables.
            dsInventory.Merge(cSession.SupplierDespatchLookups.Tables("tblInventory"))
            dsInventory.Merge(cSession.SupplierDespatchLookups.Tables("tblInventoryContainer"))


            ' Clone copies only the schema; the clones are renamed before merging so they are
            ' added as separate empty tables rather than merged into the existing ones of the same
            ' name.
            dtInventoryNew = dsInventory.Tables("tblInventory").Clone
            dtInventoryContainernew = dsInventory.Tables("tblInventoryContainer").Clone
            dtInventoryContainer = dsInventory.Tables("tblInventoryContainer")
            dtInventory = dsInventory.Tables("tblInventory")
            dtInventoryNew.TableName = "tblInventoryNew"
            dtInventoryContainernew.TableName = "tblInventoryContainerNew"
            dsInventory.Merge(dtInventoryNew)
            dsInventory.Merge(dtInventoryContainernew)

            'get concurrent cached table
            dtProduct = cSession.dsCache.Tables("tblProduct")
            ' These fields point straight at the session cache tables, so they are shared with the
            ' cache, not copied.
            dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            dtProductClass = cSession.dsCache.Tables("tblProductClass")

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Rows.Find uses tblEmployee's primary key; an unknown ID gives Nothing, and the .Item call
    ''' then throws to the caller. FirstName "X" with a null LastName gives "X ", and a null
    ''' FirstName with LastName "Y" gives "Y".
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim drEmployee As DataRow = dsLookups.Tables("tblEmployee").Rows.Find(EmployeeID)
        Return IIf(IsDBNull(drEmployee.Item("FirstName")), "", drEmployee.Item("FirstName") & " ") & _
         IIf(IsDBNull(drEmployee.Item("LastName")), "", drEmployee.Item("LastName"))
    End Function


    ''' <summary>
    ''' Returns False for any ID outside the five named statuses, including "None" (0), without
    ''' changing the buttons; otherwise resets the buttons and returns True.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal DespatchStatusType As Integer) As Boolean
        Dim blEditable As Boolean
        Select Case DespatchStatusType
            ' Select Case compares against IDs looked up by name, so the status names in
            ' tblDespatchStatus must match these strings.
            Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified")
                blEditable = True
            Case lstDespatchStatusType("Completed")
                blEditable = False
            Case lstDespatchStatusType("Cancelled")
                blEditable = False
            Case lstDespatchStatusType("Collected")
                blEditable = False
            Case lstDespatchStatusType("Delivered")
                blEditable = False
            Case Else
                Return False
        End Select
        EnableStatusTypeButtons(DespatchStatusType)
        Return True
    End Function

    ''' <summary>
    ''' Hides all four status buttons, moves each one directly onto the form and enables it; the
    ''' later Select Case has no statements, so the buttons stay hidden after the call.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal DespatchStatusType As Integer)

        Try
            Me.btnStatusFinalise.Visible = False
            Me.btnStatusCancel.Visible = False
            Me.btnStatusCollect.Visible = False
            Me.btnStatusDeliver.Visible = False


            Me.btnStatusFinalise.Parent = Me
            Me.btnStatusCancel.Parent = Me
            Me.btnStatusCollect.Parent = Me
            Me.btnStatusDeliver.Parent = Me

            Me.btnStatusFinalise.Enabled = True
            Me.btnStatusCancel.Enabled = True
            Me.btnStatusCollect.Enabled = True
            Me.btnStatusDeliver.Enabled = True


            If blCurrentCompletionStatus = True Then

                Select Case DespatchStatusType
                    Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified")
                    Case lstDespatchStatusType("Completed")
                    Case lstDespatchStatusType("Collected")
                End Select

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function ValidateInputs() As Boolean
        Try

            ' A missing or non-numeric selected value stops validation here, before the detail
            ' rows are checked.
            If IsNumeric(cmbCourier.SelectedValue) = False Then
                MsgBox("Delivery Method is required", MsgBoxStyle.Exclamation, "salestar connect")
                cmbCourier.Focus()
                Return False
            End If


            Dim iOrderItems As Integer = 0
            For Each dr As DataRow In dsDespatch.Tables("tblDespatchDetail").Rows
                ' The RowState test has to come first, because reading a field of a deleted row
                ' throws; AndAlso skips the quantity read for those rows.
                If dr.RowState <> DataRowState.Deleted AndAlso dr("QtyDespatched") > 0 Then iOrderItems += 1
            Next

            If iOrderItems = 0 Then
                Dim sMessage As String = "Atleast one item should be despatched to save the despatch note."
                MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False

            End If

            'check value fits in database field
            If lblTotalValue.Text.Length > 0 Then
                Dim AmountChecked As Decimal
                ' The currency symbol is removed before parsing; with symbol "$", "$1,234.50"
                ' becomes "1,234.50", which parses to 1234.50. An empty label skips this check.
                If Decimal.TryParse(lblTotalValue.Text.Replace(cSession.CurrencySymbol, ""), AmountChecked) = False Then
                    MsgBox("This total value is not supported by the system.", MsgBoxStyle.Exclamation, "salestar connect")
                    Return False
                End If
                ' A False result from DBLengthRestrictionPass stops the save.
                If Not DBLengthRestrictionPass(AmountChecked, True) Then Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function
    ''' <summary>
    ''' Returns True only when validation passes and UpdateDespatchData succeeds; any other path
    ''' ends with the default False. AssignDespatchData is called only after validation has passed.
    ''' </summary>
    Private Function Save() As Boolean

        Try
            Dim blSuccess As Boolean


            If ValidateInputs() = True Then

                AssignDespatchData()
                blSuccess = UpdateDespatchData()

                If blSuccess = True Then
                    MsgBox("Successfully Updated", MsgBoxStyle.Information, "salestar connect")
                    Return True
                End If
            End If

        Catch ex As Exception
            ' Any error whose message contains "concurrency", in any letter case, reloads the form
            ' through frmDespatch_Load before the resource message is shown.
            If ex.Message.ToLower.Contains("concurrency") Then
                Me.frmDespatch_Load(Nothing, Nothing)
                MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End If
        End Try
    End Function

End Class
