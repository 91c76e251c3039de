' Loads the lookup lists and the handset/tariff matrix for the deals-and-matrix form, and binds
' them to its controls. Inisettings sets up the form and then runs LoadLookUp and BindLookUp, in
' that order. LoadLookUp builds the form-level ds (manufacturers with a leading "<< All >>" row,
' plus networks and site channels) and btArrayMain (business types), and BindLookUp binds these to
' the combos and fills the network and channel lists. Once a network is picked,
' HandsetTariffMatrixList or HandsetTariffMatrixListNew read the network, connection type,
' business type and manufacturer selections, fetch a compressed byte list from Common.oWS,
' decompress it, apply VAT and stock filters, and bind the result to dgv. HandsetTariffMatrixList
' stores its decompressed result in the same ds field, replacing the lookup dataset. DisplayLogo
' shows the logo bytes that NetworkList stored on each network item.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealsandMatrix
    Inherits callarel.frmBase

#Region "Variables"


#End Region

#Region "Methods"

    ''' <summary>
    ''' Loads the matrix for the selected network using one of two service calls, depending on the
    ''' network's bAllowRunningTotalMatrix flag in cSession.NetworksList. The grid layout then
    ''' differs: the running-total result is laid out by column name, the other by column position.
    ''' </summary>
    Private Sub HandsetTariffMatrixList()
        '******************************************************************************************************
        ' PURPOSE: Load the handset tariff matrix
        '******************************************************************************************************
        Dim iNetworkConnectionTypeID As Int32
        Dim iArrayLen As Integer

        Try
            ' With no network selected there is nothing to query. Leaving inside the Try still
            ' runs the Finally, so the cursor is reset either way.
            If lstNetwork.SelectedItem Is Nothing Then Exit Sub
            ' ID and ExtraID are filled by NetworkList: the network id and its default service
            ' provider id. The provider id is 0 when the row had none, and both are -1 for the
            ' appended "Other" item.
            iNetworkID = CType(Me.lstNetwork.SelectedItem, cListItems).ID
            iServiceProviderID = CType(Me.lstNetwork.SelectedItem, cListItems).ExtraID

            ' Combo position is mapped to a connection type id that is not in the same order:
            ' index 2 gives 4, index 3 gives 2 and index 4 gives 3. Any other index, such as -1
            ' when nothing is selected, leaves the default 0, the same as "All".
            Select Case Me.cboConnectionType.SelectedIndex
                Case 0 'All 
                    iNetworkConnectionTypeID = 0
                Case 1 'Standard
                    iNetworkConnectionTypeID = 1
                Case 2 'Export
                    iNetworkConnectionTypeID = 4
                Case 3 'Renewal
                    iNetworkConnectionTypeID = 2
                Case 4 'Additional
                    iNetworkConnectionTypeID = 3
            End Select

            ' The busy cursor is restored in the Finally block on every exit path.
            Me.Cursor = cSession.BusyMousePointer

            Dim bPermited As Boolean = True
            ' The result of this access check goes to both service calls as their bPermited
            ' argument.
            bPermited = mCommon.EmployeeAccessPermited(1058, False)

            Dim bytesList() As Byte
            Dim iOriginalSize As Integer

                ' OrElse short-circuits, so the second Select, which takes element (0), only runs
                ' once the first has found a matching row. A network missing from the cached list
                ' (for example the "Other" item, id -1) therefore takes the flat,
                ' non-running-total call.
                If cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = '" & Me.iNetworkID.ToString & "'").Length = 0 OrElse cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = '" & Me.iNetworkID.ToString & "' ")(0).Item("bAllowRunningTotalMatrix") = 0 Then


                    bytesList = Common.oWS.SaleHandsetTariffMatrixByteList(cSession.LogedInCountryID, cSession.LogedInSiteID, _
                                                                                                        iNetworkID, iServiceProviderID, iNetworkConnectionTypeID, _
                                                                                                        CInt(Me.cboBusinessType.SelectedValue), CInt(Me.cboManufacture.SelectedValue), Me.bDisplayGP, cSession.CurrencySymbol, cSession.DealerCode, bPermited, mbOverrideHansetTariffRestriction)

                    ' The regenerate-combinations button is only usable for networks that use the
                    ' running-total matrix.
                    bAllowRunningTotalMatrix = False
                    btnRegeneratecombinations.Enabled = False
                Else

                    bAllowRunningTotalMatrix = True
                    btnRegeneratecombinations.Enabled = True

                    bytesList = Common.oWS.HandsetTariffMatrixListForPivot(cSession.LogedInCountryID, cSession.LogedInSiteID, _
                                                                                 iNetworkID, iServiceProviderID, iNetworkConnectionTypeID, _
                                                                                 Integer.Parse(Me.cboBusinessType.SelectedValue.ToString()), Integer.Parse(Me.cboManufacture.SelectedValue.ToString()), bDisplayGP, cSession.CurrencySymbol, cSession.DealerCode, bPermited, mbOverrideHansetTariffRestriction, False, False, cSession.LogedInEmployeeID)

                End If

            ' The decompressed result is stored in the form-level ds and replaces the lookup
            ' dataset that LoadLookUp built.
            ds = DecompressDataSet(bytesList, iOriginalSize)

            ' Copy detaches the running-total table from ds. When only one table comes back,
            ' dtTariffHandsetMatrixRunningTable keeps whatever value it had from an earlier load.
            If Me.bAllowRunningTotalMatrix Then
                If ds.Tables.Count > 1 Then
                    Me.dtTariffHandsetMatrixRunningTable = ds.Tables(1).Copy()
                End If
            End If

            dtMatrix = ds.Tables("tblHandsetTariffMatrix")

            ' An empty matrix unbinds the grid and leaves early, so the selection reset and
            ' OK-button disable further down are skipped.
            If Me.dtMatrix.Rows.Count = 0 Then
                dgv.DataSource = Nothing
                Exit Sub
            End If

            If Not Me.dtMatrix Is Nothing Then
                ' VAT is applied to dtMatrix in place, before the view is filtered, so filtered
                ' and hidden rows are adjusted too.
                If Me.chkIncludingVAT.Checked = True Then
                    CalculateVAT(Me.dtMatrix, True) ' Calculate VAT for DataTable 
                End If

                Dim view As DataView
                ' In running-total mode, rows with HandsetID -1 are always excluded. Hiding
                ' unavailable handsets adds QtyInStock > 0, so a row with HandsetID 5 and
                ' QtyInStock 0 is shown only while the checkbox is clear.
                If bAllowRunningTotalMatrix Then
                    view = Me.dtMatrix.DefaultView
                    If Me.chkHideUnavailableHandset.Checked Then
                        If Not view.Count = 0 Then
                            view.RowFilter = "HandsetID <> -1 and QtyInStock >0"
                        End If
                    Else
                        view.RowFilter = "HandsetID <> -1"
                    End If
                Else
                    view = Me.dtMatrix.DefaultView
                    If Me.chkHideUnavailableHandset.Checked Then
                        If Not view.Count = 0 Then
                            view.RowFilter = "QtyInStock>0"
                        End If
                    Else
                        view.RowFilter = ""
                    End If
                End If


                If bAllowRunningTotalMatrix Then
                    Me.dgv.Columns.Clear()
                    Me.dgv.DataSource = view
                    Me.dgv.Columns("HandsetID").Visible = False
                    Me.dgv.Columns("Handset/Tariff").Frozen = True
                    Me.dgv.Columns("QtyInStock").Visible = False

                Else
                    Me.dgv.Columns.Clear()
                    Dim col As New DataGridViewColumn
                    With col
                        .DataPropertyName = "ProductID"
                        .Name = "Column1"
                    End With
                    Dim col6 As New DataGridViewColumn
                    With col6
                        .DataPropertyName = "ProductClassID"
                        .Name = "Column6"
                    End With
                    Dim col2 As New DataGridViewColumn
                    With col2
                        .DataPropertyName = "QtyInStock"
                        .Name = "Column2"
                    End With
                    Dim col3 As New DataGridViewColumn
                    With col3
                        .DataPropertyName = "CategoryCommission"
                        .Name = "Column3"
                    End With
                    Dim col4 As New DataGridViewColumn
                    With col4
                        .DataPropertyName = "CountryCommission"
                        .Name = "Column4"
                    End With
                    Dim col5 As New DataGridViewColumn
                    With col5
                        .DataPropertyName = "HandsetVAT"
                        .Name = "Column7"
                    End With
                    Dim col7 As New DataGridViewColumn
                    With col7
                        .DataPropertyName = "Handset/Tariff"
                        .Name = "Column5"
                    End With

                    ' The grid's columns follow the table's column order. The first six are
                    ' hidden, and index 6 is shown with a ButtonFace background as the row label.
                    ' Freezing index 6 keeps it, and every column to its left, fixed while
                    ' scrolling. This assumes at least seven columns.
                    Me.dgv.DataSource = view
                    Me.dgv.Columns(0).Visible = False
                    Me.dgv.Columns(0).Frozen = True
                    Me.dgv.Columns(1).Visible = False
                    Me.dgv.Columns(1).Frozen = True
                    Me.dgv.Columns(2).Visible = False
                    Me.dgv.Columns(2).Frozen = True
                    Me.dgv.Columns(3).Visible = False
                    Me.dgv.Columns(3).Frozen = True
                    Me.dgv.Columns(4).Visible = False
                    Me.dgv.Columns(4).Frozen = True
                    Me.dgv.Columns(5).Visible = False
                    Me.dgv.Columns(5).Frozen = True

                    Me.dgv.Columns(6).Visible = True
                    Me.dgv.Columns(6).Frozen = True
                    Me.dgv.Columns(6).DefaultCellStyle.BackColor = SystemColors.ButtonFace

                    ' The extra hidden pairs depend on the column count. With 9 or 10 columns only
                    ' indexes 7 and 8 are hidden; with 11 or more, indexes 9 and 10 are hidden as
                    ' well.
                    If Me.dgv.Columns.Count > 8 Then
                        Me.dgv.Columns(7).Visible = False
                        Me.dgv.Columns(7).Frozen = True
                        Me.dgv.Columns(8).Visible = False
                        Me.dgv.Columns(8).Frozen = True
                    End If

                    If Me.dgv.Columns.Count > 10 Then
                        Me.dgv.Columns(9).Visible = False
                        Me.dgv.Columns(9).Frozen = True
                        Me.dgv.Columns(10).Visible = False
                        Me.dgv.Columns(10).Frozen = True
                    End If

                End If

            End If

            ' After each successful reload the selection is cleared and OK is disabled, so nothing
            ' chosen in the previous matrix stays confirmable.
            dgv.ClearSelection()
            Me.btnOK.Enabled = False
            Me.dgv.Update()

        Catch ex As Exception
            ' Any failure from the service, the decompression or the grid layout is reported in a
            ' message box instead of being passed to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' An alternative loader that makes a single GP-aware service call and builds the table locally
    ''' with CreateMatrix. It decompresses into a local dataset, so the form-level ds is untouched,
    ''' and it neither reads nor changes bAllowRunningTotalMatrix.
    ''' </summary>
    Private Sub HandsetTariffMatrixListNew()
        '******************************************************************************************************
        ' PURPOSE: Load the handset tariff matrix
        '******************************************************************************************************
        Dim iNetworkConnectionTypeID As Int32
        Dim iArrayLen As Integer

        Try
            If lstNetwork.SelectedItem Is Nothing Then Exit Sub
            iNetworkID = CType(Me.lstNetwork.SelectedItem, cListItems).ID
            iServiceProviderID = CType(Me.lstNetwork.SelectedItem, cListItems).ExtraID

            ' Same index-to-id mapping as in HandsetTariffMatrixList; the two must be changed
            ' together.
            Select Case Me.cboConnectionType.SelectedIndex
                Case 0 'All 
                    iNetworkConnectionTypeID = 0
                Case 1 'Standard
                    iNetworkConnectionTypeID = 1
                Case 2 'Export
                    iNetworkConnectionTypeID = 4
                Case 3 'Renewal
                    iNetworkConnectionTypeID = 2
                Case 4 'Additional
                    iNetworkConnectionTypeID = 3
            End Select

            Me.Cursor = cSession.BusyMousePointer

            Dim bPermited As Boolean = True
            bPermited = mCommon.EmployeeAccessPermited(1058, False)

            Dim bytesList() As Byte
            Dim iOriginalSize As Integer
            bytesList = Nothing

            bytesList = Common.oWS.SaleHandsetTariffMatrixByteListWithGP(cSession.LogedInCountryID, cSession.LogedInSiteID, _
                                                                        iNetworkID, iServiceProviderID, iNetworkConnectionTypeID, _
                                                                        CInt(Me.cboBusinessType.SelectedValue), CInt(Me.cboManufacture.SelectedValue), Me.bDisplayGP, cSession.CurrencySymbol, cSession.DealerCode, bPermited)

            Dim dsResult As DataSet
            dsResult = DecompressDataSet(bytesList, iOriginalSize)

            Dim Matrix As DataTable
            ' CreateMatrix gets the GP flag and currency symbol, so the table shape depends on
            ' bDisplayGP, which Inisettings sets.
            Matrix = CType(CreateMatrix(dsResult, Me.bDisplayGP, cSession.CurrencySymbol), DataTable)

            Dim view As DataView = Matrix.DefaultView
            Me.dtMatrix = Matrix

            If Me.dtMatrix Is Nothing Then Exit Sub

            If Me.chkIncludingVAT.Checked = True Then
                CalculateVAT(Me.dtMatrix, True) ' Calculate VAT for DataTable 
            End If

            view = dtMatrix.DefaultView

            If Me.chkHideUnavailableHandset.Checked Then
                If Not view.Count = 0 Then
                    ' Unlike the running-total layout, no HandsetID filter is applied here; only
                    ' stock is filtered.
                    view.RowFilter = " QtyInStock>0"
                End If
            Else
                view.RowFilter = ""
            End If

            dgv.DataSource = view

            ' The layout is applied only when binding produced columns. It uses the same
            ' positional scheme as the non-running-total branch of HandsetTariffMatrixList.
            If dgv.Columns.Count > 0 Then
                Me.dgv.Columns(0).Visible = False
                Me.dgv.Columns(0).Frozen = True
                Me.dgv.Columns(1).Visible = False
                Me.dgv.Columns(1).Frozen = True
                Me.dgv.Columns(2).Visible = False
                Me.dgv.Columns(2).Frozen = True
                Me.dgv.Columns(3).Visible = False
                Me.dgv.Columns(3).Frozen = True
                Me.dgv.Columns(4).Visible = False
                Me.dgv.Columns(4).Frozen = True
                Me.dgv.Columns(5).Visible = False
                Me.dgv.Columns(5).Frozen = True

                Me.dgv.Columns(6).Visible = True
                Me.dgv.Columns(6).Frozen = True


                If Me.dgv.Columns.Count > 8 Then
                    Me.dgv.Columns(7).Visible = False
                    Me.dgv.Columns(7).Frozen = True
                    Me.dgv.Columns(8).Visible = False
                    Me.dgv.Columns(8).Frozen = True
                End If

                If Me.dgv.Columns.Count > 10 Then
                    Me.dgv.Columns(9).Visible = False
                    Me.dgv.Columns(9).Frozen = True
                    Me.dgv.Columns(10).Visible = False
                    Me.dgv.Columns(10).Frozen = True
                End If

                Me.dgv.Columns(6).DefaultCellStyle.BackColor = SystemColors.ButtonFace
            End If

            dgv.ClearSelection()
            Me.btnOK.Enabled = False
            ' mCustomPanel is reset after each load, as Inisettings also does during setup.
            Me.mCustomPanel = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Shows the selected network's logo from the bytes that NetworkList copied into ItemData from
    ''' the Logo column.
    ''' </summary>
    Private Sub DisplayLogo()
        '***************************************************************************************
        ' PURPOSE: Display the network logo
        '***************************************************************************************

        Try


            Dim ms As IO.MemoryStream
            Dim sFile As String
            Dim fs As System.IO.FileStream
            Dim iFileSize As Int64

            Dim oItem As cListItems

            If lstNetwork.SelectedItem Is Nothing Then Exit Sub
            oItem = CType(lstNetwork.SelectedItem, cListItems)
            sFile = oItem.ID
            ms = New IO.MemoryStream()

            ' The "Other" item and networks without a logo hold DBNull, which leaves the picture
            ' empty.
            If oItem.ItemData Is DBNull.Value Then
                picLogo.Image = Nothing
            Else
                ' Write leaves the stream position at the end, so it is rewound to 0 for
                ' FromStream to read the whole image.
                ms.Write(oItem.ItemData, 0, oItem.ItemData.length)
                ms.Position = 0
                picLogo.Image = System.Drawing.Image.FromStream(ms)
            End If


        Catch ex As ArgumentException

            ' Bytes that are not a valid image raise ArgumentException from FromStream. That case
            ' quietly shows no logo, while other errors get a message box.
            picLogo.Image = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form: the title, locking the channel list to miSaleChannel, user rights, cached
    ''' tables, the lookup lists, and the owner-specific network choice.
    ''' </summary>
    Private Sub Inisettings()

        '**************************************************************************************
        ' PURPOSE: Initial Setting
        '**************************************************************************************
        Me.Text = TranslateText(GetResourceString("frmDealsandMatrix_Text"), "")

        Me.clbChannels.Visible = True

        If miSaleChannel = SaleOrderChannel.All Then
            Me.clbChannels.Enabled = True
        Else

            ' When a specific channel is passed in, the list is disabled so the user cannot widen
            ' the channel.
            Me.clbChannels.Enabled = False

            Me.clbChannels.SelectedValue = miSaleChannel

            Select Case miSaleChannel

                Case SaleOrderChannel.B2B, SaleOrderChannel.Distribution, SaleOrderChannel.FulFillment

                    Me.Text = TranslateText(GetResourceString("frmDeal_Text"), "")
                    ' Disposing the tab page removes it from the tab control, so the B2B,
                    ' Distribution and FulFillment channels see only the deals tab.
                    Me.tcDealsandMatrix.TabPages.Item("tpMatrix").Dispose()

                Case Else

            End Select
        End If

        Me.tcDealsandMatrix.SelectedTab = Me.tcDealsandMatrix.TabPages("tpDeals")

        Me.pnlTypes.Visible = False

        Me.btnOK.Enabled = False

        mCustomPanel = Nothing
        ' bDisplayGP is passed to every matrix service call and to CreateMatrix, so it decides
        ' whether GP figures are requested.
        bDisplayGP = frmUserRightsValidate.VerifyUserRight(79, 2, cSession.LogedInEmployeeID, False)
        ' These fields refer to the session's cached DataTable objects themselves, not copies, so
        ' any change made through them alters the shared cache.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")

        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")

        ' LoadLookUp must run first: BindLookUp reads the ds and btArrayMain that it builds.
        LoadLookUp()
        BindLookUp()

        Dim idx As Int32 = 0
        Dim oltem As cListItems

        ' BindLookUp has already refilled clbChannels through ChannelList. This loop selects and
        ' checks the item whose ID equals miSaleChannel, and leaves the list unchanged when no
        ' item matches.
        For Each oltem In Me.clbChannels.Items
            If oltem.ID = miSaleChannel Then
                Me.clbChannels.SelectedIndex = idx
                Me.clbChannels.SetItemChecked(idx, True)
                Exit For
            End If
            idx += 1
        Next

        ' msChannel holds a display name for the channel. For values not listed, including All, it
        ' keeps its previous value.
        Select Case CInt(miSaleChannel)
            Case saleorderchannel.B2B
                msChannel = "B2B"
            Case saleorderchannel.CallCentre
                msChannel = "Call Centre"
            Case saleorderchannel.ExternalCallCentre
                msChannel = "External Call Centre"
            Case saleorderchannel.Distribution
                msChannel = "Distribution"
            Case saleorderchannel.FulFillment
                msChannel = "FulFillment"
            Case saleorderchannel.Internet
                msChannel = "Internet"
            Case saleorderchannel.Retail
                msChannel = "Retail"
        End Select

        ' The last list entry is the "Other" item that NetworkList appends. With three networks
        ' there are four items, and index 3 is selected. The check for more than one item makes
        ' sure at least one real network exists before the network panel is hidden.
        If TypeOf Me.SalestarOwner Is frmSaleDistribution Then
            If Me.lstNetwork.Items.Count > 1 Then
                Me.lstNetwork.SelectedIndex = Me.lstNetwork.Items.Count - 1
            End If
            Me.pnlNetwork.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the manufacturer combo from ds.tblManufacturer. It always starts with an "&lt;&lt;
    ''' All &gt;&gt;" item with ID 0, because the list has just been cleared, so the Count test
    ''' always passes.
    ''' </summary>
    Private Sub ManufactureList()
        '*************************************************************************************
        ' PURPOSE: Find the Handert make list and populate in drop down list
        '*************************************************************************************
        Try

            Dim dt As DataTable = ds.Tables("tblManufacturer")
            Dim oItem As cListItems
            Dim oRow As DataRow

            cboManufacture.Items.Clear()
            If cboManufacture.Items.Count = 0 Then
                oItem = New cListItems(TranslateText("<< All >>", ""), 0)
                cboManufacture.Items.Add(oItem)
            End If

            For Each oRow In dt.Rows
                oItem = New cListItems
                With oItem
                    .ID = oRow.Item("ManufacturerID")
                    .Value = oRow.Item("Name")
                End With

                cboManufacture.Items.Add(oItem)
            Next

            If cboManufacture.Items.Count > 0 Then
                ' FindString matches on a prefix of the item text. It returns -1 when no item
                ' starts with the translated "All" text, which leaves nothing selected.
                cboManufacture.SelectedIndex = cboManufacture.FindString(TranslateText("<< All >>", ""))
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as ManufactureList, filled from ds.tblBusinessType.
    ''' </summary>
    Private Sub BusinessTypeList()
        '*************************************************************************************
        ' PURPOSE: Find the Business Type list and populate in drop down list
        '*************************************************************************************
        Try

            Dim dt As DataTable = ds.Tables("tblBusinessType")
            Dim oItem As cListItems
            Dim oRow As DataRow

            cboBusinessType.Items.Clear()
            If cboBusinessType.Items.Count = 0 Then
                oItem = New cListItems(TranslateText("<< All >>", ""), 0)
                cboBusinessType.Items.Add(oItem)
            End If

            For Each oRow In dt.Rows
                oItem = New cListItems
                With oItem
                    .ID = oRow.Item("BusinessTypeID")
                    .Value = oRow.Item("Name")
                End With

                cboBusinessType.Items.Add(oItem)
            Next

            If cboBusinessType.Items.Count > 0 Then
                'Set Default Values 
                cboBusinessType.SelectedIndex = cboBusinessType.FindString("Consumer")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Adds one list item per network row: id, default service provider (0 when null), name and
    ''' logo bytes. It then appends a synthetic "Other" item with -1 ids and no logo.
    ''' </summary>
    Private Sub NetworkList()
        '*************************************************************************************
        ' PURPOSE: Find the Network list and populate in List Box
        '*************************************************************************************
        Try

            Dim oItem As cListItems
            Dim oRow As DataRow

            lstNetwork.Items.Clear()

            For Each oRow In ds.Tables("tblNetwork").Rows
                oItem = New cListItems
                With oItem
                    .ID = oRow.Item("NetworkID")
                    ' IIf evaluates both branches, which is harmless here because reading the item
                    ' has no side effects.
                    .ExtraID = IIf(IsDBNull(oRow.Item("DefaultServiceProviderID")), 0, oRow.Item("DefaultServiceProviderID"))
                    .Value = oRow.Item("Name")
                    .ItemData = oRow.Item("Logo")
                End With

                lstNetwork.Items.Add(oItem)
            Next

            oItem = New cListItems
            With oItem
                .ID = -1
                .ExtraID = -1
                .Value = "Other"
                .ItemData = DBNull.Value
            End With
            lstNetwork.Items.Add(oItem)


            ' The connection type defaults to "Standard", so a matrix query made right after
            ' selection has a concrete type.
            Me.cboConnectionType.SelectedIndex = Me.cboConnectionType.FindString("Standard")

            ' A network is auto-selected only when there is exactly one real network. The "Other"
            ' item does not count, because the test uses the table row count.
            If ds.Tables("tblNetwork").Rows.Count = 1 Then Me.lstNetwork.SelectedIndex = 0

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the channel checklist from ds.tblSiteChannel with every item unchecked. It also resets
    ''' the connection type to "Standard", as NetworkList does.
    ''' </summary>
    Private Sub ChannelList()
        '*************************************************************************************
        ' PURPOSE: Find the Channel list and populate in List Box
        '*************************************************************************************
        Try

            Dim oItem As cListItems
            Dim oRow As DataRow

            clbChannels.Items.Clear()

            For Each oRow In ds.Tables("tblSiteChannel").Rows
                oItem = New cListItems
                With oItem
                    .ID = oRow.Item("ChannelID")
                    .Value = oRow.Item("Name")
                End With

                clbChannels.Items.Add(oItem, False)
            Next

            Me.cboConnectionType.SelectedIndex = Me.cboConnectionType.FindString("Standard")

            ' In a single-line If, both colon-separated statements belong to the Then, so the only
            ' channel is both selected and checked.
            If ds.Tables("tblSiteChannel").Rows.Count = 1 Then Me.clbChannels.SelectedIndex = 0 : Me.clbChannels.SetItemChecked(0, True)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds ds from the session caches and the manufacturer service, and builds btArrayMain for
    ''' the business type combo. Errors are rethrown to the caller.
    ''' </summary>
    Private Sub LoadLookUp()
        Dim btArray() As wsReference.ReferenceData

        Try

            'Empty ds dataset as it breaks some references
            ds = Nothing

            Dim ds2 As DataSet = Nothing
            Dim row As DataRow = Nothing

            If cSession.ManufacturerList Is Nothing Then
                ' The service result is cached in cSession as a copy taken before the "<< All >>"
                ' row is inserted, so the cached manufacturer list never contains that row.
                ds2 = Common.oWS.ManufacturerList(0, cSession.DealerCode)

                If Not ds2 Is Nothing Then
                    cSession.ManufacturerList = ds2.Copy()
                End If
            Else
                ds2 = New DataSet()
                ' On the cached path the table is copied, so inserting the "All" row below does
                ' not change cSession.ManufacturerList.
                ds2.Tables.Add(cSession.ManufacturerList.Tables("tblManufacturer").Copy)
            End If

            If Not ds2 Is Nothing Then
                row = ds2.Tables(0).NewRow
                row.BeginEdit()
                row.Item("ManufacturerID") = 0
                row.Item("Name") = TranslateText("<< All >>", "")
                row.EndEdit()
                ' Inserting at position 0 with ID 0 puts "All" first, and BindLookUp's
                ' SelectedIndex = 0 relies on that.
                ds2.Tables(0).Rows.InsertAt(row, 0)

                ds = New DataSet
                ds.Tables.Add(ds2.Tables("tblManufacturer").Copy)
                ds2 = Nothing
                row = Nothing
            End If

            If Not cSession.NetworksList Is Nothing Then
                ds2 = New DataSet
                ds2.Tables.Add(cSession.NetworksList.Tables("tblNetwork").Copy)

                If Not ds2 Is Nothing Then
                    ' Merge adds a copy of the network table to ds, so later changes do not reach
                    ' cSession.NetworksList.
                    ds.Merge(ds2.Tables("tblNetwork").Copy)
                    ds2 = Nothing
                End If
            End If

            If Not cSession.dsSiteChannels Is Nothing Then
                ds2 = cSession.dsSiteChannels

                If Not ds2 Is Nothing Then
                    ds.Merge(ds2.Tables("tblSiteChannel").Copy)
                    ds2 = Nothing
                End If
            End If


            Dim mFromTable As List(Of wsReference.ReferenceData)
            Dim iTableSize As Integer

            ' The business types are requested and then read back from cSession.ReferenceData.
            ' TryGetValue leaves mFromTable as Nothing when the key is missing.
            Common.GetReferenceData(New wsReference.ReferenceDataType() {wsReference.ReferenceDataType.BusinessType})
            mFromTable = Nothing
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.BusinessType, mFromTable)

            iTableSize = CheckNullAndReturnArraySize(mFromTable)

            ' ReDim sets the upper bound, so the array has one more slot than the list. With 3
            ' business types btArray has 4 elements: slot 0 for "All", and CopyTo fills slots 1 to
            ' 3. With no list, it holds only "All".
            ReDim btArray(iTableSize)
            Dim btitem As wsReference.ReferenceData

            btitem = New wsReference.ReferenceData
            btitem.ID = 0
            btitem.Name = TranslateText("<< All >>", "")
            btitem.DataType = wsReference.ReferenceDataType.BusinessType

            If Not mFromTable Is Nothing Then
                mFromTable.CopyTo(0, btArray, 1, mFromTable.Count)
            End If


            btArray.SetValue(btitem, 0)

            btArrayMain = btArray

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Binds the manufacturer combo to ds, fills the network and channel lists, and binds the
    ''' business type combo to btArrayMain.
    ''' </summary>
    Private Sub BindLookUp()
        '***********************************************************************************************************
        ' PURPOSE: This will bind the ddl with data from an array list.
        '***********************************************************************************************************
        Dim row As DataRow
        ' This local ds hides the form field of the same name, so the field is reached explicitly
        ' through Me.ds.
        Dim ds As DataSet
        Try

            ds = Nothing
            row = Nothing

            If Not Me.ds.Tables("tblManufacturer") Is Nothing Then
                With Me.cboManufacture
                    .DataSource = Me.ds.Tables("tblManufacturer")
                    .DisplayMember = "Name"
                    .ValueMember = "ManufacturerID"
                    .SelectedIndex = 0
                End With
            End If

            NetworkList()
            ChannelList()

            If Not btArrayMain Is Nothing Then
                Me.cboBusinessType.DisplayMember = "Name"
                Me.cboBusinessType.ValueMember = "ID"

                ' DisplayMember and ValueMember are set before the data source so the combo binds
                ' straight to the Name and ID of each ReferenceData entry. Consumer is then chosen
                ' by prefix match.
                Me.cboBusinessType.DataSource = btArrayMain

                If cboBusinessType.Items.Count > 0 Then
                    'Set Default Values 
                    cboBusinessType.SelectedIndex = cboBusinessType.FindString("Consumer")
                End If


            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the element count of a possibly null list, and LoadLookUp uses it as btArray's upper
    ''' bound. When the message-box path is taken, the function falls through and returns Integer's
    ''' default, 0.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of wsReference.ReferenceData)) As Integer

        Try

            Dim iSize As Integer
            If value Is Nothing Then
                iSize = 0
            Else
                iSize = value.Count

            End If

            Return iSize
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function 'CheckNullAndReturnArraySize


End Class
