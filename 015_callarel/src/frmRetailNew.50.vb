' Detects and records prepay SIM and handset connections for the retail sale form, and provides
' two presenter entry points: opening the connection wizard for a deal and setting the form up for
' repair-order items. IsPrepayTrackable is the core lookup. It walks cached product, product-class
' and connection-definition tables and writes what it finds into form-level prepay fields, which
' other members such as AddPrePayHandset then read. The handset checks first require exactly one
' prepay connection on the sale before they delegate to a definition lookup. ClearPrePayDetails
' resets the shared prepay state. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Microsoft.WindowsAPI
Imports Calritro.View

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.Drawing.Printing
Imports Calritro.View.UserControls
Imports Jacksonsoft
Imports Calritro.View.Commission
Imports Calritro.View.Estimate
Imports Calritro.View.Sale
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.StaffCommission
Imports salestar.view.PinProduct
Imports Guifreaks.NavigationBar
Imports CrystalDecisions.CrystalReports.Engine.FetchRecordEventArgs
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument
Imports Salestar.Reports
Imports System.Drawing

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Sim and Prepay Connections"

    ''' <summary>
    ''' Resolves the trackable item's product, then walks product class, component product class,
    ''' component (restricted to iProductTypeID) and connection definition. It takes the first
    ''' definition with a positive ID and bPrepay = 1. On a match it writes the definition, network
    ''' and service provider into form fields, plus the SIM product when iProductTypeID is 5 or the
    ''' handset product when it is 1. Passing ipConnectionDefinitionID &gt; 0 restricts the match to
    ''' that one definition; 0 accepts any. Returns False if the item, its product or its product
    ''' class is missing.
    ''' </summary>
    Public Function IsPrepayTrackable(ByVal iTrackableItemID As Integer, ByVal iProductTypeID As Integer, Optional ByVal ipConnectionDefinitionID As Integer = 0) As Boolean
        Try
            Dim dtCurrentProduct As DataTable
            Dim dtProductClass As DataTable
            Dim dtConnectionDefinitionComponentProductClass As DataTable
            Dim dtConnectionDefinitionComponent As DataTable
            Dim dtConnectionDefinition As DataTable
            Dim drTrackable As DataRow


            Dim drCurrentProduct As DataRow

            Dim blnFound As Boolean = False
            dtCurrentProduct = cSession.dsCache.Tables("tblProduct")
            Dim dtTrackable As DataTable
            dtTrackable = cSession.dsCache.Tables("tblTrackableItem")
            drTrackable = dtTrackable.Select("TrackableItemID=" & iTrackableItemID).FirstOrDefault()

            ' The product row is looked up only when the trackable row exists and has a positive
            ' ProductID; otherwise drCurrentProduct stays Nothing and the function returns False.
            If drTrackable IsNot Nothing AndAlso If(Common.IsNullOrEmpty(drTrackable("ProductID")), 0, drTrackable("ProductID")) > 0 Then
                drCurrentProduct = dtCurrentProduct.Select("ProductID=" & drTrackable("ProductID")).FirstOrDefault()
            End If
            If drCurrentProduct IsNot Nothing AndAlso drCurrentProduct("ProductID") IsNot Nothing Then
                Dim iProductID As Integer = If(Common.IsNullOrEmpty(drCurrentProduct("ProductID")), 0, drCurrentProduct("ProductID"))
                Dim iProductClassID As Integer = If(Common.IsNullOrEmpty(drCurrentProduct("ProductClassID")), 0, drCurrentProduct("ProductClassID"))
                ' Both IDs must be positive, since a product without a class cannot be joined to
                ' any connection definition.
                If (iProductID > 0 AndAlso iProductClassID > 0) Then
                    Dim drPrePayConnectionDefinition As Object
                    dtProductClass = cSession.dsCache.Tables("tblProductClass")
                    dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
                    dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
                    dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")

                    Dim loLinq As Object
                    If ipConnectionDefinitionID > 0 Then
                        loLinq = From dr1 In dtProductClass Where dr1("ProductClassID") = iProductClassID
                                 Join dr2 In dtConnectionDefinitionComponentProductClass On dr1("ProductClassID") Equals dr2("ProductClassID")
                                 Join dr3 In dtConnectionDefinitionComponent.Select("ProductTypeID=" & iProductTypeID) On dr2("ConnectionDefinitionComponentID") Equals dr3("ConnectionDefinitionComponentID")
                                 Join dr4 In dtConnectionDefinition.Select("ConnectionDefinitionID=" & ipConnectionDefinitionID) On dr3("ConnectionDefinitionID") Equals dr4("ConnectionDefinitionID")
                                 Select New With {.ConnectionDefinitionID = dr4("ConnectionDefinitionID"), .IsPrePay = dr4("bPrepay"), .NetworkID = dr4("NetworkID"), .ServiceProviderID = dr4("ServiceProviderID")}
                    Else
                        loLinq = From dr1 In dtProductClass Where dr1("ProductClassID") = iProductClassID
                                 Join dr2 In dtConnectionDefinitionComponentProductClass On dr1("ProductClassID") Equals dr2("ProductClassID")
                                 Join dr3 In dtConnectionDefinitionComponent.Select("ProductTypeID=" & iProductTypeID) On dr2("ConnectionDefinitionComponentID") Equals dr3("ConnectionDefinitionComponentID")
                                 Join dr4 In dtConnectionDefinition On dr3("ConnectionDefinitionID") Equals dr4("ConnectionDefinitionID")
                                 Select New With {.ConnectionDefinitionID = dr4("ConnectionDefinitionID"), .IsPrePay = dr4("bPrepay"), .NetworkID = dr4("NetworkID"), .ServiceProviderID = dr4("ServiceProviderID")}
                    End If


                    ' loLinq is typed Object, so this loop and the member accesses on dr are late
                    ' bound. Only the first qualifying row is taken. For example, if the joins
                    ' yield definition 12 without prepay and then 15 with prepay, 15 is stored and
                    ' the loop stops. Rows with ConnectionDefinitionID 0 are skipped.
                    For Each dr In loLinq
                        If (dr.ConnectionDefinitionID > 0 AndAlso dr.IsPrePay = 1) Then
                            drPrePayConnectionDefinition = dr
                            iPrepayConnectionDefinitionID = dr.ConnectionDefinitionID
                            ' A network ID of zero or below is stored as 0.
                            iPrePayNetworkID = If(dr.NetworkID > 0, dr.NetworkID, 0)
                            iPrePayServiceProviderID = dr.ServiceProviderID
                            ' Only types 5 and 1 record a product ID; any other product type still
                            ' counts as found.
                            If (iProductTypeID = 5) Then
                                iPrepaySIMProductID = iProductID
                            ElseIf (iProductTypeID = 1) Then
                                iPrepayHandSetProductID = iProductID
                            End If
                            blnFound = True
                            Exit For
                        End If
                    Next
                    ' For SIM lookups only, the tariff is a product whose class is linked to a
                    ' component of the matched prepay definition with ProductTypeID 4. The first
                    ' positive ProductID becomes iPrepayTariffID. If none is found,
                    ' iPrepayTariffID keeps whatever value it already had. The query reads the
                    ' form-level dtProduct table.
                    If drPrePayConnectionDefinition IsNot Nothing AndAlso drPrePayConnectionDefinition.ConnectionDefinitionID > 0 AndAlso iProductTypeID = 5 Then
                        dtCurrentProduct = cSession.dsCache.Tables("tblProduct")
                        Dim loLinqTariff = From dr1 In dtProduct Join dr2 In dtProductClass On dr1("ProductClassID") Equals dr2("ProductClassID")
                                           Join dr3 In dtConnectionDefinitionComponentProductClass On dr2("ProductClassID") Equals dr3("ProductClassID")
                                           Join dr4 In dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & drPrePayConnectionDefinition.ConnectionDefinitionID & " AND ProductTypeID=4") On dr3("ConnectionDefinitionComponentID") Equals dr4("ConnectionDefinitionComponentID")
                                           Select dr1
                        For Each dr As DataRow In loLinqTariff
                            If (dr("ProductID") > 0) Then
                                iPrepayTariffID = dr("ProductID")
                                Exit For

                            End If
                        Next
                    End If

                    ' Trackable details are captured only after a prepay definition was found. The
                    ' query lists every trackable row of the product, but only the row equal to
                    ' iTrackableItemID is used. Its phone number and SIM serial (type 5) or IMEI
                    ' (type 1) fill the prepay fields. This reads the form-level dtTrackableItem
                    ' table.
                    If (blnFound = True) Then
                        Dim loLinqTrackableItem = From dr1 In dtTrackableItem
                                                  Where dr1("ProductID") = iProductID
                                                  Select New With {.TrackableItemID = dr1("TrackableItemID"), .PhoneNo = dr1("PhoneNo"), .SIMSerialNo = dr1("SIMSerialNo"), .IMEI = dr1("IMEI")}
                        For Each dr In loLinqTrackableItem
                            If (dr.TrackableItemID > 0 AndAlso dr.TrackableItemID = iTrackableItemID) Then
                                iPrepayTrackableItemID = dr.TrackableItemID
                                If (iProductTypeID = 5) Then
                                    strPrePayPhoneNo = dr.PhoneNo
                                    strPrepaySerialNo = dr.SIMSerialNo
                                ElseIf (iProductTypeID = 1) Then
                                    strPrePayHandsetIMEI = dr.IMEI
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            Return blnFound
        Catch ex As Exception
            ' Exceptions go back to the caller; Throw ex restarts the stack trace at this point.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Decides whether a handset product can join the sale's existing prepay connection. Products
    ''' whose ProductTypeID is not 1 return False at once. Prepay connections that already carry a
    ''' handset are dropped from a copy of dtConnection, so the sale's own table is left unchanged.
    ''' Exactly one remaining prepay connection is required, and its definition is then checked with
    ''' IsPrepayConnection; zero or several candidates give False. That candidate's ConnectionID is
    ''' stored in iExistingPrePayConnectionID as a side effect.
    ''' </summary>
    Public Function IsPrePayHandSet(ByVal drProduct As DataRow) As Boolean
        Dim blnFound As Boolean = False
        Try
            Dim dtConnectionCopy As DataTable = dtConnection.Copy()
            Dim drProductFilter As DataRow()
            Dim drConnectionHandSetAttachedFilter As DataRow

            Dim iExistingPrePayConnectionDefinitionID As Integer

            If Not (drProduct Is Nothing) Then


                If If(Common.IsNullOrEmpty(drProduct("ProductTypeID")), 0, drProduct("ProductTypeID")) <> 1 Then
                    Return False
                End If
                If Not (dtConnection Is Nothing) Then


                    ' The loop enumerates the original array, so reassigning drProductFilter
                    ' inside it does not change which rows are visited. AcceptChanges removes each
                    ' deleted row from the copy, so the re-select holds only the rows still
                    ' present. For example, prepay connections A (with a handset) and B (without)
                    ' leave a filter holding only B.
                    drProductFilter = dtConnectionCopy.Select("bPrepay=1", Nothing, DataViewRowState.CurrentRows)
                    For Each dr As DataRow In drProductFilter
                        If (IsConnectionHasHandsetAttached(dr)) Then
                            dr.Delete()
                            dtConnectionCopy.AcceptChanges()
                            drProductFilter = dtConnectionCopy.Select("bPrepay=1")
                        End If
                    Next

                    If Not (drProductFilter Is Nothing) AndAlso drProductFilter.Length = 1 Then
                        ' A null definition or connection ID becomes 0. With definition 0 the
                        ' result stays False, while iExistingPrePayConnectionID still keeps the
                        ' connection ID read here.
                        iExistingPrePayConnectionDefinitionID = If(Common.IsNullOrEmpty(drProductFilter(0)("ConnectionDefinitionID")), 0, drProductFilter(0)("ConnectionDefinitionID"))
                        iExistingPrePayConnectionID = If(Common.IsNullOrEmpty(drProductFilter(0)("ConnectionID")), 0, drProductFilter(0)("ConnectionID"))
                        If (iExistingPrePayConnectionDefinitionID > 0) Then
                            blnFound = IsPrepayConnection(drProduct, 1, iExistingPrePayConnectionDefinitionID)

                        End If
                    Else
                        blnFound = False
                        Return blnFound
                    End If
                End If

            End If
        Catch ex As Exception
            blnFound = False
            Throw ex
        End Try

        Return blnFound
    End Function

    ''' <summary>
    ''' Returns True as soon as any current component row of the given connection in
    ''' dtConnectionComponent holds a product whose type, from GetProductTypeID, is 1. Returns False
    ''' if no row does, if the ConnectionID is null or 0, or if dtConnection is Nothing.
    ''' </summary>
    Public Function IsConnectionHasHandsetAttached(ByVal drConnection As DataRow) As Boolean
        Dim blnHasHandSet As Boolean = False
        Try
            Dim iProductID As Object
            If Not (dtConnection Is Nothing) AndAlso (IIf(IsDBNull(drConnection("ConnectionID")), 0, drConnection("ConnectionID"))) <> 0 Then


                Dim drConnectionHandsetAttachedFilter As DataRow() = dtConnectionComponent.Select("ConnectionID = " & drConnection("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                For Each dr In drConnectionHandsetAttachedFilter
                    ' iProductID is an Object, so the comparison with 0 is late bound; a DBNull
                    ' ProductID becomes 0 and is skipped.
                    iProductID = IIf(IsDBNull(dr("ProductID")), 0, dr("ProductID"))

                    If (iProductID > 0 AndAlso (GetProductTypeID(iProductID) = 1)) Then
                        Return True
                    End If

                Next

            End If

        Catch ex As Exception
            blnHasHandSet = False
            Throw ex
        End Try
        Return blnHasHandSet
    End Function

    ''' <summary>
    ''' Trackable-item counterpart of IsPrePayHandSet. It resolves the item's product, requires type
    ''' 1, and needs exactly one bPrepay = 1 row in dtConnection. Unlike IsPrePayHandSet, it does
    ''' not exclude connections that already have a handset. The matching definition is passed to
    ''' IsPrepayTrackable with product type 1, which fills the handset product ID and IMEI fields on
    ''' success.
    ''' </summary>
    Public Function IsPrePayHandSetTrackable(ByVal iTrackableItemID As Integer) As Boolean
        Dim blnFound As Boolean = False
        Try

            Dim dtTrackableItem As DataTable
            Dim dtProducts As DataTable
            Dim drCurrentProduct As DataRow
            Dim drTrackable As DataRow

            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")

            dtProducts = cSession.dsCache.Tables("tblProduct")
            drTrackable = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID).FirstOrDefault()

            If drTrackable IsNot Nothing AndAlso If(Common.IsNullOrEmpty(drTrackable("ProductID")), 0, drTrackable("ProductID")) > 0 Then
                drCurrentProduct = dtProducts.Select("ProductID=" & drTrackable("ProductID")).FirstOrDefault()
            End If
            ' drCurrentProduct is Nothing when the trackable item is missing or has no product,
            ' and the function then returns False.
            If Not (drCurrentProduct Is Nothing) Then
                If If(Common.IsNullOrEmpty(drCurrentProduct("ProductTypeID")), 0, drCurrentProduct("ProductTypeID")) <> 1 Then
                    Return False
                End If
                If Not (dtConnection Is Nothing) Then

                    Dim drConnection = dtConnection.Select("bPrepay=1")
                    If Not drConnection Is Nothing AndAlso drConnection.Length = 1 Then
                        Dim iExistingPrePayConnectionDefinitionID As Integer = If(Common.IsNullOrEmpty(drConnection(0)("ConnectionDefinitionID")), 0, drConnection(0)("ConnectionDefinitionID"))
                        iExistingPrePayConnectionID = If(Common.IsNullOrEmpty(drConnection(0)("ConnectionID")), 0, drConnection(0)("ConnectionID"))
                        If (iExistingPrePayConnectionDefinitionID > 0) Then
                            blnFound = IsPrepayTrackable(iTrackableItemID, 1, iExistingPrePayConnectionDefinitionID)

                        End If
                    Else
                        blnFound = False
                        Return blnFound
                    End If
                End If


            End If
        Catch ex As Exception
            blnFound = False
            Throw ex
        End Try
        Return blnFound
    End Function

    ''' <summary>
    ''' Adds the prepay connection in a fixed order. The SIM trackable lookup must succeed first;
    ''' otherwise all prepay state is cleared and False is returned. On success the tariff is looked
    ''' up, then connection and component data are set. IsConnection is raised only around the two
    ''' Selected property assignments and lowered again afterwards. The return value reflects only
    ''' the SIM lookup.
    ''' </summary>
    Public Function AddPrePayConnection() As Boolean

        Dim blnResult As Boolean
        Try
            blnResult = GetPrePaySIMTrackable()
            If Not blnResult Then
                ClearPrePayDetails()
            Else
                Dim blnTariffResult As Boolean
                blnTariffResult = GetPrePayTariff()
                SetPrePayConnectionData()
                SetPrePayConnectionComponentData()
                IsConnectionEdit = False
                IsConnection = True
                SelectedProductIDs(iConnectionID, False, False) = iPrePayProductIDs
                SelectedTrackableItemIDs(False, False) = iPrePaytrackableItemIDs
                IsConnection = False
                PrintConnection = False
                PrintInvoice = IsInvoicePrint()
                PrintCashback = IsCashBackPrint()
                ' bPrePayConnectionAdded is set last, after all connection data is written;
                ' ClearPrePayDetails resets it.
                bPrePayConnectionAdded = True

            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Adds the prepay handset to the connection when GetPrePayHandsetTrackable succeeds and
    ''' udtPrePayHandSet has a positive product ID. It resets iPrePaytrackableItemIDs to an empty
    ''' array and appends one component row built from udtPrePayHandSet to dtConnectionComponent.
    ''' The selected trackable items then become just iPrepayTrackableItemID.
    ''' </summary>
    Public Sub AddPrePayHandset(Optional ByVal drProduct As DataRow = Nothing)
        Try
            If (GetPrePayHandsetTrackable(drProduct)) Then
                If udtPrePayHandSet.pProductID > 0 Then
                    iPrePaytrackableItemIDs = New Integer() {}
                    dtConnectionComponent.Rows.Add(AddPrePayConnectionCommponentRow(udtPrePayHandSet, True))
                    SelectedTrackableItemIDs(False, False) = New Integer() {iPrepayTrackableItemID}
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Resets the shared prepay state filled by the lookups above, so a failed SIM lookup in
    ''' AddPrePayConnection leaves no earlier IDs, numbers or records behind. Arrays and records
    ''' become Nothing, IDs become 0 and strings become empty.
    ''' </summary>
    Public Sub ClearPrePayDetails()
        Try
            iPrepayConnectionDefinitionID = 0
            iPrePayProductIDs = Nothing
            iPrepaySIMProductID = 0
            iPrepayHandSetProductID = 0
            iPrepayTariffID = 0
            iPrepayTrackableItemID = 0
            iPrePaytrackableItemIDs = Nothing
            strPrePayPhoneNo = String.Empty
            strPrepaySerialNo = String.Empty
            udtPrepaySIM = Nothing
            udtPrepayTariff = Nothing
            udtPrePayHandSet = Nothing
            bPrePayConnectionAdded = False
            strPrePayHandsetIMEI = String.Empty
            iExistingPrePayConnectionID = 0
            iPrePayServiceProviderID = 0
        Catch ex As Exception

            Throw ex
        End Try

    End Sub
#End Region
#Region "Presenter-View"

    ''' <summary>
    ''' Stores the deal's wizard arguments in form fields and opens the connection wizard with those
    ''' fields. The wizard therefore receives exactly the values passed here, with the trailing
    ''' arguments fixed as Nothing, False, Nothing and True.
    ''' </summary>
    Public Sub GetDealDirectly(ByVal bShowConnectionWizard As Integer, ByVal iConnectionDefinitionID As Integer, _
                         ByVal dTariffPrice As Decimal, ByVal dTariffCashBack As Decimal, _
                         ByVal iSelectedProductIDs As Integer(), ByVal dHandsetPrice As Decimal, _
                         ByVal iTrackableItemIDs As Integer(), ByVal dSIMPrice As Decimal, _
                         ByVal mstrSIMNo As String, ByVal mdsNonConnectableTrackableItem As DataSet, _
                         ByVal dsDeal As DataSet)


        Try
            bShwConnectionWizard = bShowConnectionWizard
            iConnDefinitionID = iConnectionDefinitionID

            dTariffPrice = dTariffPrice
            dTariffCashBack = dTariffCashBack
            iSelectedProductIDss = iSelectedProductIDs
            dHandsetPrice = dHandsetPrice
            iTrackableItemIDss = iTrackableItemIDs
            dSIMPrice = dSIMPrice
            mstrSIMNoz = mstrSIMNo
            mdsNonConnectableTrackableItems = mdsNonConnectableTrackableItem
            dsDeals = dsDeal
            ShowConnectionWizardScreen(iConnDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDss, dHandsetPrice, iTrackableItemIDss, dSIMPrice, mstrSIMNoz, mdsNonConnectableTrackableItems, dsDeals, Nothing, False, Nothing, True)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form for repair-order items. It sets the Customer and Utility API service URLs,
    ''' translates the navigation bars, and loads menu settings and form data. Any error there is
    ''' shown in a message box instead of being rethrown, and the cursor is restored either way. The
    ''' repair-mode UI setup after the Try block runs even when loading failed.
    ''' </summary>
    Public Sub LoadReparItems()
        Try
            Call Calritro.View.Common.Common.SetAPIServiceURL(APIServices.Customer)
            Call Calritro.View.Common.Common.SetAPIServiceURL(APIServices.Utility)
            TranslateNaviBars(Me)
            Call LoadMenuSettings()
            Call Load()
            If Not bFromConsumerReturn Then

                ' Outside the consumer-return path, a decimal PriceWithVAT column is added only
                ' when it is missing, because adding a column whose name already exists in a
                ' DataTable throws.
                If Not dtSaleOrderDetail.Columns.Contains("PriceWithVAT") Then
                    Dim oColNew As DataColumn = New DataColumn()
                    oColNew.ColumnName = "PriceWithVAT"
                    oColNew.DataType = Type.GetType("System.Decimal")
                    dtSaleOrderDetail.Columns.Add(oColNew)
                End If
                AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            End If
            ' Removing before adding keeps this call from stacking a duplicate subscription. On
            ' the consumer-return path an existing subscription is replaced. On the other path the
            ' handler added just above is removed and re-added, so one subscription is added in
            ' total.
            RemoveHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange

            Dim objColor As Color = Color.FromArgb(216, 234, 246)
            dgvProducts.BackgroundColor = objColor


        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
        ' Repair mode locks the sale down: buyback, connection buttons and the campaign panel are
        ' hidden; product browsing, scanning and the menu are disabled; Complete stays enabled.
        btnReceiveBuyback.Visible = False
        tsConnectionButtons.Visible = False
        btnProductBrowse.Enabled = False
        Label5.Enabled = False
        txtProductScan.Enabled = False
        tsMenu.Enabled = False
        pnlCampaign.Visible = False
        btnComplete.Enabled = True
        pnlProduct.Focus()
        txtProductScan.Focus()
        ' The Quick Links, Deals and Layaway bands are removed and Notes becomes the active band.
        ' bFromRepairOrder is set last, after the UI is configured.
        nbarAdvanced.RemoveBand(nvbndQuickLinks)
        nbarAdvanced.RemoveBand(nvbndDeals)
        nbarAdvanced.RemoveBand(nvbndLayaway)

        nvbndNotes.Show()
        nbarAdvanced.SetActiveBand(nvbndNotes)
        bFromRepairOrder = True

    End Sub

#End Region
End Class
