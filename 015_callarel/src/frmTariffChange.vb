' A form for swapping a connection's current tariff for another product. The caller supplies the
' return-item rows, the product table and the connection-definition tables, and on load the rows
' are copied into a private DataSet and the current tariff name is shown. The search button opens
' a product search window owned by this form, and a pick arrives through
' SelectedProductIDsForExchange, which checks it and shows its name. Exchange resets the return
' fields on the copied sale order detail rows, hands the selected IDs to the owning
' frmAddRemoveConnectionComponent and sets its bTariffChanged flag, while Close clears that flag.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls

Public Class frmTariffChange

#Region "property variables"
    ''' <summary>
    ''' Built afresh on load from drReturnItems; Setvalues edits its tblSaleOrderDetail table, and
    ''' callers can read the result through ReturnedItemsDataSet.
    ''' </summary>
    Public mdsReturnItems As DataSet
    Dim bIntangible As Boolean = True
    Dim bNonTrackable As Boolean = True
    Dim bAccessoryOnlySale As Boolean = False
    ''' <summary>
    ''' Nothing means no valid pick, and btnExchange_Click refuses to exchange in that state.
    ''' </summary>
    Public iSelectedProductIDs() As Integer
    ''' <summary>
    ''' Row 0 is the existing tariff that every new pick is compared against.
    ''' </summary>
    Private mdrReturnItems() As DataRow
    ''' <summary>
    ''' Rows.Find on this table needs a primary key on ProductID; CheckExchangeproductClass may
    ''' replace it with the session cache product table.
    ''' </summary>
    Private mdtProduct As DataTable
    Dim iConnectionDefinitionID As Integer
    Dim dtConnectionDefinitionComponent As DataTable
    Dim dtConnectionDefinitionComponentProductClass As DataTable
    ''' <summary>
    ''' Starts at 0, so load and Setvalues work from the first return row.
    ''' </summary>
    Dim iCurrentItemID As Integer = 0
    Private mdtTrackableItem As DataTable
    Private mdtProductClassTracking As DataTable

    Public Property ReturnedItemsDataSet() As DataSet
        Get
            Return mdsReturnItems
        End Get
        Set(ByVal value As DataSet)
            mdsReturnItems = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object, but the setter casts to DataRow(), so any other value throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property drReturnItems() As Object
        Get
            Return mdrReturnItems
        End Get
        Set(ByVal value As Object)
            mdrReturnItems = CType(value, DataRow())
        End Set
    End Property

    Public Property dtProduct() As DataTable
        Get
            Return mdtProduct
        End Get
        Set(ByVal value As DataTable)
            mdtProduct = value
        End Set
    End Property

    Public Property ConnectionDefinition() As Integer
        Get
            Return iConnectionDefinitionID
        End Get
        Set(ByVal value As Integer)
            iConnectionDefinitionID = value
        End Set
    End Property

    Public Property ConnectionDefinitionProductClass() As DataTable
        Get
            Return dtConnectionDefinitionComponentProductClass
        End Get
        Set(ByVal value As DataTable)
            dtConnectionDefinitionComponentProductClass = value
        End Set
    End Property

    Public Property ConnectionDefinitionComponent() As DataTable
        Get
            Return dtConnectionDefinitionComponent
        End Get
        Set(ByVal value As DataTable)
            dtConnectionDefinitionComponent = value
        End Set
    End Property

    ''' <summary>
    ''' Checks run in order (empty array, same product, product class), and each failure sets
    ''' iSelectedProductIDs to Nothing so Exchange will not proceed.
    ''' </summary>
    Public WriteOnly Property SelectedProductIDsForExchange() As Integer()
        Set(ByVal value As Integer())
            Dim iSelectedProductID As Integer

            iSelectedProductIDs = value

            ' An empty array clears the selection, and the checks below do not run.
            If iSelectedProductIDs.Length = 0 Then
                iSelectedProductIDs = Nothing
                Exit Property
            Else
                ' Only the first ID is validated, although the whole array is later passed to the
                ' owner.
                iSelectedProductID = iSelectedProductIDs(0)
                bNonTrackable = True
            End If

            ' Needs drReturnItems to be set and non-empty before a selection arrives.
            If drReturnItems(0)("ProductID") = iSelectedProductID Then
                MessageBox.Show("Selected tariff and existing tariff should be different.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                iSelectedProductIDs = Nothing
                Exit Property
            End If

            If CheckExchangeproductClass(drReturnItems(0)("ProductID"), iSelectedProductID) = False Then
                MessageBox.Show("Selected item does not match with the product class of the original item." & vbCrLf & "Please select another item for exchange.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                iSelectedProductIDs = Nothing
                Exit Property
            End If

            ' By this point CheckExchangeproductClass may have fetched the product into the
            ' session cache and pointed mdtProduct at that cache table.
            Dim drProduct As DataRow = mdtProduct.Rows.Find(iSelectedProductID)

            Call ShowExchangeItemData(drProduct)

        End Set
    End Property

    Public Property dtTrackableItem()
        Get
            Return mdtTrackableItem
        End Get
        Set(ByVal value)
            mdtTrackableItem = value
        End Set
    End Property

    Public Property dtProductClassTracking()
        Get
            Return mdtProductClassTracking
        End Get
        Set(ByVal value)
            mdtProductClassTracking = value
        End Set
    End Property

    Dim iNetworkID As Integer
    Public Property NetworkID() As Integer
        Get
            Return iNetworkID
        End Get
        Set(ByVal value As Integer)
            iNetworkID = value
        End Set
    End Property
#End Region

    Private Sub frmTariffChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("tariff change", "")
            mdsReturnItems = New DataSet
            ' MissingSchemaAction.Add creates the tables and columns the rows carry, so
            ' tblSaleOrderDetail exists here only if the rows came from a table of that name.
            mdsReturnItems.Merge(drReturnItems, False, MissingSchemaAction.Add)
            Call LoadReturnItem(iCurrentItemID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnProductSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductSearch.Click
        Try
            ' Show is modeless, so this handler returns at once and any selection comes back later
            ' through SelectedProductIDsForExchange.
            Dim frm As New frmProductSearchForChannels(mCommon.SaleOrderChannel.All, 2, 0, 0, False, False, mCommon.PriceType.Consumer, iNetworkID, iConnectionDefinitionID, False, Nothing, False, 0, 0, 0, 0, False)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        Try
            If iSelectedProductIDs IsNot Nothing Then
                ' Return fields are reset before the IDs go to the owner, because AddExchangeItem
                ' closes this form.
                Call Setvalues(iCurrentItemID)
                Call AddExchangeItem()
            Else
                MessageBox.Show("Please select a product to exchange.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Leaving without an exchange sets the flag to False, the opposite of what
            ' AddExchangeItem sets.
            frmAddRemoveConnectionComponent.bTariffChanged = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses ProductName when the row's table has that column, otherwise ComponentName; a DBNull
    ''' name shows as an empty string. It returns no value.
    ''' </summary>
    Function LoadReturnItem(ByVal iCurrentItem As Integer)
        Try
            If mdrReturnItems(iCurrentItem).Table.Columns.Contains("ProductName") Then
                txtCurrentTariff.Text = IIf(mdrReturnItems(iCurrentItem)("ProductName") Is DBNull.Value, "", mdrReturnItems(iCurrentItem)("ProductName"))
            Else
                txtCurrentTariff.Text = IIf(mdrReturnItems(iCurrentItem)("ComponentName") Is DBNull.Value, "", mdrReturnItems(iCurrentItem)("ComponentName"))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Makes sure both products are in the session cache, fetching and decompressing any missing
    ''' one from the web service and merging it in. With a connection definition set, the result is
    ''' True only if the new product's class is listed for a component of that definition whose
    ''' product type matches the current item. Without one, it is True only if both classes are
    ''' equal, and any other path leaves the default False.
    ''' </summary>
    Private Function CheckExchangeproductClass(ByVal iOriginalProductID As Integer, ByVal iExchangedProductID As Integer) As Boolean

        Dim mbytProduct() As Byte
        Dim drProduct As DataRow
        Dim iLength As Integer
        Dim iOriginalProductClassID As Integer
        Dim iExchangedProductClassID As Integer
        Dim oProductTypeID
        Dim drConnectionDefinitionComponent() As DataRow
        Dim drConnectionDefinitionComponentProductClass() As DataRow
        Dim iItem As Integer
        Dim iItem1 As Integer
        Dim drConnectionDefinitionComponent1 As DataRow
        Dim drConnectionDefinitionProductClass As DataRow

        Try
            ' When dsCache is Nothing, drProduct stays Nothing and the product is fetched.
            If cSession.dsCache IsNot Nothing Then drProduct = cSession.dsCache.Tables("tblProduct").Rows.Find(iOriginalProductID)
            If drProduct Is Nothing Then
                mbytProduct = Common.oWS.SaleProductDataByteList(iOriginalProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                If cSession.dsCache Is Nothing Then
                    cSession.dsCache = mCommon.DecompressDataSet(mbytProduct, iLength)
                Else
                    cSession.dsCache.Merge(mCommon.DecompressDataSet(mbytProduct, iLength))
                End If

                ' dtProduct is repointed only when a fetch happened; otherwise the lookups below
                ' use whichever table it already holds.
                dtProduct = cSession.dsCache.Tables("tblProduct")
            End If

            drProduct = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)
            If drProduct Is Nothing Then
                mbytProduct = Common.oWS.SaleProductDataByteList(iExchangedProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                If cSession.dsCache Is Nothing Then
                    cSession.dsCache = mCommon.DecompressDataSet(mbytProduct, iLength)
                Else
                    cSession.dsCache.Merge(mCommon.DecompressDataSet(mbytProduct, iLength))
                End If

                dtProduct = cSession.dsCache.Tables("tblProduct")
            End If

            iOriginalProductClassID = dtProduct.Rows.Find(iOriginalProductID)("ProductClassID")
            iExchangedProductClassID = dtProduct.Rows.Find(iExchangedProductID)("ProductClassID")
            If mdrReturnItems.Length > 0 Then
                ' The product type comes from the current tariff's row, so components are matched
                ' by the old product's type and not the new one's.
                oProductTypeID = mdtProduct.Select("ProductID =" & mdrReturnItems(0)("ProductID"))(0)("ProductTypeID")
            End If

            If iConnectionDefinitionID > 0 Then
                ' Example: definition 5 and product type 2 select the components of definition 5
                ' with type 2; if one has component ID 9 whose listed classes are 3 and 4, a new
                ' product of class 4 passes.
                drConnectionDefinitionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID =" & iConnectionDefinitionID & "And ProductTypeID=" & oProductTypeID)
                For iItem = 0 To drConnectionDefinitionComponent.Length - 1
                    drConnectionDefinitionComponent1 = drConnectionDefinitionComponent(iItem)
                    drConnectionDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID=" & drConnectionDefinitionComponent1("ConnectionDefinitionComponentID"))
                    For iItem1 = 0 To drConnectionDefinitionComponentProductClass.Length - 1
                        drConnectionDefinitionProductClass = drConnectionDefinitionComponentProductClass(iItem1)
                        If iExchangedProductClassID = drConnectionDefinitionProductClass("ProductClassID") Then
                            CheckExchangeproductClass = True
                            ' Jumps past the False below once a matching class is found.
                            GoTo Nextline
                        End If
                    Next
                Next
                CheckExchangeproductClass = False
            ElseIf iOriginalProductClassID = iExchangedProductClassID Then
                CheckExchangeproductClass = True
            End If
Nextline:
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ShowExchangeItemData(ByVal dr As DataRow)
        Try
            txtNewTariff.Text = dr("Name")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The first detail row is always reset, with empty strings for the reference and comment;
    ''' later rows are reset only when ReturnStatusID is DBNull, and use DBNull there instead. The
    ''' Boolean result is never set, so it stays False, and the caller ignores it.
    ''' </summary>
    Private Function Setvalues(ByVal iCurrentItem As Integer) As Boolean

        Dim iCount As Integer
        Dim dr As DataRow
        Dim dr1 As DataRow

        Try
            iCount = 0
            If mdsReturnItems.Tables.Contains("tblSaleOrderDetail") Then
                For Each dr In mdsReturnItems.Tables("tblSaleOrderDetail").Rows
                    If iCount = 0 Then
                        dr("SupplierAuthorisationRef") = ""
                        dr("ReturnComment") = ""
                        dr("RestockingFee") = 0
                        dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        dr("SupplierReturnReasonID") = DBNull.Value
                        dr("ReturnReasonID") = DBNull.Value

                        ' Cleared only when it holds a value, which ends with the same DBNull
                        ' either way.
                        If dr("ReturnLocationID") IsNot DBNull.Value Then
                            dr("ReturnLocationID") = DBNull.Value
                        End If

                        dr("ReturnLocationName") = DBNull.Value
                        dr("ReturnStatusID") = DBNull.Value

                        ' Needs each detail row's ProductID to be present in dtProduct; RANumber
                        ' is cleared only for product type 1.
                        dr1 = dtProduct.Rows.Find(dr("ProductID"))
                        If dr1("ProductTypeID") = 1 Then dr("RANumber") = DBNull.Value
                    Else
                        ' Later rows that already carry a return status are left untouched.
                        If dr("ReturnStatusID") Is DBNull.Value Then
                            dr("SupplierAuthorisationRef") = DBNull.Value
                            dr("ReturnComment") = DBNull.Value
                            dr("RestockingFee") = 0
                            dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            dr("SupplierReturnReasonID") = DBNull.Value
                            dr("ReturnReasonID") = DBNull.Value
                            dr("ReturnLocationID") = DBNull.Value
                            dr("ReturnLocationName") = DBNull.Value
                            dr("ReturnStatusID") = DBNull.Value

                            dr1 = dtProduct.Rows.Find(dr("ProductID"))
                            If dr1("ProductTypeID") = 1 Then dr("RANumber") = DBNull.Value
                        End If
                    End If
                Next dr
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The owner must be a frmAddRemoveConnectionComponent; any other owner makes the cast throw,
    ''' and the exception reaches the Exchange handler's message box.
    ''' </summary>
    Private Function AddExchangeItem()
        Try
            ' The IDs are set on the owner before the flag is raised and this form closes, so the
            ' owner has the selection when it sees the change.
            CType(SalestarOwner, frmAddRemoveConnectionComponent).SelectedProductIDsForExchange = iSelectedProductIDs
            frmAddRemoveConnectionComponent.bTariffChanged = True
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
