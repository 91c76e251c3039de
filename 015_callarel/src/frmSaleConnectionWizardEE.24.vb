' Builds the EE insurance record for the current connection and fills the tariff, phone and SIM
' combo boxes from the connection-definition tables that the form already holds.
' LoadProductDropDownsOnLoad drives the product path: it first resolves iConnectionDefinitionID
' from the chosen network, service provider and connection type, and the loaders then ask
' GetProductsByType for each product type. GetProductsByType goes from the definition to its
' component for that type, then to the component's product classes, then to the product rows, so
' every list stays empty until iConnectionDefinitionID is set. Each list gets a blank row with
' ProductID -1 placed first so that nothing is selected at the start.
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Salestar.SharedView
Imports Calritro.View.Sale
Imports System.Windows.Forms
Imports Salestar.BusinessLayer
Imports salestar.svcClub
Imports callarel.Utilities
Imports Calritro.View.Utility
Imports callarel.salestarService
Imports callarel.ModuleConstants
Imports callarel.MessageType
Imports Salestar.Exceptions
Imports Calritro.View.Utility.DateUtility
Imports Calritro.View.Common.wsNetworkIntegration
Imports callarel.ConnectionValidations

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Private Data Members"

#End Region

#Region "Functions & Methods Of SaleConnectionWizardEE"

#Region "EE Insurance"


    ''' <summary>
    ''' Builds a cWCS from the dtInsurance row whose ConnectionID matches the current connection, or
    ''' returns Nothing when there are no insurance rows. Any failure also returns Nothing, for
    ''' example no matching row (indexing the empty Select result throws) or a DBNull in a column
    ''' without an IsDBNull guard. Only StoreCode, Salesman, Note and the bank and Premium columns
    ''' fall back to an empty string.
    ''' </summary>
    Private Function SetInsuranceData()
        Try
            If Not (dtInsurance Is Nothing) AndAlso (dtInsurance.Rows.Count > 0) Then
                Dim drInsurance As DataRow
                drInsurance = dtInsurance.Select("ConnectionID=" & Me.iConnectionID)(0)
                Dim iEBusinessProcessID As Integer = CInt(drInsurance("EBusinessProcessID"))

                Dim objEEInsurance As New cWCS
                With objEEInsurance
                    .Title = drInsurance("pTitle")
                    .Initials = drInsurance("pInitials")
                    .FirstName = drInsurance("pFirstName")
                    .Surname = drInsurance("pSurname")
                    .Street = drInsurance("pAddressLine1")
                    .AddressLine2 = drInsurance("pAddressLine2")
                    .County = drInsurance("pAddressLine3")
                    .Country = drInsurance("pAddressLine4")
                    .Postcode = drInsurance("pPostCode")
                    .UserTitle = drInsurance("uTitle")
                    .UserInitials = drInsurance("uInitials")
                    .UserFirstName = drInsurance("uFirstName")
                    .UserSurname = drInsurance("uSurname")
                    .UserStreet = drInsurance("uAddressLine1")
                    .UserAddressLine2 = drInsurance("uAddressLine2")
                    .UserCounty = drInsurance("uAddressLine3")
                    .UserCountry = drInsurance("uAddressLine4")
                    .UserPostcode = drInsurance("uPostCode")
                    .AccountName = drInsurance("AccountName")
                    .AccountNumber = drInsurance("AccountNumber")
                    .SortCode = drInsurance("SortCode")
                    .PolicyPurchaseDate = CDate(drInsurance("PolicyPurchaseDate"))
                    .InsuranceStartDate = CDate(drInsurance("InsuranceStartDate"))
                    .ProductIDCode = drInsurance("ProductIDCode")
                    .Make = drInsurance("Make")
                    .Model = drInsurance("Model")
                    .HandsetName = drInsurance("HandsetName")
                    .PhoneNumber = drInsurance("MobileNumber")
                    .IMEI = drInsurance("IMEI")
                    .StoreName = drInsurance("StoreName")
                    .StoreCode = IIf(IsDBNull(drInsurance("StoreCode")), "", drInsurance("StoreCode"))
                    .Salesman = IIf(IsDBNull(drInsurance("Salesman")), "", drInsurance("Salesman"))
                    .Note = IIf(IsDBNull(drInsurance("Note")), "", drInsurance("Note"))

                    '****** Field Required For saving Insurance Data *****
                    .EBusinessProcessID = drInsurance("EBusinessProcessID")
                    .ProcessDate = drInsurance("ProcessDate")
                    .InsuranceStatusID = drInsurance("InsuranceStatusID")
                    .ConnectionID = drInsurance("ConnectionID")
                    .ConnectionComponentID = drInsurance("ConnectionComponentID")
                    '****** End Fields Required For Saving Insurance Data *****

                    '****Bank Validation Start
                    .BankName = IIf(IsDBNull(drInsurance("BankName")), "", drInsurance("BankName"))
                    .Branch = IIf(IsDBNull(drInsurance("Branch")), "", drInsurance("Branch"))
                    .BankPostCode = IIf(IsDBNull(drInsurance("PostCode")), "", drInsurance("PostCode"))
                    .BankAddress1 = IIf(IsDBNull(drInsurance("AddressLine1")), "", drInsurance("AddressLine1"))
                    .BankAddress2 = IIf(IsDBNull(drInsurance("AddressLine2")), "", drInsurance("AddressLine2"))
                    .BankAddress3 = IIf(IsDBNull(drInsurance("AddressLine3")), "", drInsurance("AddressLine3"))
                    .BankAddress4 = IIf(IsDBNull(drInsurance("AddressLine4")), "", drInsurance("AddressLine4"))
                    .BankCity = IIf(IsDBNull(drInsurance("City")), "", drInsurance("City"))
                    .BankCounty = IIf(IsDBNull(drInsurance("County")), "", drInsurance("County"))
                    .Premium = IIf(IsDBNull(drInsurance("Premium")), "", drInsurance("Premium"))
                    ' While editing, dtInsurance already holds rows (the outer check ensures
                    ' this), so the bank details count as validated. A new connection takes the
                    ' flag from the sale customer's IsValidated column.
                    If bIsEditConnection = True Then
                        If Not dtInsurance Is Nothing Then
                            If dtInsurance.Rows.Count > 0 Then
                                .BankValidity = True
                            Else
                                .BankValidity = drSaleCustomer("IsValidated")
                            End If
                        End If
                    Else
                        .BankValidity = drSaleCustomer("IsValidated")
                    End If
                End With
                Return objEEInsurance
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#End Region

#Region "Load Products"

    ''' <summary>
    ''' Product type 5 fills the SIM list. The SIM controls are shown only when at least one product
    ''' comes back. An empty or Nothing result hides them, and that includes the Nothing that
    ''' GetProductsByType returns after an error.
    ''' </summary>
    Private Sub LoadSIMList()
        Try

            Dim dsProducts As DataSet = GetProductsByType(5)
            If Not dsProducts Is Nothing AndAlso dsProducts.Tables.Count > 0 AndAlso Not dsProducts.Tables(0) Is Nothing AndAlso dsProducts.Tables(0).Rows.Count > 0 Then
                ' The placeholder row (ProductID -1, empty Name) goes in at index 0, and
                ' SelectedValue = -1 then selects it, so the combo starts out blank.
                Dim drNew As DataRow = dsProducts.Tables(0).NewRow()

                drNew((dsProducts.Tables(0).Columns("ProductID"))) = -1
                drNew("Name") = ""

                dsProducts.Tables(0).Rows.InsertAt(drNew, 0)
                With Me.cmbSIM
                    .DataSource = dsProducts.Tables(0).DefaultView
                    .DisplayMember = "Name"
                    .ValueMember = "ProductID"
                    .SelectedValue = -1
                End With
                ShowHideSIMControls(True)
            Else
                ShowHideSIMControls(False)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Tariff types 2 and 3 come from GetProductsByType and are shown together. Both results are
    ''' built from dtProduct rows, so Merge puts the type 3 rows into the same first table. For
    ''' example, 3 type 2 rows and 2 type 3 rows give 6 combo entries with the blank one. Errors end
    ''' here in a message box and are not rethrown.
    ''' </summary>
    Private Sub LoadTariffList()
        Try
            Dim dsTariff As DataSet = Me.GetProductsByType(2)
            Dim dsPrepayTariff As DataSet = Me.GetProductsByType(3)

            If dsTariff Is Nothing Then
                dsTariff = New DataSet()
            End If

            If Not dsPrepayTariff Is Nothing Then
                dsTariff.Merge(dsPrepayTariff)
            End If

            If Not dsTariff Is Nothing Then
                ' If both lookups gave no tables (no definition or no matching component), there
                ' is nothing to bind and the combo is left as it was.
                If Not (dsTariff.Tables.Count > 0 AndAlso Not dsTariff.Tables(0) Is Nothing) Then
                    Exit Sub
                End If
                Dim drNew As DataRow = dsTariff.Tables(0).NewRow()

                drNew((dsTariff.Tables(0).Columns("ProductID"))) = -1
                drNew("Name") = ""

                dsTariff.Tables(0).Rows.InsertAt(drNew, 0)

                ' When editing a connection whose ConnectionTypeID is not 2, the tariff and
                ' service results stored on that connection row are reused (a connection read from
                ' the server holds none). A missing row throws and ends in the message box below.
                If (bIsEditConnection = True AndAlso iConnectionTypeID <> 2 AndAlso dtConnection.Columns.Contains("ResultedTariffs")) Then
                    dtTariffPub = CType(dtConnection.Select("ConnectionID =" & iConnectionID)(0)("ResultedTariffs"), DataTable)
                    pubResultTariff = CType(dtConnection.Select("ConnectionID =" & iConnectionID)(0)("ResultedTariffsList"), List(Of Calritro.View.Common.wsNetworkIntegration.PricePlan))
                    listDictionaryServiceOption = CType(dtConnection.Select("ConnectionID =" & iConnectionID)(0)("ResultedServices"), Dictionary(Of String, List(Of Calritro.View.Common.wsNetworkIntegration.ServiceOption)))
                    dtServiceEdit = CType(dtConnection.Select("ConnectionID =" & iConnectionID)(0)("ResultedServicesTable"), DataTable)
                End If
                ' A new non-upgrade connection reuses the tariff and service results already
                ' stored on another connection row of this sale that went through the EE
                ' e-business process and whose ConnectionTypeID is not 2. The first such row wins.
                If Not bIsEditConnection AndAlso Not tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                    If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then

                        Dim dtrTariff() As DataRow = dtConnection.Select("TariffEbusinessProcessID = " & EE_EBUSINESS_PROCESS_ID & " AND ConnectionTypeID <> 2")
                        If dtrTariff.Length > 0 Then
                            dtTariffPub = CType(dtrTariff(0)("ResultedTariffs"), DataTable)
                            pubResultTariff = CType(dtrTariff(0)("ResultedTariffsList"), List(Of Calritro.View.Common.wsNetworkIntegration.PricePlan))
                            listDictionaryServiceOption = CType(dtrTariff(0)("ResultedServices"), Dictionary(Of String, List(Of Calritro.View.Common.wsNetworkIntegration.ServiceOption)))
                            dtServiceEdit = CType(dtrTariff(0)("ResultedServicesTable"), DataTable)
                        End If
                    End If
                End If

                ' dtTariffPub is a form-level field, so a value left from an earlier load or from
                ' another connection also takes priority over the product list built above.
                If Not dtTariffPub Is Nothing Then

                    With Me.cmbTariffSearch
                        .DataSource = dtTariffPub.DefaultView
                        .DisplayMember = "Name"
                        .ValueMember = "ProductID"
                        .SelectedValue = -1
                    End With
                Else
                    With Me.cmbTariffSearch
                        .DataSource = dsTariff.Tables(0).DefaultView
                        .DisplayMember = "Name"
                        .ValueMember = "ProductID"
                        .SelectedValue = -1
                    End With
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Product type 1 fills the phone list. Errors are rethrown to the caller; from
    ''' LoadProductDropDownsOnLoad they end in its message box.
    ''' </summary>
    Private Sub LoadDeviceList()
        Try
            Dim dsProducts As DataSet = GetProductsByType(1)
            If Not dsProducts Is Nothing Then

                ' With no definition or no matching component, GetProductsByType returns a DataSet
                ' with no tables, and the method leaves the phone combo unbound.
                If Not (dsProducts.Tables.Count > 0 AndAlso Not dsProducts.Tables(0) Is Nothing) Then
                    Exit Sub
                End If
                Dim drNew As DataRow = dsProducts.Tables(0).NewRow()

                drNew((dsProducts.Tables(0).Columns("ProductID"))) = -1
                drNew("Name") = ""

                dsProducts.Tables(0).Rows.InsertAt(drNew, 0)
                With Me.cmbPhoneSearch
                    .DataSource = dsProducts.Tables(0).DefaultView
                    .DisplayMember = "Name"
                    .ValueMember = "ProductID"
                    .SelectedValue = -1
                End With
            End If

        Catch ex As Exception
            Throw ex

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Removes the boltons tab when the current connection definition has no component of product
    ''' type 4 or 6. Disposing a TabPage also takes it out of its TabControl. Nothing changes when
    ''' iConnectionDefinitionID is 0 or the component table is missing.
    ''' </summary>
    Private Sub HideUnwantedTabs()
        Try
            Dim drPremiumMobileTariff() As DataRow
            If iConnectionDefinitionID > 0 AndAlso Not dtConnectionDefinitionComponent Is Nothing Then
                drPremiumMobileTariff = dtConnectionDefinitionComponent.Select("ProductTypeID in (4,6) and ConnectionDefinitionID = " & iConnectionDefinitionID)
                If drPremiumMobileTariff.Length = 0 Then
                    Me.tpgBoltons.Dispose()
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets iConnectionDefinitionID from the first dtConnectionDefinition row that matches the
    ''' selected network and service provider. When editing, an ID that is already set is kept.
    ''' </summary>
    Private Sub GetConnectionDefinitionOnNWSelection()
        Try

            If bIsEditConnection = True And iConnectionDefinitionID > 0 Then
                Exit Sub
            End If

            ' To get the connection type id
            Dim iConnectionTypeID As Integer
            Dim str As String
            If Not dtConnectionDefinition Is Nothing Then
                ' ConnectionType 2 is matched by the prepay flag and not by ConnectionTypeID. The
                ' other values are mapped: 1 gives 1, 3 gives 2 and 4 gives 3, so ConnectionType 3
                ' selects rows with ConnectionTypeID=2. Any other value leaves the ID at 0.
                If ConnectionType = 2 Then
                    str = "NetworkID={0} AND ServiceProviderID={1} AND bPrepay=1"
                    drConDefi = dtConnectionDefinition.Select(String.Format(str, NetworkID, ServiceProviderID))
                Else
                    If ConnectionType = 1 Then
                        iConnectionTypeID = 1
                    ElseIf ConnectionType = 3 Then
                        iConnectionTypeID = 2
                    ElseIf ConnectionType = 4 Then
                        iConnectionTypeID = 3
                    End If

                    str = "NetworkID={0} AND ServiceProviderID={1} AND ConnectionTypeID={2}"
                    drConDefi = dtConnectionDefinition.Select(String.Format(str, NetworkID, ServiceProviderID, iConnectionTypeID))
                End If

                ' When no definition matches, iConnectionDefinitionID keeps its earlier value. A
                ' DBNull ID becomes 0, and every product list then stays empty.
                If Not (drConDefi Is Nothing OrElse drConDefi.Length <= 0) Then

                    Dim drConDefRow As DataRow
                    drConDefRow = drConDefi(0)
                    iConnectionDefinitionID = IIf(IsDBNull(drConDefRow("ConnectionDefinitionID")), 0, drConDefRow("ConnectionDefinitionID"))

                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the products of one product type allowed by the current connection definition. When
    ''' iConnectionDefinitionID is 0 or a lookup table is missing, the DataSet comes back with no
    ''' tables. Any exception returns Nothing instead, and callers must handle both results.
    ''' </summary>
    Private Function GetProductsByType(ByVal iProductType As Integer) As DataSet
        Dim drConDefiCom() As DataRow
        Dim drConDefiComProductClass() As DataRow
        Dim drProduct() As DataRow
        Dim dsProducts As New DataSet()
        Dim iConnectionDefinitionComponentID As Integer
        Dim iProductClassID As Integer
        Try

            If iConnectionDefinitionID > 0 Then
                If Not dtConnectionDefinitionComponent Is Nothing Then
                    Dim drConnectionDefiCom As DataRow
                    Dim strConnectionDifinitionCom As String
                    strConnectionDifinitionCom = "ConnectionDefinitionID ={0} AND ProductTypeID={1}"
                    ' Only the first component for this definition and product type is used. If
                    ' none matches, indexing the empty array throws and the catch returns Nothing.
                    drConDefiCom = dtConnectionDefinitionComponent.Select(String.Format(strConnectionDifinitionCom, iConnectionDefinitionID, iProductType))
                    If Not (drConDefiCom Is Nothing OrElse drConDefiCom(0) Is Nothing) Then
                        drConnectionDefiCom = drConDefiCom(0)
                        iConnectionDefinitionComponentID = IIf(IsDBNull(drConnectionDefiCom("ConnectionDefinitionComponentID")), 0, drConnectionDefiCom("ConnectionDefinitionComponentID"))
                        If iConnectionDefinitionComponentID > 0 Then
                            If Not dtConnectionDefinitionComponentProductClass Is Nothing Then
                                Dim drConDefComProductClass As DataRow
                                Dim str As String = "ConnectionDefinitionComponentID={0}"

                                drConDefiComProductClass = dtConnectionDefinitionComponentProductClass.Select(String.Format(str, iConnectionDefinitionComponentID))

                                If Not drConDefiComProductClass Is Nothing Then
                                    ' Each product class of the component adds its dtProduct rows
                                    ' to dsProducts. Merge on a row array creates a table shaped
                                    ' like the source table on first use and then adds rows to it.
                                    ' For example, classes 7 and 9 with 2 and 3 products give one
                                    ' table of 5 rows.
                                    For Each drConDefComProductClass In drConDefiComProductClass
                                        iProductClassID = IIf(IsDBNull(drConDefComProductClass("ProductClassID")), 0, drConDefComProductClass("ProductClassID"))
                                        If (iProductClassID > 0 AndAlso Not dtProduct Is Nothing) Then
                                            str = "ProductClassID={0}"
                                            drProduct = dtProduct.Select(String.Format(str, iProductClassID))
                                            If Not drProduct Is Nothing Then
                                                dsProducts.Merge(drProduct)
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            dsProducts = Nothing
        End Try
        Return dsProducts
    End Function

    ''' <summary>
    ''' Runs the loaders in a fixed order. The connection definition must be resolved first, because
    ''' every product lookup filters on iConnectionDefinitionID. Exceptions rethrown by the phone
    ''' and SIM loaders are shown here in a message box. If the phone loader throws, the SIM list is
    ''' not loaded.
    ''' </summary>
    Private Sub LoadProductDropDownsOnLoad()
        Try

            ' Now get the ConnectionDefinitionID if its not retrieved yet
            GetConnectionDefinitionOnNWSelection()

            ' Load the tariff's first
            LoadTariffList()

            ' Now load the rest of the products
            LoadDeviceList()
            LoadSIMList()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
