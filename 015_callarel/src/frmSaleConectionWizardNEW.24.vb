' Fills the wizard's tariff, phone and SIM combo boxes with the products allowed by the connection
' definition that matches the chosen network, service provider, connection type and category.
' LoadProductDropDownsOnLoad first resolves iConnectionDefinitionID, then each list loader calls
' GetProductsByType. That function walks from the definition's component, through the component's
' product classes, to matching rows of the form-level product table. Each bound list gets a row
' with ProductID -1 and an empty name placed first and selected, as a no-choice entry. The
' definition must be resolved before the loaders run, because GetProductsByType returns an empty
' data set while the ID is 0.
Option Compare Text
Imports System.Data.SqlClient
Imports calritro.Enumerations
Imports calritro.SalesConstants

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "Variables"

    ''' <summary>
    ''' When still 0, this is treated as category 1 and written back during the definition lookup.
    ''' </summary>
    Private iConnectionCategoryID As Integer
    ''' <summary>
    ''' Rows matched by the last definition lookup; only the first row is read.
    ''' </summary>
    Private drConDefi() As DataRow

#End Region

#Region "Private 'Methods'"

    Private Sub LoadSIMList()
        Try
            Dim Simdawset As DataSet = GetProductsByType(5)
            If Simdawset IsNot Nothing Then
                ' The SIM controls are shown only when at least one product matched, and hidden
                ' when GetProductsByType returns Nothing or nothing matched. The tariff and phone
                ' lists, by contrast, still bind when their table is empty.
                If Simdawset.Tables.Count > 0 AndAlso Simdawset.Tables(0) IsNot Nothing AndAlso Simdawset.Tables(0).Rows.Count > 0 Then
                    Dim drow As DataRow = Simdawset.Tables(0).NewRow
                    drow.Item("ProductID") = -1
                    drow.Item("Name") = ""
                    Simdawset.Tables(0).Rows.InsertAt(drow, 0)

                    ' No sort is applied here, so the blank row stays first only because it was
                    ' inserted at position 0.
                    cmbSIM.DataSource = Simdawset.Tables(0).DefaultView
                    cmbSIM.DisplayMember = "Name"
                    cmbSIM.ValueMember = "ProductID"
                    cmbSIM.SelectedValue = -1
                    ShowHideSIMControls(True)
                Else
                    ShowHideSIMControls(False)
                End If
            Else
                ShowHideSIMControls(False)
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LoadTariffList()
        Try
            ' Type 2 and type 3 products are merged into one list. Both sets are built from
            ' dtProduct rows, so they share a table name and land in one table. If the type 2
            ' lookup fails, an empty set takes its place, so type 3 products still load.
            Dim TariffDS As DataSet = GetProductsByType(2)
            Dim BoltonsDS As DataSet = GetProductsByType(3)
            If TariffDS Is Nothing Then
                TariffDS = New DataSet
            End If
            If BoltonsDS IsNot Nothing Then
                TariffDS.Merge(BoltonsDS)
            End If
            If TariffDS IsNot Nothing Then
                If TariffDS.Tables.Count > 0 AndAlso TariffDS.Tables(0) IsNot Nothing Then
                    Dim drow As DataRow = TariffDS.Tables(0).NewRow
                    drow.Item("ProductID") = -1
                    drow.Item("Name") = ""
                    TariffDS.Tables(0).Rows.InsertAt(drow, 0)
                    ' Sorting by Name keeps the empty-named placeholder ahead of non-empty names.
                    TariffDS.Tables(0).DefaultView.Sort = "Name"
                    cmbTariffSearch.DataSource = TariffDS.Tables(0).DefaultView
                    cmbTariffSearch.DisplayMember = "Name"
                    cmbTariffSearch.ValueMember = "ProductID"
                    cmbTariffSearch.SelectedValue = -1

                End If
            End If

        Catch ex As Exception
            ' Errors here are shown to the user. The SIM and phone loaders instead rethrow, which
            ' ends up in LoadProductDropDownsOnLoad's message box and skips the loaders after
            ' them.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadDeviceList()
        Try
            Dim DeviceDS As DataSet = GetProductsByType(1)
            If DeviceDS IsNot Nothing Then
                If DeviceDS.Tables.Count > 0 AndAlso DeviceDS.Tables(0) IsNot Nothing Then
                    Dim drow As DataRow = DeviceDS.Tables(0).NewRow
                    drow.Item("ProductID") = -1
                    drow.Item("Name") = ""
                    DeviceDS.Tables(0).Rows.InsertAt(drow, 0)
                    DeviceDS.Tables(0).DefaultView.Sort = "Name"
                    cmbPhoneSearch.DataSource = DeviceDS.Tables(0).DefaultView
                    cmbPhoneSearch.DisplayMember = "Name"
                    cmbPhoneSearch.ValueMember = "ProductID"
                    cmbPhoneSearch.SelectedValue = -1
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the boltons tab when the definition has no component of product type 4 or 6. With
    ''' no definition ID or no component table, the tab is left as it is.
    ''' </summary>
    Private Sub HideUnwantedTabs()
        Try
            Dim drDefinitionComponent() As DataRow
            If (iConnectionDefinitionID > 0) AndAlso Not (dtConnectionDefinitionComponent Is Nothing) Then
                Dim strFilter As String = "ProductTypeID in (4,6) " & _
                                        "and ConnectionDefinitionID = " & iConnectionDefinitionID

                drDefinitionComponent = dtConnectionDefinitionComponent.Select(strFilter)
                If drDefinitionComponent.Length = 0 Then
                    tpgBoltons.Dispose()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub GetConnectionDefinitionOnNWSelection()
        Try

            ' While editing with a definition already set, the existing ID is kept rather than
            ' derived again.
            If bIsEditConnection And iConnectionDefinitionID > 0 Then
                Exit Sub
            End If
            Dim iConnectionTypeID As Integer
            Dim strConDefiFilter As String

            If Not dtConnectionDefinition Is Nothing Then
                iConnectionCategoryID = IIf(iConnectionCategoryID = 0, 1, iConnectionCategoryID)
                ' Prepay matching ignores the connection type. Other types map NEW_ to 1, UPGRADE
                ' to 2 and MIGRATE to 3; any other type leaves 0. For example, UPGRADE with
                ' network 3, provider 7 and category 0 gives "NetworkID=3 AND ServiceProviderID=7
                ' AND ConnectionTypeID=2 AND ConnectionCategoryID=1 AND ISNULL(bPrepay,0)=0".
                If ConnectionType = ConnectionTypes.PREPAY Then
                    strConDefiFilter = "NetworkID={0} AND ServiceProviderID={1} AND ConnectionCategoryID={2} AND bPrepay=1"
                    drConDefi = dtConnectionDefinition.Select(String.Format(strConDefiFilter, NetworkID, ServiceProviderID, iConnectionCategoryID))
                Else
                    If ConnectionType = ConnectionTypes.NEW_ Then
                        iConnectionTypeID = 1
                    ElseIf ConnectionType = ConnectionTypes.UPGRADE Then
                        iConnectionTypeID = 2
                    ElseIf ConnectionType = ConnectionTypes.MIGRATE Then
                        iConnectionTypeID = 3
                    End If
                    ' ISNULL lets rows with a null bPrepay count as non-prepay.
                    strConDefiFilter = "NetworkID={0} AND ServiceProviderID={1} AND ConnectionTypeID={2} AND ConnectionCategoryID={3} AND ISNULL(bPrepay,0)=0"
                    drConDefi = dtConnectionDefinition.Select(String.Format(strConDefiFilter, NetworkID, ServiceProviderID, iConnectionTypeID, iConnectionCategoryID))
                End If

                ' The first matching definition wins. When nothing matches,
                ' iConnectionDefinitionID keeps whatever value it already had.
                If Not drConDefi Is Nothing AndAlso drConDefi.Length > 0 Then
                    Dim drow As DataRow
                    drow = drConDefi(0)
                    iConnectionDefinitionID = IIf(IsDBNull(drow("ConnectionDefinitionID")), 0, drow("ConnectionDefinitionID"))
                    drow = Nothing
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only the first component row of the requested type is used. Its product classes are then
    ''' collected, and every product in each class is merged into one table.
    ''' </summary>
    Private Function GetProductsByType(ByVal iProductType As Integer) As DataSet
        Dim drConDefinComp(), drConDefCompProdClss(), drProd() As DataRow
        Dim dsProduct As New DataSet
        Try
            If iConnectionDefinitionID > 0 Then
                If Not dtConnectionDefinitionComponent Is Nothing Then
                    Dim strConDefCompProdTypeSearch As String = "ConnectionDefinitionID ={0} AND ProductTypeID={1}"
                    drConDefinComp = dtConnectionDefinitionComponent.Select(String.Format(strConDefCompProdTypeSearch, iConnectionDefinitionID, iProductType))
                    ' Select returns an empty array, not Nothing, when no component matches.
                    ' Indexing element 0 then throws, and the catch below turns that into a
                    ' Nothing result.
                    If Not drConDefinComp Is Nothing AndAlso Not drConDefinComp(0) Is Nothing Then
                        Dim drow As DataRow = drConDefinComp(0)
                        Dim iConDefCompID As Integer = IIf(IsDBNull(drow("ConnectionDefinitionComponentID")), 0, drow("ConnectionDefinitionComponentID"))
                        drow = Nothing
                        If iConDefCompID > 0 AndAlso Not dtConnectionDefinitionComponentProductClass Is Nothing Then
                            Dim strConDefProdClassTypeSearch As String = "ConnectionDefinitionComponentID={0}"
                            drConDefCompProdClss = dtConnectionDefinitionComponentProductClass.Select(String.Format(strConDefProdClassTypeSearch, iConDefCompID))
                            If Not drConDefCompProdClss Is Nothing Then
                                For Each _drow As DataRow In drConDefCompProdClss
                                    Dim iProductClassID As Integer = IIf(IsDBNull(_drow("ProductClassID")), 0, _drow("ProductClassID"))
                                    If iProductClassID > 0 AndAlso Not dtProduct Is Nothing Then
                                        Dim strProdFilter As String = "ProductClassID={0}"
                                        drProd = dtProduct.Select(String.Format(strProdFilter, iProductClassID))
                                        If Not drProd Is Nothing Then
                                            ' Rows from several product classes accumulate in the
                                            ' same table, because they all come from dtProduct.
                                            dsProduct.Merge(drProd)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure yields Nothing, which callers treat differently from the empty set
            ' returned when no definition is resolved.
            dsProduct = Nothing
        End Try
        Return dsProduct
    End Function


    ''' <summary>
    ''' The definition lookup must come first, since all three loaders filter by the ID it sets.
    ''' </summary>
    Private Sub LoadProductDropDownsOnLoad()
        Try
            GetConnectionDefinitionOnNWSelection()

            LoadTariffList()
            LoadDeviceList()
            LoadSIMList()


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
