' Runs the retail sale form's cost-edit panel, its layaway list, the network selection dialog and
' the setup for a chosen sale line. InitializeAverageCostData copies the caller's tables and IDs
' into form fields and fills the cost box. OnApplyAvgCost reads those fields, compares the box
' with the saved starting cost and calls UpdateAvgCost, which changes either just this sale line
' or, through the web service, the stored cost of every row for the product. The layaway handlers
' map the selected grid row to dtLayaway's default view, then either retrieve that sale or cancel
' it and reload the cached trackable-item and inventory tables. ShowNetworkSelection opens
' frmNetworkSelection on the form's connection tables and keys the returned credit-check details
' by connection ID.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View

Imports System.Drawing

Imports Calritro.View.UserControls
Imports Calritro.View.Utility
Imports calritro.cardtransaction
Imports System.Configuration
Imports BarTender

Partial Public Class frmRetailNew
    Inherits frmBase


#Region "Partial method-Average Cost"

    ''' <summary>
    ''' Stores the given tables and IDs in form-level fields that OnApplyAvgCost and UpdateAvgCost
    ''' later read, so this must run before either of them. It then shows the line's cost, converted
    ''' to the display currency, and records that starting value.
    ''' </summary>
    Private Sub InitializeAverageCostData(ByRef dtConnectionTable As DataTable, ByRef dtConnectionComponentTable As DataTable, ByRef dtSaleOrderDetailTable As DataTable, ByRef dtSaleOrderItemTable As DataTable, ByVal ProductID As Integer, ByVal SaleOrderDetailID As Integer, ByVal ConnectionID As Integer, ByVal EditPersonID As Integer, Optional ByVal SaleChannelID As mCommon.SaleOrderChannel = mCommon.SaleOrderChannel.Retail)
        Dim drSOD As DataRow
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtSaleOrderDetail = dtSaleOrderDetailTable
        dtSaleOrderItem = dtSaleOrderItemTable
        iProductID = ProductID
        iSaleOrderDetailID = SaleOrderDetailID
        iConnectionID = ConnectionID
        iEditPersonID = EditPersonID
        miSaleOrderChannelID = SaleChannelID
        ' The product must exist in the cached tblProduct, because the first row of the Select
        ' result is read without a check.
        Dim bTrackable As Boolean = CBool(cSession.dsCache.Tables("tblProduct").Select("productid =" & iProductID)(0).Item("btrackable"))

        ' A zero rate is treated as 1, so the cost shows unconverted and the later division back
        ' from the display currency never divides by zero.
        If mdExchangeRate = 0 Then mdExchangeRate = 1
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        If mbDisplayInFC Then
            txtEditAvgCost.Symbol = mStrExchangeCurrencySymbol & " "
        End If
        ' Picks which cost column to show. Dealer price is used when the session treats dealer
        ' price as cost and the channel is not Staff. Otherwise trackable products show ActualCost
        ' only when system setting 124 holds "2", and every other case shows CostPrice. When
        ' several rows match, the last one fills the box.
        For Each drSOD In dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID)
            If cSession.UseDealerPriceasCost = True And miSaleOrderChannelID <> mCommon.SaleOrderChannel.Staff Then
                ' A DBNull price becomes 0.0. Otherwise the value is converted and rounded to two
                ' places: a dealer price of 12.345 at rate 1.5 gives 18.5175, which shows as
                ' 18.52.
                txtEditAvgCost.Text = Math.Round(IIf(IsDBNull(drSOD("DealerPrice")), 0.0, drSOD("DealerPrice")) * mdExchangeRate, 2)
                Label16.Text = mCommon.TranslateText("Average Cost:", "")
            Else
                If bTrackable = True Then

                    ' If the settings table or setting 124 is absent, the trackable branch falls
                    ' back to CostPrice.
                    If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                        'If 124 Then System Setting Value=2 then we need to display actual Cost
                        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0).Item("Value") = "2" Then
                            txtEditAvgCost.Text = Math.Round(IIf(IsDBNull(drSOD("ActualCost")), 0.0, drSOD("ActualCost")) * mdExchangeRate, 2)
                            Label16.Text = mCommon.TranslateText("Actual Cost:", "")
                        Else 'Default will be cost Price.
                            txtEditAvgCost.Text = Math.Round(IIf(IsDBNull(drSOD("CostPrice")), 0.0, drSOD("CostPrice")) * mdExchangeRate, 2)
                            Label16.Text = mCommon.TranslateText("Average Cost:", "")
                        End If
                    Else 'System setting has not been configured
                        txtEditAvgCost.Text = Math.Round(IIf(IsDBNull(drSOD("CostPrice")), 0.0, drSOD("CostPrice")) * mdExchangeRate, 2)
                        Label16.Text = mCommon.TranslateText("Average Cost:", "")
                    End If
                Else
                    txtEditAvgCost.Text = Math.Round(IIf(IsDBNull(drSOD("CostPrice")), 0.0, drSOD("CostPrice")) * mdExchangeRate, 2)
                    Label16.Text = mCommon.TranslateText("Average Cost:", "")
                End If
            End If
        Next
        'cost screen set false for these company

        If bAllowEditCostAtCostScreen = False And bTrackable = True Then
            ' For trackable products, cost can't be edited or applied here unless
            ' bAllowEditCostAtCostScreen is set.
            txtEditAvgCost.Enabled = False
            btnApplyAvgCost.Enabled = False
        End If

        ' The snapshot holds the displayed, already converted and rounded value. OnApplyAvgCost
        ' compares the box against it, so an unchanged box does nothing.
        Dim iCost As String = txtEditAvgCost.Text
        mdIniCost = iCost
    End Sub

    ''' <summary>
    ''' Decides between a change for this line only and a permanent change, then hands the work to
    ''' UpdateAvgCost.
    ''' </summary>
    Private Sub OnApplyAvgCost()
        Try
            Dim iCost As String = txtEditAvgCost.Text
            Dim iApply As Decimal
            If mbDisplayInFC Then
                iApply = iCost / CDec(mdExchangeRate)
            Else
                iApply = iCost
            End If
            ' The comparison uses the display-currency text and not the converted value. The text
            ' must parse as a number, which OnEditCostValidated helps by turning a blank box into
            ' 0.
            If mdIniCost = CDec(iCost) Then
                Exit Sub
            End If

            ' In dealer-price-as-cost mode, outside the Staff channel, the change is never offered
            ' as permanent and only the sale line is updated.
            If cSession.UseDealerPriceasCost = True And miSaleOrderChannelID <> mCommon.SaleOrderChannel.Staff Then
                UpdateAvgCost(False)
            Else
                ' A permanent change needs a Yes answer and then a passing VerifyUserRight check
                ' for right 1011 against the editing person.
                Dim ibUserRights As Integer = mCommon.MsgBox("Do You want to update cost changes permanently?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
                If ibUserRights = vbYes Then
                    If frmUserRightsValidate.VerifyUserRight(1011, 2, iEditPersonID, True) = True Then
                        UpdateAvgCost(True)
                    Else
                        ' When the rights check fails, nothing is updated, not even the current
                        ' line.
                        mCommon.MsgBox("You don't have rights to change Cost permanently.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                Else
                    ' Answering No keeps the new cost on this sale only.
                    UpdateAvgCost(False)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a blank cost with 0 so later Decimal conversions of the text get a number.
    ''' </summary>
    Private Sub OnEditCostValidated()
        Try
            If txtEditAvgCost.Text.Trim = "" Then
                txtEditAvgCost.Text = 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Turns the shown cost back into base currency by dividing by the exchange rate when it is
    ''' shown in foreign currency. For example, 18.52 at rate 1.5 stores 12.3466…, which is not
    ''' rounded again.
    ''' </summary>
    Private Sub UpdateAvgCost(ByVal withDBUpdation As Boolean)
        Try
            Dim iCost As String = txtEditAvgCost.Text
            Dim iApply As Decimal
            If mbDisplayInFC Then
                iApply = iCost / CDec(mdExchangeRate)
            Else
                iApply = iCost
            End If
            If withDBUpdation Then
                ' Fetches the product's average-cost record for the logged-in country and dealer.
                ' If none exists, a new row is added so the save inserts rather than updates.
                Dim ds As DataSet = oWS.ProductCountryAverageCostList(iProductID, cSession.LogedInCountryID, cSession.DealerCode)
                Dim dr As DataRow
                If ds.Tables(0).Rows.Count() = 0 Then
                    dr = ds.Tables(0).NewRow
                    ds.Tables(0).Rows.Add(dr)
                Else
                    dr = ds.Tables(0).Rows(0)
                End If
                dr("ProductID") = iProductID
                dr("CountryID") = cSession.LogedInCountryID
                dr("AverageCost") = iApply
                dr("UpdatedEmployeeID") = iEditPersonID
                ' GetChanges sends only the added or modified row to the service.
                oWS.ProductCountryAverageCostSave(ds.GetChanges, cSession.DealerCode)
                'update in database while editing avg cost
                For Each drCostPrice As DataRow In dtSaleOrderDetail.Select("ProductID=" & iProductID)

                    ' The permanent path rewrites CostPrice on every sale line of this product,
                    ' not just the edited one.
                    drCostPrice("CostPrice") = iApply


                Next

                ' Connection components for the same product get the new Cost so connection totals
                ' agree with the sale lines.
                For Each drCon As DataRow In dtConnectionComponent.Select("ProductID= " & iProductID)

                    drCon("Cost") = iApply

                Next
                'update CostPrice in dtProduct datatable



                For Each dtprodctrow As DataRow In dtProduct.Select("ProductID=" & iProductID)

                    ' The cached product row is updated too, so later cost lookups in this session
                    ' see the new value.
                    dtprodctrow("CostPrice") = iApply
                Next


            Else
                ' Line-only change: just the edited detail row is updated, in the same column the
                ' display chose (DealerPrice or CostPrice).
                For Each drSOD As DataRow In dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID)
                    If cSession.UseDealerPriceasCost = True And miSaleOrderChannelID <> mCommon.SaleOrderChannel.Staff Then
                        drSOD("DealerPrice") = iApply
                    Else
                        drSOD("CostPrice") = iApply
                    End If
                Next
                'this case is to edit cost price from sales of previous tariff screen too
                If iConnectionID <> -1 Then
                    ' With a connection ID other than -1, the matching component rows for this
                    ' detail and product get the same value in the same column.
                    For Each drCon As DataRow In dtConnectionComponent.Select("SaleOrderDetailID=" & iSaleOrderDetailID & " and ProductID= " & iProductID)
                        If cSession.UseDealerPriceasCost And miSaleOrderChannelID <> mCommon.SaleOrderChannel.Staff Then
                            drCon("DealerPrice") = iApply
                        Else
                            drCon("Cost") = iApply
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub



#End Region

#Region "Partial method-Layaway"


    ''' <summary>
    ''' Shows the layaway dialog modally. Once it closes, the form's table fields are re-read from
    ''' the session cache so they point at the tables the cache now holds.
    ''' </summary>
    Private Sub ShowLayaway()
        Try
            Dim frmLayaway As New frmRetrieveLayaway
            frmLayaway.CalritroOwner = Me
            frmLayaway.StartPosition = FormStartPosition.CenterParent
            frmLayaway.ShowDialog()
            frmLayaway.Dispose()
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtInventory = cSession.dsCache.Tables("tblInventory")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the layaway grid columns before applying the shared grid styling.
    ''' </summary>
    Private Sub OnReceiveLayaway()
        Try
            CreateLayawayGridColumns()
            GridStyling2(dgvLayaway2)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears the columns first so repeated calls don't duplicate them. AutoGenerateColumns is off,
    ''' so only the three bound columns below appear.
    ''' </summary>
    Private Sub CreateLayawayGridColumns()
        dgvLayaway2.Columns.Clear()
        dgvLayaway2.AllowUserToAddRows = False
        dgvLayaway2.AutoGenerateColumns = False
        dgvLayaway2.EnableHeadersVisualStyles = False
        dgvLayaway2.RowHeadersVisible = False
        dgvLayaway2.MultiSelect = False
        dgvLayaway2.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        With dgvLayaway2.Columns
            .Add(mCommon.AddDataGridViewColumn("Reference", "SaleOrderRef", 140, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' The sale date is shown as day, short month name, year and 12-hour time.
            .Add(mCommon.AddDataGridViewColumn("Date", "SaleDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Customer Ref", "Customer", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        End With
    End Sub

    ''' <summary>
    ''' Cancels the selected layaway through the web service unless it is the sale currently loaded.
    ''' </summary>
    Private Sub OnCancelLayaway()
        Try
            Dim cmLayaway As CurrencyManager
            Dim drvLayaway As DataRowView

            ' An empty grid or no current row returns silently.
            If Not (dgvLayaway2.Rows.Count > 0 AndAlso dgvLayaway2.CurrentRow IsNot Nothing) Then
                Return
            End If

            If dgvLayaway2.CurrentRow.Index <> -1 Then
                cmLayaway = CType(BindingContext(dgvLayaway2.DataSource, dgvLayaway2.DataMember), CurrencyManager)
                ' Depends on the grid rows being in the same order as dtLayaway's default view,
                ' since the grid index is used directly as the view index.
                drvLayaway = dtLayaway.DefaultView.Item(dgvLayaway2.CurrentRow.Index)
                ' The order already loaded on the sale screen can't be cancelled.
                If iSaleOrderID = drvLayaway("SaleOrderID") Then
                    mCommon.MsgBox("Sale order " & drvLayaway("SaleOrderRef") & " has been selected to the sale screen.Cannot be cancelled now.", MsgBoxStyle.Information, "calritro connect")
                    Return
                End If
                If mCommon.MsgBox("Do you want to cancel sale order " & drvLayaway("SaleOrderRef") & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect") = DialogResult.Yes Then
                    oWS.CancelLayaway(drvLayaway("SaleOrderID"), cSession.LogedInEmployeeID, cSession.DealerCode)

                    'reload trackable items so that status are displayed correctly.

                    If cSession.dsCache.Tables("tblTrackableItem") IsNot Nothing Then
                        ' Reset drops both the rows and the columns, so the merge below rebuilds
                        ' the table's schema from the service result.
                        cSession.dsCache.Tables("tblTrackableItem").Reset()
                    End If
                    cSession.dsCache.Tables("tblTrackableItem").Clear()
                    ' Reloads trackable items for the logged-in site so their statuses reflect the
                    ' cancellation.
                    cSession.dsCache.Merge(oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, 1, cSession.DealerCode).Tables("tblTrackableItem"))
                    cSession.dsCache.Tables("tblInventory").Clear()
                    ' Inventory is cleared and merged again the same way.
                    cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                End If
            Else
                mCommon.MsgBox("Please select Sale Order", "calritro connect", Nothing)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Loads the selected layaway onto the sale screen after the user confirms.
    ''' </summary>
    Private Sub OnApplyLayaway()
        Try
            Dim cmLayaway As CurrencyManager
            Dim drvLayaway As DataRowView
            If Not (dgvLayaway2.Rows.Count > 0 AndAlso dgvLayaway2.CurrentRow IsNot Nothing) Then
                Return
            End If
            If dgvLayaway2.CurrentRow.Index <> -1 Then
                cmLayaway = CType(BindingContext(dgvLayaway2.DataSource, dgvLayaway2.DataMember), CurrencyManager)
                drvLayaway = dtLayaway.DefaultView.Item(dgvLayaway2.CurrentRow.Index)

                ' Only rows with a positive SaleOrderID can be retrieved.
                If drvLayaway("SaleOrderID") > 0 Then
                    Me.SendToBack()
                    If MessageBox.Show("Do you want to retrieve layaway sale?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Passes the layaway's SaleOrderID to RetrieveSale.
                        Call RetrieveSale(0, drvLayaway("SaleOrderID"), 0, 0, True)
                    End If
                End If
            Else
                mCommon.MsgBox("Please select Sale Order", "calritro connect", Nothing)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Partial method-Network Selection"
    ''' <summary>
    ''' Opens the network selection dialog on the form's connection, proof and credit-check tables.
    ''' CalritroOwner is frmOwner when given, else this form.
    ''' </summary>
    Private Sub ShowNetworkSelection(Optional ByVal iProductIDs() As Integer = Nothing, Optional ByVal bShowHandsetTariffMatrix As Boolean = False, Optional ByVal frmOwner As Form = Nothing)
        Try
            Dim iCountWithStaffCommission As Integer
            Dim iCountEE As Integer

            Dim frmNetselect As New frmNetworkSelection(dtConnection, _
                                                        dtConnectionComponent, _
                                                        dtInsurance, _
                                                        dtProof, _
                                                        dtProofConnection, _
                                                        dtProofCustomer, _
                                                        iSaleOrderID, _
                                                        iCustomerID, _
                                                        lblSalesPerson.Text, _
                                                        bShowHandsetTariffMatrix, _
                                                        dtCreditCheck, _
                                                        True,
                                                        bAllowViewProofs,
                                                        iProductIDs,
                                                        drSaleCustomer,
                                                        miProductID,
                                                        sTrackableNo)
            'to pass the  calritro owner
            frmNetselect.CalritroOwner = IIf(frmOwner Is Nothing, Me, frmOwner)
            frmNetselect.StartPosition = FormStartPosition.CenterParent
            frmNetselect.iFullFillmentSiteID = iFullfilmentSiteID
            frmNetselect.MVNONetworkID = MVNO_NETWORK_ID
            frmNetselect.MVNOEbusinessProcessID = MVNO_EBUSINESS_PROCESS_ID
            frmNetselect.ShowDialog()
            ' All of the dialog's properties are read before it is disposed at the end of this
            ' method.
            chkPrintConnection.Checked = frmNetselect.isTMobileIntegration

            ' A wizard flag of 1 opens the connection wizard. Outside the grids, the tabbed and
            ' untabbed calls differ only in their last argument. From the grids, a different
            ' overload is used.
            If bShwConnectionWizard = 1 And isFromGrids = False Then
                If cSession.isTabbedMain Then
                    ShowConnectionWizardScreen(iConnDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDss, dHandsetPrice, iTrackableItemIDss, dSIMPrice, mstrSIMNoz, mdsNonConnectableTrackableItems, dsDeals, Nothing, False, Nothing, True)
                Else
                    ShowConnectionWizardScreen(iConnDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDss, dHandsetPrice, iTrackableItemIDss, dSIMPrice, mstrSIMNoz, mdsNonConnectableTrackableItems, dsDeals, Nothing, False, Nothing, False)
                End If
            ElseIf bShwConnectionWizard = 1 And isFromGrids = True Then
                ShowConnectionWizardScreen(True, iConnDefinitionID, dTariffCommission, dTariffPrice, dTariffCashBack, dTariffNonStaffCommission, iSelectedProductIDss, dHandsetCommission, dHandsetPrice, iTrackableItemIDss, Nothing, False, Nothing)
            End If

            ' These credit-check results are kept for the dictionary step below.
            dsCreditCheckDetails = frmNetselect.TariffAndOption
            strCreditClass = frmNetselect.CreditClass
            'Start Reseting Staff Commission props 

            If Not dtConnection Is Nothing And Not dsCreditCheckDetails Is Nothing Then
                If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                    ' Counts the connection rows whose process ID is 13 and those whose process ID
                    ' is EE_EBUSINESS_PROCESS_ID. The column is checked first because Select
                    ' throws on an unknown column.
                    iCountWithStaffCommission = dtConnection.Select("TariffEbusinessProcessID=" & 13).Length
                    iCountEE = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length

                    If iCountWithStaffCommission > 0 Then
                        ' Only the last matching connection is keyed. Any existing entry is
                        ' removed first so Add doesn't throw on a duplicate key.
                        If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & 13)(iCountWithStaffCommission - 1)("ConnectionID")) Then lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & 13)(iCountWithStaffCommission - 1)("ConnectionID"))
                        lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & 13)(iCountWithStaffCommission - 1)("ConnectionID"), dsCreditCheckDetails)

                    End If

                    If iCountEE > 0 Then
                        If lstDictionaryTarrifServiceCon.Count > 0 AndAlso lstDictionaryTarrifServiceCon.ContainsKey(Me.dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iCountEE - 1)("ConnectionID")) Then
                            lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iCountEE - 1)("ConnectionID"))
                        End If
                        ' The same replace-then-add is applied to EE connections. For example,
                        ' with EE rows for ConnectionIDs 5 and 9, only key 9 gets these details.
                        lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iCountEE - 1)("ConnectionID"), dsCreditCheckDetails)
                    End If

                End If
            End If
            'End changes

            If dvSOD.Count > 0 Then
                ' The buttons are enabled when the sale has at least one detail line.
                ChangeButtonState(True, True, True, True)
            End If
            SetDisplaySaleOrderControls()

            frmNetselect.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty four-column tblAllConnections schema. ReDim arrAllConn(3) makes indices 0 to
    ''' 3.
    ''' </summary>
    Private Sub CreateAllConnectionsDatatable()
        Dim arrAllConn() As DataColumn
        Try
            ReDim arrAllConn(3)
            arrAllConn(0) = New DataColumn("ConnectionID", GetType(System.Int32))
            arrAllConn(1) = New DataColumn("Connection")
            arrAllConn(2) = New DataColumn("PhoneNo")
            arrAllConn(3) = New DataColumn("ConnectionDefinitionID", GetType(System.Int32))
            dtAllConnections = New DataTable
            dtAllConnections.Columns.AddRange(arrAllConn)
            dtAllConnections.TableName = "tblAllConnections"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "CB Partial method to record CB 1 Product Id and sale order initialize sale order detail id initialize connection"
    ''' <summary>
    ''' Reads the current sale line from dvSOD's binding, which must have a current row. It records
    ''' that line's detail and product IDs and the logged-in employee before the four follow-on
    ''' calls run.
    ''' </summary>
    Private Sub InitializeCBOne()
        Dim cm As CurrencyManager = CType(BindingContext(dvSOD), CurrencyManager)
        Try
            ' Nothing is set up while a saved sale order is only being displayed.
            If mbDisplaySaleOrder = True Then Exit Sub
            iSaleOrderDetailIDCB = CInt(CType(cm.Current, DataRowView)("SaleOrderDetailID"))
            iProductIDCB = CInt(CType(cm.Current, DataRowView)("ProductID"))
            iEditPersonID = cSession.LogedInEmployeeID
            bConsumerReturnCB = False
            ConnectionList()
            CalculateGP()
            CashBackCheckBox()
            InitializeAverageCost()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
