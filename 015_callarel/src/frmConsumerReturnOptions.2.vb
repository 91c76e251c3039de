' Drives a dialog that finishes a consumer item return, exchange or disconnection, choosing its
' layout, buttons and lookups from the mode held in eReturnOption. LoadInitialData runs on load:
' it sets the title, reads system settings for bin/bulk storage and the original tax rate,
' measures the bin/bulk panel, and then assigns eReturnOption, whose setter lays out the form. The
' combo and option handlers keep the return location, bin, bulk area and reason in step with the
' user's choices. The Return and Exchange buttons hand off to the matching return or exchange
' routine and close the form only when it reports success. The restocking fee box works out VAT
' and the total fee when it loses focus.
Option Compare Text
#Region "Imports Directives"
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
#End Region
Partial Public Class frmConsumerReturnOptions
    Inherits callarel.frmBase

#Region "Declarations"
    '07/01/2013 - SCH-248 - Retail stores - Return Exchange interface - Returns/Exchanges
    Public Sub ExchangeTrackableItemData(ByRef dtExchangeTrackableItem As DataTable, ByVal iSaleOrderItemID As Integer, ByVal iNoofFormats As Integer)
        ' Keeps the caller's trackable-item table along with the sale order item and format count,
        ' so the exchange routines can use them later.
        mdtExchangeTrackableItem = dtExchangeTrackableItem
        miSaleOrderItemID = iSaleOrderItemID
        miNoOfFormats = iNoofFormats
    End Sub

    Public Property ExcludeVat() As Boolean
        Get
            Return (bExcludeVat)
        End Get
        Set(ByVal value As Boolean)
            bExcludeVat = value
        End Set
    End Property

    ''' <summary>
    ''' The value is Shared, so one tax rule ID is held for every instance of this form at once.
    ''' </summary>
    Public Shared Property TaxRuleID() As Integer
        Get
            Return (iTaxRuleID)
        End Get
        Set(ByVal value As Integer)
            iTaxRuleID = value
        End Set
    End Property

    '-- Connection Definition
    Public Property ConnectionDefinition() As Integer
        Get
            Return (iConnectionDefinitionID)
        End Get
        Set(ByVal value As Integer)
            iConnectionDefinitionID = value
        End Set
    End Property
    ' property is used for the connection definition
    Public Property ConnectionDefinitionProductClass() As DataTable
        Get
            Return dtConnectionDefinitionComponentProductClass
        End Get
        Set(ByVal value As DataTable)
            dtConnectionDefinitionComponentProductClass = value
        End Set
    End Property
    'property is used for the connection definition component id 
    Public Property ConnectionDefinitionComponent() As DataTable
        Get
            Return (dtConnectionDefinitionComp)
        End Get
        Set(ByVal value As DataTable)
            dtConnectionDefinitionComp = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the mode first and then lays out the form for it, so the other members
    ''' that read eReturnOption already see the new mode.
    ''' </summary>
    Private Property eReturnOption() As enumReturnOption
        Get
            Return meReturnOption
        End Get
        Set(ByVal value As enumReturnOption)
            Try


                meReturnOption = value

                Select Case value

                    Case enumReturnOption.ItemReturnNew

                        ClearControls()

                        pnlReturnExchanges.Visible = True
                        pnlDisconnect.Visible = False
                        pnlExchange.Visible = False
                        ' New modes set the height to 350, plus the bin/bulk panel height when
                        ' that panel is shown; with a 60-pixel panel the form becomes 410 pixels
                        ' tall.
                        Me.Size = New Size(Me.Size.Width, 350 + IIf(bShowBinBulk, iBinBulkPanelHeight, 0))

                        EnableControls(True)
                        PopulateOptions()
                        btnReturn.Visible = True
                        btnExchange.Visible = False

                        btnClose.Enabled = True

                    Case enumReturnOption.ItemReturnExisting

                        ClearControls()

                        pnlReturnExchanges.Visible = True
                        pnlDisconnect.Visible = False

                        ' With the bin/bulk panel hidden, Panel2 shrinks by that panel's height so
                        ' no gap is left. GroupBox1 then moves to sit under the item age label,
                        ' and the Exchange button moves onto the Close button's row.
                        If bShowBinBulk = False Then

                            '======================Change the Gui Location==============================================
                            Dim pnt As System.Drawing.Point
                            Dim h, h1 As Integer
                            h = Me.Size.Height
                            h1 = Panel2.Size.Height
                            h = h - iBinBulkPanelHeight
                            h1 = h1 - iBinBulkPanelHeight
                            Panel2.Size = New Size(Panel2.Size.Width, h1)
                            pnt = New Point(GroupBox1.Location.X, lblItemAge.Location.Y + 27)
                            GroupBox1.Location = pnt
                            pnt = New Point(btnExchange.Location.X, btnClose.Location.Y)
                            btnExchange.Location = pnt

                        End If


                        EnableControls(True)
                        PopulateOptions()
                        btnReturn.Visible = False
                        btnExchange.Visible = True

                        btnClose.Enabled = True

                    Case enumReturnOption.Disconnect

                        ClearControls()

                        pnlReturnExchanges.Visible = False
                        pnlDisconnect.Visible = True

                        EnableControls(True)
                        PopulateOptions()
                        btnReturn.Visible = True
                        btnExchange.Visible = True

                        btnClose.Enabled = True

                    ' This mode leaves the panels' visibility as it was; it only resets the height
                    ' and the buttons.
                    Case enumReturnOption.ItemExchangeNew

                        ClearControls()

                        Me.Size = New Size(Me.Size.Width, 350 + IIf(bShowBinBulk, iBinBulkPanelHeight, 0))
                        EnableControls(True)
                        PopulateOptions()
                        btnReturn.Visible = True
                        btnExchange.Visible = True

                        btnClose.Enabled = True

                    Case enumReturnOption.ItemExchangeExisting

                        ' Same shrink as the existing-return mode, except that GroupBox1 is placed
                        ' 9 pixels above the new bottom of Panel2. Here the controls are cleared
                        ' after the layout change, not before it.
                        If bShowBinBulk = False Then

                            '======================Change the Gui Location==============================================
                            Dim pnt As System.Drawing.Point
                            Dim h, h1 As Integer
                            h = Me.Size.Height
                            h1 = Panel2.Size.Height
                            h = h - iBinBulkPanelHeight
                            h1 = h1 - iBinBulkPanelHeight
                            Panel2.Size = New Size(Panel2.Size.Width, h1)
                            pnt = New System.Drawing.Point(GroupBox1.Location.X, Panel2.Size.Height - 9)
                            GroupBox1.Location = pnt
                            pnt = New Point(btnExchange.Location.X, btnClose.Location.Y)
                            btnExchange.Location = pnt

                        End If

                        ClearControls()
                        EnableControls(True)
                        PopulateOptions()
                        btnReturn.Visible = False
                        btnExchange.Visible = True
                        btnClose.Enabled = True
                End Select

                ' The tab order is fixed after every mode change, so Return, Exchange and Close
                ' are always reached in that order.
                btnReturn.TabIndex = 10
                btnExchange.TabIndex = 11
                btnClose.TabIndex = 20

                ' Focus only goes to the quantity box when it is enabled, because Focus on a
                ' disabled control has no effect.
                If txtQuantityReturned.Enabled Then
                    txtQuantityReturned.Focus()
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property
#End Region

#Region "Properties: Public"

    Public Property SelectedTrackableItemIDsForExchange() As Integer()
        Get
            Return iSelectedTrackableItemIDs
        End Get
        Set(ByVal value As Integer())
            iSelectedTrackableItemIDs = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning the chosen exchange products checks them against the original invoice item's
    ''' product class. On a mismatch the user is warned and both selection arrays are reset to
    ''' Nothing; on a match the exchange item's details are shown.
    ''' </summary>
    Public Property SelectedProductIDsForExchange() As Integer()
        Get
            Return iSelectedProductIDs
        End Get
        Set(ByVal value As Integer())
            iSelectedProductIDs = value
            Dim drProduct As DataRow
            Dim drOriginalInvoiceItem() As DataRow
            Dim iOriginalSaleOrderDetailID As Integer
            Dim iExchangeProductID As Integer
            Dim sMessage As Object = "Selected item does not match with the product class of the original item." & vbCrLf & "Please select another item for exchange."
            Dim dsTrackableItem As DataSet

            ' Modes other than these three leave the original detail ID at 0.
            If eReturnOption = enumReturnOption.ItemReturnNew Or eReturnOption = enumReturnOption.ItemExchangeNew Then
                iOriginalSaleOrderDetailID = iSaleOrderDetailID
            ElseIf eReturnOption = enumReturnOption.ItemExchangeExisting Then
                iOriginalSaleOrderDetailID = drAlreadyReturned("ExistingSaleOrderDetailID")
            End If

            ' An empty product list means a trackable item was picked. Its product ID is then read
            ' from the first selected trackable item's row.
            If iSelectedProductIDs.Length = 0 Then
                ' For companies flagged with large stock, the trackable item may not be loaded
                ' yet. It is fetched from the web service by number and merged in first, so the
                ' Select on the next lines finds a row.
                If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                    If dtTrackableItem.Select("TrackableItemID = " & iSelectedTrackableItemIDs(0)).Length = 0 Then
                        dsTrackableItem = Common.oWS.ListWithNumber(iSelectedTrackableItemIDs(0), 0, 0, 0, cSession.DealerCode)
                        dtTrackableItem.Merge(dsTrackableItem.Tables(0))
                    End If
                End If
                drProduct = dtTrackableItem.Select("TrackableItemID =" & iSelectedTrackableItemIDs(0))(0)
                iExchangeProductID = drProduct("ProductID")
            Else
                iExchangeProductID = iSelectedProductIDs(0)
            End If

            drOriginalInvoiceItem = FindOriginalInvoiceItem(iOriginalSaleOrderDetailID, iTrackableItemID, dtOriginalInvoice)
            If Not CheckExchangeProductClass(drOriginalInvoiceItem(0)("ProductID"), iExchangeProductID) Then
                MsgBox(sMessage, MsgBoxStyle.Information, "salestar connect")
                iSelectedProductIDs = Nothing
                iSelectedTrackableItemIDs = Nothing
            Else
                ' Rows.Find looks up by the product table's primary key and returns Nothing when
                ' no row has that ID.
                drProduct = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangeProductID)
                ShowExchangeItemData(drProduct)
            End If
        End Set
    End Property

    Public Property IsMultipleReturn() As Boolean
        Get
            Return bMultipleReturn
        End Get
        Set(ByVal value As Boolean)
            bMultipleReturn = value
        End Set
    End Property

    Public Property ReturnDestinationID() As Integer
        Get
            ' Index 0 maps to return-to-supplier and index 1 to return-to-site. Any other index,
            ' including -1 when nothing is selected, falls through and returns the default 0.
            Select Case cmbReturnDestination.SelectedIndex
                Case 0
                    Return (enumReturnAddressType.ReturnToSupplier)
                Case 1
                    Return (enumReturnAddressType.ReturnToSite)
            End Select
        End Get
        Set(ByVal value As Integer)
            cmbReturnDestination.SelectedIndex = value
        End Set
    End Property


    Public Property ReturnLocationID() As Integer
        Get
            ' A non-numeric selection, such as none while the combo is being bound, gives 0.
            Return (IIf(IsNumeric(cmbLocation.SelectedValue), cmbLocation.SelectedValue, 0))
        End Get
        Set(ByVal value As Integer)
            cmbLocation.SelectedValue = value
        End Set
    End Property

    Public Property BinLocationID() As Integer
        Get

            Return (intBinLocationID)
        End Get
        Set(ByVal value As Integer)
            cmbBinLocation.SelectedValue = value

        End Set
    End Property
    Public Property BulkAreaID() As Integer
        Get
            Return (intBulkAreaID)
        End Get
        Set(ByVal value As Integer)
            cmbBulkArea.SelectedValue = value
        End Set
    End Property

    Public Property ReturnReasonID() As Integer
        Get
            Return (IIf(IsNumeric(cmbReturnReason.SelectedValue), cmbReturnReason.SelectedValue, 0))
        End Get
        Set(ByVal value As Integer)
            cmbReturnReason.SelectedValue = value
        End Set
    End Property

    Public Property UserComment() As String
        Get
            Return (txtComment.Text.Trim)
        End Get
        Set(ByVal value As String)
            txtComment.Text = value
        End Set
    End Property

    Public Property RANumber() As String
        Get
            Return (txtRANumber.Text.Trim)
        End Get
        Set(ByVal value As String)
            txtRANumber.Text = value
        End Set
    End Property

    Public Property RestockingFee() As Decimal
        Get
            ' Decimal.Parse throws when the text is empty or not a number, so callers get an
            ' exception rather than 0.
            Return (Decimal.Parse(txtRestockingFee.Text))
        End Get
        Set(ByVal value As Decimal)
            txtRestockingFee.Text = value
        End Set
    End Property

    '05/04/2013 - Add iMultipleReturnItemStatusID
    Public Property iMultipleReturnItemStatusID() As Integer
        Get
            Return _iMultipleReturnItemStatusID
        End Get
        Set(ByVal value As Integer)
            _iMultipleReturnItemStatusID = value
        End Set
    End Property


#End Region
#Region "Form Events"

    ''' <summary>
    ''' The restocking edit button is enabled from a flag set before the form loads; load errors are
    ''' shown to the user rather than raised.
    ''' </summary>
    Private Sub frmConsumerReturnOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadInitialData()
            btnEditRestocking.Enabled = bbtnEditRestockingEnable
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub



    Public Sub LoadInitialData()
        Try


            ' The title comes from meTempReturnOption because eReturnOption is not assigned until
            ' later in this method.
            Select Case meTempReturnOption
                Case enumReturnOption.ItemReturnNew, enumReturnOption.ItemReturnExisting
                    Me.Text = (TranslateText("return item", ""))
                Case enumReturnOption.ItemExchangeNew, enumReturnOption.ItemExchangeExisting
                    Me.Text = (TranslateText("exchange item", ""))
                Case Else
                    Me.Text = (TranslateText("disconnect connections", ""))
            End Select
            ' Opened from the consumer return form, the dialog counts as post-despatch.
            If TypeOf Me.SalestarOwner Is frmConsumerReturn Then
                bPostDespatch = True
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                Dim drBinBulk As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)
                ' Setting 44 turns bin/bulk storage on only when its value, trimmed, reads TRUE
                ' (case is ignored). A null value leaves it off.
                bShowBinBulk = If(IsDBNull(drBinBulk.Item("Value")), False, (CType(drBinBulk.Item("Value"), String).Trim).ToUpper = "TRUE")
            End If
            optBinLocation.Checked = True
            ' The panel height is saved before the panel may be hidden. The eReturnOption setter
            ' later uses it to resize the form and Panel2.
            iBinBulkPanelHeight = pnlBinBulk.Size.Height
            pnlBinBulk.Visible = bShowBinBulk
            If bShowBinBulk = False Then
                ' Without the bin/bulk panel, the return options group moves up into the space the
                ' panel would take.
                Dim pnt As New Point(13, pnlBinBulk.Location.Y)
                gbRefReturnOptions.Location = pnt
            End If


            LoadBinBulkLocations(LogedInSiteID)

            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")

            PopulateLookups()

            ' This assignment must come after bShowBinBulk, iBinBulkPanelHeight and the lookups
            ' are set, because the setter reads them to lay out the form and fill the options.
            eReturnOption = meTempReturnOption
            If bIsTrackable Then
                ShowItemAge()
            Else
                lblItemAge.Visible = False
                lblItemAgeTitle.Visible = False
                lblWarning.Visible = False
            End If
            SetControlLocations(bShowBinBulk, bIsTrackable)
            ' Bin locations (status 1) are bound first, in line with the bin location option being
            ' checked above.
            BindBinBulkStatus(1)

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=113").Length > 0 Then
                ' Setting 113 decides whether the original tax rate is used. Its value is
                ' converted straight to Boolean, so it has to be a value CType accepts.
                bUseOriginalTaxRate = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=113")(0).Item("Value"), Boolean)
            End If
            If Not (dtReturnOrder Is Nothing) AndAlso (dtReturnOrder.Rows.Count > 0) Then
                ' The channel is taken from the first return order row and is left unchanged when
                ' there are no rows.
                iChannelID = dtReturnOrder.Rows(0).Item("ChannelID")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub cmbReturnDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReturnDestination.SelectedIndexChanged
        Try
            lblLocaion.Enabled = True
            cmbLocation.Enabled = True

            ' The raw index is stored here; ReturnDestinationID maps that same index to a return
            ' address type.
            intReturnDestinationID = cmbReturnDestination.SelectedIndex
            SetDefaultReturnLocation()

            ' Option Compare Text makes this comparison ignore case. The flag it sets makes the
            ' Return and Exchange buttons ask for confirmation before moving the item back into
            ' stock.
            If cmbReturnDestination.Text = "Move to stock (select location)" Then
                '22/12/2012 - SCH-5595 - To ask for confirmation of the return fee when the item is returned to stock
                bReturnDesignationChange = True
            Else
                bReturnDesignationChange = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Try
            '21/12/2012 - SCH-5595 - To ask for confirmation of the return fee when the item is returned to stock
            If bReturnDesignationChange Then
                ' DefaultButton2 makes No the default, so pressing Enter cancels the return.
                If MsgBox("Do you wish to return this to in stock?", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim bCompleted As Boolean = False

            ' Only the two return modes run a routine here. In any other mode bCompleted stays
            ' False and the form stays open.
            If eReturnOption = enumReturnOption.ItemReturnNew Then
                bCompleted = ReturnItemNew()
            ElseIf eReturnOption = enumReturnOption.ItemReturnExisting Then
                bCompleted = ReturnItemExisting()
            End If
            If bCompleted Then
                Me.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        Try
            '21/12/2012 - SCH-5595 - To ask for confirmation of the return fee when the item is returned to stock
            If bReturnDesignationChange Then
                If MsgBox("Do you wish to return this to in stock?", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim bCompleted As Boolean = False

            ' Only the two exchange modes run a routine; the form closes only when that routine
            ' returns True.
            If eReturnOption = enumReturnOption.ItemExchangeNew Then
                bCompleted = ExchangeItemNew()
            ElseIf eReturnOption = enumReturnOption.ItemExchangeExisting Then
                bCompleted = ExchangeItemExisting()
            End If
            If bCompleted Then
                Me.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#Region "Events: Eligible Replacement"
    Private Sub btnExchangeProductSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchangeProductSearch.Click
        Try
            ' Retail returns search the locally held trackable items and product class tracking.
            ' Other returns search by channel through the return order's channel and site, so
            ' dtReturnOrder needs at least one row.
            If bFromRetailReturn Then
                Dim frmProdSearch As New frmProductSearch(dtTrackableItem, dtProductClassTracking)
                frmProdSearch.SalestarOwner = Me
                frmProdSearch.StartPosition = FormStartPosition.CenterScreen
                frmProdSearch.ItemExchange = True
                frmProdSearch.Show()


            Else
                'The search type follows the original detail type, so that a free accessory is not searched among all trackable products.
                'Connectable and intangible items have to be involved.
                Dim bIsConnectableAllwed As Boolean = False
                Dim drOriginalSaleOrderDetail() As DataRow = FindSaleOrderDetail(iSaleOrderDetailID, dtOriginalSaleOrderDetail)
                If drOriginalSaleOrderDetail.Length > 0 Then
                    ' True when the original detail is connectable or intangible; a null
                    ' intangible flag counts as not intangible. An empty detail lookup leaves the
                    ' flag False.
                    If If(Not drOriginalSaleOrderDetail(0).Item("bIsConnectable") AndAlso (IsDBNull(drOriginalSaleOrderDetail(0).Item("bIntangible")) OrElse Not CBool(drOriginalSaleOrderDetail(0).Item("bIntangible"))), False, True) Then
                        bIsConnectableAllwed = True
                    End If
                Else
                    bIsConnectableAllwed = False
                End If

                Dim frmProdSearchChannel As frmProductSearchForChannels
                If bIsConnectableAllwed Then
                    ' Connectable or intangible originals pass the returned product type on only
                    ' when it is 2 and mark the search for return of a tangible item. Others pass
                    ' it on when it is 1 or 2. For example, type 1 gives 0 here but 1 in the other
                    ' branch.
                    frmProdSearchChannel = New frmProductSearchForChannels(dtReturnOrder.Rows(0).Item("ChannelID"), _
                                                                           IIf(iReturnedProductTypeID = 2, iReturnedProductTypeID, 0), _
                                                                           0, dtReturnOrder.Rows(0).Item("SiteID"), _
                                                                           False, False, PriceType.Consumer, _
                                                                           0, 0, False, Nothing, False, 0, 0, 0, 0, False)
                    frmProdSearchChannel.bReturnAndTangibleItem = True
                Else
                    frmProdSearchChannel = New frmProductSearchForChannels(dtReturnOrder.Rows(0).Item("ChannelID"), _
                                                                           IIf(iReturnedProductTypeID = 1 Or iReturnedProductTypeID = 2, iReturnedProductTypeID, 0), _
                                                                           0, dtReturnOrder.Rows(0).Item("SiteID"), _
                                                                           False, False, PriceType.Consumer, _
                                                                           0, 0, False, Nothing, False, 0, 0, 0, 0, False)
                End If


                frmProdSearchChannel.SalestarOwner = Me
                frmProdSearchChannel.StartPosition = FormStartPosition.CenterScreen
                frmProdSearchChannel.Show()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbBulkArea_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBulkArea.SelectedValueChanged
        Try
            ' Both container handlers act only once a numeric return location is selected. This
            ' skips the events that fire while the combos are being bound, and a zero selection is
            ' treated as no container.
            If IsNumeric(cmbLocation.SelectedValue) Then
                iSelectedContainerID = IIf(cmbBulkArea.SelectedValue = 0, Nothing, cmbBulkArea.SelectedValue)
                BulkAreaID = iSelectedContainerID

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbBinLocation_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBinLocation.SelectedValueChanged
        Try
            If IsNumeric(cmbLocation.SelectedValue) Then
                iSelectedContainerID = IIf(cmbBinLocation.SelectedValue = 0, Nothing, cmbBinLocation.SelectedValue)
                BinLocationID = iSelectedContainerID
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub optBulkArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBulkArea.CheckedChanged
        Try
            ' Choosing the bulk area option rebinds with status 2, and the bin location option
            ' rebinds with status 1, which switches between the two container lists.
            BindBinBulkStatus(2)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub optBinLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBinLocation.CheckedChanged
        Try
            BindBinBulkStatus(1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbLocation_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedValueChanged
        Try
            ' Changing the location rebinds the bins and bulk areas for that location. The checks
            ' skip the events raised before a data source exists or while no numeric value is
            ' selected.
            If Not (IsNothing(cmbLocation.DataSource)) AndAlso IsNumeric(cmbLocation.SelectedValue) Then
                ReturnLocationID = cmbLocation.SelectedValue
                BindBinBulkLocations(cmbLocation.SelectedValue)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbReturnReason_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReturnReason.SelectedIndexChanged
        Try
            ' The same guard as for locations keeps a non-numeric selection made during binding
            ' from being written back.
            If Not (IsNothing(cmbReturnReason.DataSource)) AndAlso IsNumeric(cmbReturnReason.SelectedValue) Then
                ReturnReasonID = cmbReturnReason.SelectedValue
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtRestockingFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRestockingFee.LostFocus

        ' Clearing the box zeroes only the Tag values; the VAT and total boxes keep whatever
        ' amounts they showed.
        If txtRestockingFee.Text.Length = 0 Then
            txtRestockingFee.Tag = 0.0
            txtVAT.Tag = 0.0
            txtTotalFee.Tag = 0.0

        Else
            txtRestockingFee.Tag = txtRestockingFee.Amount
            ' VAT is the fee times decTaxRate percent, and the total is the fee plus VAT; a fee of
            ' 10 at a rate of 20 gives VAT 2 and a total of 12.
            txtVAT.Amount = Decimal.Parse(txtRestockingFee.Amount) * (decTaxRate / 100)
            txtTotalFee.Amount = Decimal.Parse(txtRestockingFee.Amount) + Decimal.Parse(txtVAT.Amount)


            ' The computed amounts are also copied into the Tags, so the fee figures can be read
            ' from the Tags.
            txtVAT.Tag = txtVAT.Amount
            txtTotalFee.Tag = txtTotalFee.Amount

        End If
    End Sub

#End Region

End Class
